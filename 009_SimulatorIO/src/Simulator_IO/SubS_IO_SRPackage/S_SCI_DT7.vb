' Presents a String value in an output text box, acting as a simulation device with a single input
' port named inp. GetSimCore creates the core once and pushes it into every SimCore property found
' on the base types. It then caches the core's inp port on the control. The core class builds that
' port in its constructor, and its Bind ties nothing, so it leaves the port to be fed by
' connections made elsewhere.
Imports System.ComponentModel
Imports EULYNX_Profile
Imports SySimFWK
Imports SMSupport
Imports SySimEXEC
Imports VBSimLibs.StateProviders

Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
'''  S_SCI_DT7  Intruder alert status
'''  OutputTextBox   Server   82867204-2ab3-472f-a4c6-3db8b092f991
''' </summary>
<ToolboxItem(True)>
Public Class S_SCI_DT7
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "S_SCI_DT7:OutputTextBox"
    Private LastScanTime As TimeSpan

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The check makes core creation happen once per control instance. Every later call returns
        ' the cached core.
        If SimCore Is Nothing Then
            SimCore = New S_SCI_DT7_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.S_SCI_DT7", Me)
            Dim tpe As Type = Me.GetType
            Dim ptpe As Type = tpe.BaseType
            ' For each base type up to Object, a SimCore property matched without regard to case
            ' or visibility receives the same core.
            While ptpe IsNot Nothing
                Dim Pi As System.Reflection.PropertyInfo = ptpe.GetProperty("SimCore", Reflection.BindingFlags.[Public] Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Pi IsNot Nothing Then
                    Pi.SetValue(Me, SimCore, Nothing)
                End If
                ptpe = ptpe.BaseType
            End While
            ' Depends on the constructor below having created a String input port called inp. The
            ' cast fails on any other port type.
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of String))
        End If
        Return SimCore
    End Function
End Class

Public Class S_SCI_DT7_OutputTextBox_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("48305c43-861c-4296-9a10-855c25c4c6d7")

        ' The name inp here is the key that GetSimCore uses to find this port.
        With CObj(New InputPort_inp("inp", Me, CType(D, S_SCI_DT7)))
            .SetStudioId("b4b95cca-d787-4fb8-89bb-25b2abcf975d")
        End With
    End Sub

    ''' <summary>
    ''' Does no binding beyond the base UnBind call. This device declares no connection of its own.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Master As OSimDeviceCore = Nothing
        MyBase.UnBind()
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_DT7)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace

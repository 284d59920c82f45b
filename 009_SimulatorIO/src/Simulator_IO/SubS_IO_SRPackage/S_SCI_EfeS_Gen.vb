' Wraps an output text box as a simulation device fed with String values through its one input
' port, inp. On first use GetSimCore creates the matching core and writes the core into each base
' class SimCore property it finds by reflection. It then stores the core's inp port on the control
' for display code to read. The core's constructor creates and tags that port, and its Bind only
' calls the base UnBind.
Imports System.ComponentModel
Imports EULYNX_Profile
Imports SySimFWK
Imports SMSupport
Imports SySimEXEC
Imports VBSimLibs.StateProviders

Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
'''  U  S_SCI_EfeS_Gen  FeS coupling status
'''  OutputTextBox   Server   88c8266d_8556_4eb8_9c4d_2e5e83bd2175
''' </summary>
<ToolboxItem(True)>
Public Class S_SCI_EfeS_Gen
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "S_SCI_EfeS_Gen:OutputTextBox"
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
        ' Lazy creation. The first call builds the core and every later call reuses it, so the
        ' control never holds two cores.
        If SimCore Is Nothing Then
            SimCore = New S_SCI_EfeS_Gen_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.S_SCI_EfeS_Gen", Me)
            Dim tpe As Type = Me.GetType
            Dim ptpe As Type = tpe.BaseType
            ' The loop stops after Object, whose BaseType is Nothing. Each level with a SimCore
            ' property receives this core.
            While ptpe IsNot Nothing
                Dim Pi As System.Reflection.PropertyInfo = ptpe.GetProperty("SimCore", Reflection.BindingFlags.[Public] Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Pi IsNot Nothing Then
                    Pi.SetValue(Me, SimCore, Nothing)
                End If
                ptpe = ptpe.BaseType
            End While
            ' The port comes from the core by name. The cast requires that it is an OInputPort(Of
            ' String).
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of String))
        End If
        Return SimCore
    End Function
End Class

Public Class S_SCI_EfeS_Gen_OutputTextBox_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("f65eb3ce-5d96-47d3-818f-fc0ab9aa52be")

        ' The port is named inp to match the GetSimCore lookup. The late-bound With block then
        ' sets its id string.
        With CObj(New InputPort_inp("inp", Me, CType(D, S_SCI_EfeS_Gen)))
            .SetStudioId("8bb4c9e0-e253-4855-bc62-0c9311a1eb95")
        End With
    End Sub

    ''' <summary>
    ''' Binds nothing. Only the base UnBind runs, so this core starts no connection to other cores.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Master As OSimDeviceCore = Nothing
        MyBase.UnBind()
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_EfeS_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace

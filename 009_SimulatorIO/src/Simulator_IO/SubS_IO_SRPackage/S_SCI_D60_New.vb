' Turns an output text box into a simulation device that receives String values through one input
' port named inp. GetSimCore lazily builds the core from the class below and copies the core into
' any SimCore property on the base classes. It then stores the core's inp port in the control's
' inp member. The core's Bind makes no connection itself, so values reach this port only through
' bindings made from elsewhere.
Imports System.ComponentModel
Imports EULYNX_Profile
Imports SySimFWK
Imports SMSupport
Imports SySimEXEC
Imports VBSimLibs.StateProviders

Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
'''   S_SCI_D60_New   OutputTextBox   5c5b53ea_c4e1_4115_b948_72ddfcab813f
''' </summary>
<ToolboxItem(True)>
Public Class S_SCI_D60_New
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "S_SCI_D60_New:OutputTextBox"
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
        ' Built on first request only. Repeat calls return the same core and the same ports.
        If SimCore Is Nothing Then
            SimCore = New S_SCI_D60_New_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.S_SCI_D60_New", Me)
            Dim tpe As Type = Me.GetType
            Dim ptpe As Type = tpe.BaseType
            ' Any base class with a SimCore property is given this core by reflection. The lookup
            ' ignores case and visibility.
            While ptpe IsNot Nothing
                Dim Pi As System.Reflection.PropertyInfo = ptpe.GetProperty("SimCore", Reflection.BindingFlags.[Public] Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Pi IsNot Nothing Then
                    Pi.SetValue(Me, SimCore, Nothing)
                End If
                ptpe = ptpe.BaseType
            End While
            ' The cast assumes that the core registered an OInputPort(Of String) named inp.
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of String))
        End If
        Return SimCore
    End Function
End Class

Public Class S_SCI_D60_New_OutputTextBox_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("cac2554b-f67a-427d-bc16-7205f86a3403")

        ' The port name inp must match the name GetSimCore looks up. Otherwise the control's inp
        ' member is left without the port it expects.
        With CObj(New InputPort_inp("inp", Me, CType(D, S_SCI_D60_New)))
            .SetStudioId("e17241e9-4c54-41f6-869e-c04460e3d1fc")
        End With
    End Sub

    ''' <summary>
    ''' Only calls the base UnBind. No port of this core is bound here.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Master As OSimDeviceCore = Nothing
        MyBase.UnBind()
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_D60_New)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace

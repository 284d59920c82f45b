' Turns an input text box into a simulation device with one String output port named outp. On its
' first call, GetSimCore builds the device core and hands that core to every base class that
' exposes a SimCore property. It then keeps the core's outp port in the control's outp member, so
' the control writes through the port the core owns.
Imports System.ComponentModel
Imports EULYNX_Profile
Imports SySimFWK
Imports SMSupport
Imports SySimEXEC
Imports VBSimLibs.StateProviders

Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
'''  D  S_SCI_D4  Shunting expected
'''  InputTextBox   Server   3e7093fa_7a79_426c_a3ed_f293cf4e34e8
''' </summary>
<ToolboxItem(True)>
Public Class S_SCI_D4
    Inherits EULYNX_Profile.Controls.InputTextBox.InputTextBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' This default tooltip joins the control name to its base control kind. The attributes list
    ''' the property under the SySim category in a property grid.
    ''' </summary>
    Private _SySimTooltip As String = "S_SCI_D4:InputTextBox"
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
        ' The core is created only once. Later calls return the cached instance, so ports and
        ' handlers stay tied to that first core.
        If SimCore Is Nothing Then
            SimCore = New S_SCI_D4_InputTextBox_In_SubS_IO_SR("SubS_IO_SR.S_SCI_D4", Me)
            Dim tpe As Type = Me.GetType
            Dim ptpe As Type = tpe.BaseType
            ' Walks up the base type chain. Wherever a property named SimCore is found, public or
            ' not and in any letter case, it is set to this same core.
            While ptpe IsNot Nothing
                Dim Pi As System.Reflection.PropertyInfo = ptpe.GetProperty("SimCore", Reflection.BindingFlags.[Public] Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Pi IsNot Nothing Then
                    Pi.SetValue(Me, SimCore, Nothing)
                End If
                ptpe = ptpe.BaseType
            End While
            ' Finds the port by the name outp. The cast expects the core to hold an OOutputPort(Of
            ' String) under that name.
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of String))
        End If
        Return SimCore
    End Function
End Class

#If False Then ' repeat core: the one that binds is in Class1.vb
Public Class S_SCI_D4_InputTextBox_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("3e7093fa-7a79-426c-a3ed-f293cf4e34e8")

        With CObj(New OutputPort_outp("outp", Me, CType(D, S_SCI_D4)))
            .SetStudioId("c522d7ab-9349-49d2-9527-34d1a634f907")
        End With
    End Sub

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Master As OSimDeviceCore = Nothing
        MyBase.UnBind()
    End Sub

    Public NotInheritable Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_D4)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
#End If
End Namespace

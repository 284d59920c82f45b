' Connects a combo-box input control to the simulation through a device core with one String
' output port. On its first call, GetSimCore builds the core, gives the same core to any SimCore
' property on the control's base types, and fetches the core's port into outp. Bind then links
' that port to the D68in_Con_Failure_Status_After_Closure_Time_Overrun port of each core named
' SubS_LC_SR.Block6. The control must call GetSimCore before it uses outp, because outp is unset
' until then.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.InputComboBox

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class In_F_LC_D68_InputComboBox_In_SubS_LC_SR
    Inherits OSimDeviceCore
    Public Sub New(N As String, D As InputComboBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("596b2bf0-95e6-4a21-9343-7de564a3b0b4")

        ' The port constructor types its owner as In_F_LC_D68, so D must actually be that control.
        ' Any other InputComboBox fails the implicit conversion at run time.
        Dim p As Object = New OutputPort_outp("outp", Me, D)
        p.SetStudioId("baf4a2e7-4651-4371-a69e-c51923ca1cc7")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_LC_D68)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim ProvObj As OSimDeviceCore = Nothing
        MyBase.UnBind()

        ' If no core has this name, the loop body never runs and the port stays unbound. If
        ' several cores match, the single port is bound to each of them.
        For Each ProvObj In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block6")
            MyBase.BindPort(ProvObj, "outp", "D68in_Con_Failure_Status_After_Closure_Time_Overrun", ErrList)
        Next
    End Sub

	End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_LC_D68
    Inherits InputComboBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_LC_D68:InputComboBox"

    Private LastScanTime As TimeSpan
    Public Overridable Shadows Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_LC_D68_InputComboBox_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_D68", Me)

            Dim t As Type = Me.GetType
            Dim bt As Type = t.BaseType
            While Not bt Is Nothing
                Dim p As Reflection.PropertyInfo
                p = bt.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
                If Not p Is Nothing Then
                    p.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While
            outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function
End Class
End Namespace

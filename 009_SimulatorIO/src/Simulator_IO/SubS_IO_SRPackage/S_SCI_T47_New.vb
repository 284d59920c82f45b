' Links the S_SCI_T47_New pulse-button control to its simulation core, and defines the core for
' the T48 button. On its first call, GetSimCore builds the core named SubS_IO_SR.S_SCI_T47_New,
' assigns it to any SimCore property found on ancestor types, and caches the "outp" port. The T48
' core registers a PulsedOut port named "outp". It binds that port to
' T48in_Disable_Or_Disconnect_PDI_EfeS on each core named SubS_IO_SR.IO_SCI_GEN_SP.
Imports System.ComponentModel
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types



Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)> _
Partial Public Class S_SCI_T47_New
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S_SCI_T47_New:PulseButton"
    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_SCI_T47_New_PulseButton_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T47_New", Me)

            '""""" Search protected variable SimCore in base classes """""
            Dim CurrentType As Type = Me.GetType()
            Do
                Dim base As Type = CurrentType.BaseType

                If base Is Nothing Then Exit Do
                Dim Prop As Reflection.PropertyInfo = Nothing
                Prop = base.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase _
                                                   Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

                If Prop IsNot Nothing Then

                    ' The property is set on Me, the derived instance, so the base part reads the
                    ' same core object that this method returns.
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            '""""" Initialize ports with the correct assignment """""
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function
End Class 'S_SCI_T47_New

Public Class S_SCI_T48_New_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim n As OSimDeviceCore = Nothing
        ' UnBind runs before the loop, so each Bind rebuilds this core's links from scratch.
        MyBase.UnBind()

        For Each n In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP")
            MyBase.BindPort(n, "outp", "T48in_Disable_Or_Disconnect_PDI_EfeS", ErrList)
        Next

    End Sub
    Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        ' The base constructor takes the control first and the name second, the reverse of this
        ' constructor's parameter order.
        MyBase.New(D, N)
        MyBase.SetStudioId("08475cfb-29ee-42d3-a22c-84d388ca4805")
        Dim p_outp = New OutputPort_outp("outp", Me, D)
        With p_outp
            .SetStudioId("74d29ffb-c063-43c2-a8e4-d8e71788e868")
        End With
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_T48_New)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

End Namespace

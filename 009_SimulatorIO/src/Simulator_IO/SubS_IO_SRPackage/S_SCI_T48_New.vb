' Links the S_SCI_T48_New pulse-button control to the simulation, and defines the core for the T49
' button. GetSimCore makes the core once, passes it to ancestor SimCore properties by reflection,
' and looks up the "outp" output port by name. The T49 core has one PulsedOut port, "outp". Its
' Bind connects that port to T49in_Enable_Or_Connect_PDI_EfeS on each core named
' SubS_IO_SR.IO_SCI_GEN_SP.
Imports System.ComponentModel
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types



Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)> _
Partial Public Class S_SCI_T48_New
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S_SCI_T48_New:PulseButton"
    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Only the first call builds anything; later calls go straight to returning the cached
        ' core.
        If SimCore Is Nothing Then
            SimCore = New S_SCI_T48_New_PulseButton_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T48_New", Me)

            '""""" Search protected variable SimCore in base classes """""
            Dim CurrentType As Type = Me.GetType()
            Do
                Dim base As Type = CurrentType.BaseType

                If base Is Nothing Then Exit Do
                Dim Prop As Reflection.PropertyInfo = Nothing
                Prop = base.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase _
                                                   Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

                If Prop IsNot Nothing Then

                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                ' Each pass moves up to the parent type, so every ancestor up to System.Object is
                ' searched once.
                CurrentType = CurrentType.BaseType
            Loop
            '""""" Initialize ports with the correct assignment """""
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function
End Class 'S_SCI_T48_New

Public Class S_SCI_T49_New_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim n As OSimDeviceCore = Nothing
        MyBase.UnBind()

        ' Every core the master holds under this name gets its own link, so if there were two such
        ' cores, both would be bound to this output.
        For Each n In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP")
            MyBase.BindPort(n, "outp", "T49in_Enable_Or_Connect_PDI_EfeS", ErrList)
        Next

    End Sub
    Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("4bf325c7-956c-4b8b-9452-7c587c328529")
        ' The port's name "outp" must match the string that GetOutPorts and BindPort use to find
        ' it.
        Dim p_outp = New OutputPort_outp("outp", Me, D)
        With p_outp
            .SetStudioId("3701cd50-2daa-4208-937e-48dcc3c70ec7")
        End With
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_T49_New)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

End Namespace

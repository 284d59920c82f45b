' Runs the S_SCI_T46_New pulse indicator in the simulation, and defines the core for the T47
' button. GetSimCore creates the indicator's core once, shares it with base types through
' reflection, and caches the "inp" input port. SimCore is WithEvents, so assigning it there hooks
' the three handlers that drive a state machine: simulation start initialises it, each time
' advance queues a step, and simulation end terminates it. The T47 core exposes one PulsedOut
' port, "outp", and binds it to T47in_Con_Other_PDI_Version_Available on every
' SubS_IO_SR.IO_SCI_GEN_SP core.
Imports System.ComponentModel
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports EULYNX_Profile.Controls.PulseIndicator
Imports EULYNX_Profile.Data_Types



Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)> _
Partial Public Class S_SCI_T46_New
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S_SCI_T46_New:PulseIndicator"
    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_SCI_T46_New_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T46_New", Me)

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
                CurrentType = CurrentType.BaseType
            Loop
            '""""" Initialize ports with the correct assignment """""
            inp = SimCore.GetInPorts("inp")

        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Called whenever the core advances to time Tm; it queues one state-machine step up to Tm with
    ''' a freshly constructed Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim d As New SMSupport.Duration
        SMQueueStep(Tm, d)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Stops the state machine when the run ends, pairing with the initialisation done in
    ''' OnSimulationStart.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class 'S_SCI_T46_New

Public Class S_SCI_T47_New_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim n As OSimDeviceCore = Nothing
        MyBase.UnBind()

        ' If no core carries this name, the loop body never runs and the output stays unbound,
        ' with no error added here.
        For Each n In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP")
            MyBase.BindPort(n, "outp", "T47in_Con_Other_PDI_Version_Available", ErrList)
        Next

    End Sub
    Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("1c9a38e2-3a39-4281-ac0e-fa4fe2de5348")
        Dim p_outp = New OutputPort_outp("outp", Me, D)
        With p_outp
            .SetStudioId("9b951835-39d6-4ced-a798-d98a5ec00c8b")
        End With
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_T47_New)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

End Namespace

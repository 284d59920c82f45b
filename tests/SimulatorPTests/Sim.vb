' Windows Forms under Mono is not safe with forms built on several threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the point simulator's real form (see FormDriver). Each hop between state machines takes
''' a step; eight steps (0.8 s of simulated time) after a press or a set input let the exchange it
''' starts run to its end.
''' </summary>
Friend NotInheritable Class Sim
    Inherits FormDriver

    Public Sub New()
        MyBase.New(New SubS_P_SR_Non_4W_IF_2Form(), "SySimControlBar_SubS_P_SR_Non_4W_IF_21", 8, 8)
        StartPaused()
        Steps()
    End Sub

    ''' <summary>
    ''' Powers the EfeS up and lets it boot (T1, T4).
    ''' </summary>
    Public Sub Boot()
        Press("In_EST_T11")
        Press("In_EST_T41")
    End Sub

    ''' <summary>
    ''' Boots the EfeS and connects the PDI: T49 (enable) and T5 (SCP established).
    ''' </summary>
    Public Sub Connect()
        Boot()
        Press("In_S_SCI_T491")
        Press("In_SCI_T51", 20)
    End Sub
End Class

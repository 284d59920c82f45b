' The forms share one UI thread and the static state of the simulation runtime.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the IO simulator's main form shown, as a user does, through its control bar (see
''' FormDriver); a press gets five steps.
''' </summary>
Public Class SimDriver
    Inherits FormDriver

    Public Sub New()
        MyBase.New(New SubS_IO_SRForm(), "SySimControlBar_SIMULATOR_IO1", 5, 0, Shown:=True)
    End Sub

    ''' <summary>Boots the EfeS and connects the PDI as the form's own instructions say.</summary>
    Public Sub Establish()
        StartPaused()
        Steps(2)
        For Each B In {"EsT_T1X1", "EsT_T4X1", "ScI_T5X1", "S_SCI_T49_New1"}
            Press(B)
        Next
        Steps(20)
    End Sub
End Class

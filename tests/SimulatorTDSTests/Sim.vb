''' <summary>
''' Drives the simulator's real form (see FormDriver); a press or a set input gets four steps.
''' </summary>
Friend NotInheritable Class Sim
    Inherits FormDriver

    Public Sub New()
        MyBase.New(New SubS_TDSForm(), "SySimControlBar_SubS_TDS1", 4, 4)
        StartPaused()
    End Sub

    ''' <summary>
    ''' Steps one at a time until the condition holds (True) or N steps have passed (False).
    ''' </summary>
    Public Function Until(Condition As Func(Of Boolean), Optional N As Integer = 30) As Boolean
        For I As Integer = 1 To N
            Steps(1)
            If Condition() Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Whether an indicator is lit now (it is dark grey otherwise).
    ''' </summary>
    Public Overrides Function Lit(Name As String) As Boolean
        Return Ctl(Name).BackColor <> Color.DarkGray
    End Function

    ''' <summary>
    ''' Powers the EfeS up, boots it, establishes the SCP and connects the PDI (T1, T4, T5, T49).
    ''' </summary>
    Public Sub Connect()
        Press("Gen_T11")
        Press("Gen_T41")
        Press("Gen_T51")
        Press("Gen_T491", 1)
        Assert.True(Until(Function() Text("D751") <> ""), "no status report after the PDI connection")
    End Sub

    ''' <summary>
    ''' Chooses an EIL command in the D71 box and sends it with its button.
    ''' </summary>
    Public Sub Command(Mode As String, Button As String)
        SetText("D711", Mode)
        Press(Button, 1)
    End Sub

    ''' <summary>
    ''' Clears the section, which is disturbed after the connection, with an FC-U from the EIL.
    ''' </summary>
    Public Sub ClearSection()
        SetSlider("D211", 1)
        Command("FC-U", "T701")
        Assert.True(Until(Function() Text("D751") = "Vacant"), "FC-U did not clear the section")
    End Sub
End Class

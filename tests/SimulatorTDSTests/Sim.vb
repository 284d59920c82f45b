Imports System.Reflection

''' <summary>
''' Drives the simulator's real form as a user does: the start gate, Pause (run paused), Step, the
''' buttons, sliders and boxes of the form, and the output boxes it shows.
''' </summary>
Friend NotInheritable Class Sim
    Implements IDisposable

    Public ReadOnly Form As SubS_TDSForm
    Public ReadOnly Master As OSimMaster

    Public Sub New()
        Form = New SubS_TDSForm()
        Master = CType(GetType(SubS_TDSForm).GetField("SimMaster", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), OSimMaster)
        Master.EDoFormShown(Form, EventArgs.Empty)
        Dim Bar = CType(Ctl("SySimControlBar_SubS_TDS1"), PredefinedControls.SySimControlBar)
        Assert.True(Bar.OCRun.Enabled, "the start gate did not enable Run")
        Master.DoSuspend()
    End Sub

    Public Function Ctl(Name As String) As Control
        Return Form.Controls.Find(Name, True).Single()
    End Function

    Public Sub Steps(Optional N As Integer = 4)
        For I As Integer = 1 To N
            Master.DoStep()
        Next
    End Sub

    ''' <summary>
    ''' Steps one at a time until the condition holds (True) or N steps have passed (False).
    ''' </summary>
    Public Function Until(Condition As Func(Of Boolean), Optional N As Integer = 30) As Boolean
        For I As Integer = 1 To N
            Master.DoStep()
            If Condition() Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Clicks a button, also one on a tab page that is not shown, then lets the pulse travel.
    ''' </summary>
    Public Sub Press(Name As String, Optional N As Integer = 4)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ctl(Name), {EventArgs.Empty})
        Steps(N)
    End Sub

    Public Sub SetText(Name As String, Value As String)
        Ctl(Name).Text = Value
        Steps()
    End Sub

    Public Sub SetSlider(Name As String, Value As Integer)
        CType(Ctl(Name), TrackBar).Value = Value
        Steps()
    End Sub

    Public Function Text(Name As String) As String
        Return Ctl(Name).Text
    End Function

    ''' <summary>
    ''' Whether an indicator is lit now (it is dark grey otherwise).
    ''' </summary>
    Public Function Lit(Name As String) As Boolean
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

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class

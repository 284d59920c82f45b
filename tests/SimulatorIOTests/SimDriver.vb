Imports System.Windows.Forms
Imports PredefinedControls

' The forms share one UI thread and the static state of the simulation runtime.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the IO simulator's main form as a user does: shows it, waits for the start gate to
''' enable Run, pauses (which starts the run), then presses Step; controls are found by name.
''' </summary>
Public Class SimDriver
    Implements IDisposable

    Public ReadOnly Form As SubS_IO_SRForm
    Public ReadOnly Bar As SySimControlBar

    Public Sub New()
        Form = New SubS_IO_SRForm()
        Form.Show()
        Bar = Ctl(Of SySimControlBar)("SySimControlBar_SIMULATOR_IO1")
        Dim Until As Date = Now.AddSeconds(10)
        Do Until Bar.OCRun.Enabled OrElse Now > Until
            Application.DoEvents()
        Loop
    End Sub

    Public Function Ctl(Of T As Control)(Name As String) As T
        Dim Found = Form.Controls.Find(Name, True)
        If Found.Length = 0 Then Throw New ArgumentException("No control " & Name)
        Return DirectCast(Found(0), T)
    End Function

    ''' <summary>Pause from halt starts the simulation suspended and runs its first step.</summary>
    Public Sub StartPaused()
        Bar.OCPause.PerformClick()
    End Sub

    Public Sub [Step](Optional Count As Integer = 1)
        For i = 1 To Count
            Bar.OCStep.PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' Clicks a button, then steps while the pulse travels to the state machines and back to the
    ''' displays.
    ''' </summary>
    Public Sub Press(Name As String, Optional Steps As Integer = 5)
        Dim B = Ctl(Of Button)(Name)
        ' A user first opens the tab that holds the button; a hidden button takes no click.
        Dim P As Control = B.Parent
        Do While P IsNot Nothing
            If TypeOf P Is TabPage Then DirectCast(P.Parent, TabControl).SelectedTab = DirectCast(P, TabPage)
            P = P.Parent
        Loop
        Application.DoEvents()
        B.PerformClick()
        [Step](Steps)
    End Sub

    ''' <summary>Boots the EfeS and connects the PDI as the form's own instructions say.</summary>
    Public Sub Establish()
        StartPaused()
        [Step](2)
        For Each B In {"EsT_T1X1", "EsT_T4X1", "ScI_T5X1", "S_SCI_T49_New1"}
            Press(B)
        Next
        [Step](20)
    End Sub

    Public Sub SetText(Name As String, Value As String)
        Ctl(Of Control)(Name).Text = Value
    End Sub

    Public Sub Slide(Name As String, Value As Integer)
        Ctl(Of TrackBar)(Name).Value = Value
    End Sub

    Public Function Text(Name As String) As String
        Return Ctl(Of Control)(Name).Text
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class

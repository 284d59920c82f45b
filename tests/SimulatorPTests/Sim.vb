Imports System.Reflection

' Windows Forms under Mono is not safe with forms built on several threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the point simulator's real form as a user does: the start gate, Pause (run paused),
''' Step, the buttons, sliders, boxes and combo boxes of the form, and the outputs it shows.
''' </summary>
Friend NotInheritable Class Sim
    Implements IDisposable

    Public ReadOnly Form As SubS_P_SR_Non_4W_IF_2Form
    Private ReadOnly Master As OSimMaster

    Public Sub New()
        Form = New SubS_P_SR_Non_4W_IF_2Form()
        Master = CType(GetType(SubS_P_SR_Non_4W_IF_2Form).GetField("SimMaster", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), OSimMaster)
        Master.EDoFormShown(Form, EventArgs.Empty)
        Dim Bar = CType(Ctl("SySimControlBar_SubS_P_SR_Non_4W_IF_21"), PredefinedControls.SySimControlBar)
        Assert.True(Bar.OCRun.Enabled, "the start gate did not enable Run")
        Master.DoSuspend()
        Steps()
    End Sub

    Public Function Ctl(Name As String) As Control
        Return Form.Controls.Find(Name, True).Single()
    End Function

    ''' <summary>
    ''' Each hop between state machines takes a step; eight steps (0.8 s of simulated time) let the
    ''' exchange that one input starts run to its end.
    ''' </summary>
    Public Sub Steps(Optional N As Integer = 8)
        For I As Integer = 1 To N
            Master.DoStep()
        Next
    End Sub

    ''' <summary>
    ''' Clicks a button and lets the pulse travel. Returns the pulse lamps that lit meanwhile.
    ''' </summary>
    Public Function Press(Name As String, Optional N As Integer = 8) As List(Of String)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ctl(Name), {EventArgs.Empty})
        Dim Lit As New List(Of String)
        Dim Lamps = AllControls(Form).OfType(Of EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)().ToList()
        For I As Integer = 1 To N
            Master.DoStep()
            For Each L In Lamps
                If L.BackColor = Color.Orange AndAlso Not Lit.Contains(L.Name) Then Lit.Add(L.Name)
            Next
        Next
        Return Lit
    End Function

    Private Shared Iterator Function AllControls(C As Control) As IEnumerable(Of Control)
        For Each K As Control In C.Controls
            Yield K
            For Each G In AllControls(K)
                Yield G
            Next
        Next
    End Function

    Public Sub SetText(Name As String, Value As String)
        Ctl(Name).Text = Value
        Steps()
    End Sub

    Public Sub Choose(Name As String, Value As String)
        Dim Box = CType(Ctl(Name), ComboBox)
        Box.SelectedIndex = Box.Items.IndexOf(Value)
        Assert.True(Box.SelectedIndex >= 0, Value & " is not offered by " & Name)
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
    ''' True while a BoolIndicator lamp shows its input True.
    ''' </summary>
    Public Function Lit(Name As String) As Boolean
        Return Ctl(Name).BackColor = Color.Orange
    End Function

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

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class

''' <summary>
''' Drives a simulator's real form as a user does: the start gate, Pause (run paused), Step, the
''' buttons, sliders, boxes and combo boxes of the form, and the outputs and pulse lamps it shows.
''' Each part's test project links this file and adds its own sequences (boot, connect, ...).
''' A hidden form is driven through its SimMaster, and a click reaches a button on a tab page that
''' is not shown too; a shown form is driven through its control bar's buttons, and a click first
''' opens the button's tab page, as a user does (a hidden button takes no click).
''' </summary>
Public Class FormDriver
    Implements IDisposable

    Private Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Public ReadOnly Form As Form
    Public ReadOnly Master As SySimFWK.OSimMaster
    Public ReadOnly Bar As PredefinedControls.SySimControlBar
    Private ReadOnly Hop, Settle As Integer
    Private ReadOnly Shown As Boolean
    Private ReadOnly Lamps As List(Of EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
    ' How many steps each pulse lamp was lit in since the last press.
    Private ReadOnly LitSteps As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' Runs the start gate and checks that it enabled Run. Hop is the number of steps a press (and
    ''' Steps without a count) gives the pulse to travel; Settle the number after an input is set.
    ''' </summary>
    Public Sub New(Form As Form, BarName As String, Hop As Integer, Settle As Integer, Optional Shown As Boolean = False)
        Me.Form = Form
        Me.Hop = Hop
        Me.Settle = Settle
        Me.Shown = Shown
        Master = CType(Form.GetType().GetField("SimMaster", Hidden).GetValue(Form), SySimFWK.OSimMaster)
        Bar = CType(Ctl(BarName), PredefinedControls.SySimControlBar)
        Lamps = AllControls(Form).OfType(Of EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)().ToList()
        If Shown Then
            Form.Show()
            Dim Deadline As Date = Now.AddSeconds(10)
            Do
                Application.DoEvents()
            Loop Until Bar.OCRun.Enabled OrElse Now > Deadline
        Else
            Master.EDoFormShown(Form, EventArgs.Empty)
        End If
        Assert.True(Bar.OCRun.Enabled, "the start gate did not enable Run")
    End Sub

    Private Shared Iterator Function AllControls(C As Control) As IEnumerable(Of Control)
        For Each K As Control In C.Controls
            Yield K
            For Each G In AllControls(K)
                Yield G
            Next
        Next
    End Function

    Public Function Ctl(Name As String) As Control
        Return Form.Controls.Find(Name, True).Single()
    End Function

    ''' <summary>Pause from halt starts the run suspended.</summary>
    Public Sub StartPaused()
        If Shown Then Bar.OCPause.PerformClick() Else Master.DoSuspend()
    End Sub

    ''' <summary>Takes N steps (Hop if no N is given), noting the pulse lamps lit in each.</summary>
    Public Sub Steps(Optional N As Integer = -1)
        For I As Integer = 1 To If(N < 0, Hop, N)
            If Shown Then Bar.OCStep.PerformClick() Else Master.DoStep()
            For Each L In Lamps.Where(Function(P) P.BackColor = Color.Orange)
                LitSteps(L.Name) = Pulses(L.Name) + 1
            Next
        Next
    End Sub

    ''' <summary>In how many steps since the last press the pulse lamp was lit.</summary>
    Public Function Pulses(Lamp As String) As Integer
        Dim N As Integer = 0
        LitSteps.TryGetValue(Lamp, N)
        Return N
    End Function

    ''' <summary>
    ''' Clicks a button and lets the pulse travel N steps (Hop if no N is given). Returns the pulse
    ''' lamps that lit meanwhile.
    ''' </summary>
    Public Function Press(Name As String, Optional N As Integer = -1) As List(Of String)
        LitSteps.Clear()
        If Shown Then
            Dim B = CType(Ctl(Name), Button)
            Dim P As Control = B.Parent
            Do While P IsNot Nothing
                If TypeOf P Is TabPage Then CType(P.Parent, TabControl).SelectedTab = CType(P, TabPage)
                P = P.Parent
            Loop
            Application.DoEvents()
            B.PerformClick()
        Else
            GetType(Control).GetMethod("OnClick", Hidden).Invoke(Ctl(Name), {EventArgs.Empty})
        End If
        Steps(N)
        Return LitSteps.Keys.ToList()
    End Function

    Public Sub SetText(Name As String, Value As String)
        Ctl(Name).Text = Value
        Steps(Settle)
    End Sub

    Public Sub SetSlider(Name As String, Value As Integer)
        CType(Ctl(Name), TrackBar).Value = Value
        Steps(Settle)
    End Sub

    Public Sub Choose(Name As String, Value As String)
        Dim Box = CType(Ctl(Name), ComboBox)
        Box.SelectedIndex = Box.Items.IndexOf(Value)
        Assert.True(Box.SelectedIndex >= 0, Value & " is not offered by " & Name)
        Steps(Settle)
    End Sub

    Public Function Text(Name As String) As String
        Return Ctl(Name).Text
    End Function

    ''' <summary>True while a pulse or bool indicator shows its input (lit orange).</summary>
    Public Overridable Function Lit(Name As String) As Boolean
        Return Ctl(Name).BackColor = Color.Orange
    End Function

    ''' <summary>
    ''' Sends two pulses from a pulse button's port in one step, as an upstream port that pulses twice
    ''' does, and lets them travel N steps.
    ''' </summary>
    Public Sub PulseTwice(Name As String, N As Integer)
        Dim Two As New EULYNX_Profile.Data_Types.PulsedOut
        Two.CopyObject(True)
        Two.CopyObject(True)
        Dim Button = CType(Ctl(Name), SySimFWK.OISimDevice).GetSimCore()
        CType(Button.GetOutPorts("outp"), SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)).ForceValue(Two)
        Steps(N)
    End Sub

    ''' <summary>How many messages of class Msg the port of the core received in the last step.</summary>
    Public Function Received(Core As String, Port As String, Msg As String) As Integer
        Dim Carrier = Master.GetAllSimCoreNamed(Core).Single().GetInOutPorts(Port).GetInBoundMsgCarrier()
        Return Carrier.GetMsgs().FindAll(Function(M) M.GetType().Name = Msg).Count
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Shown Then Form.Close()
        Form.Dispose()
    End Sub
End Class

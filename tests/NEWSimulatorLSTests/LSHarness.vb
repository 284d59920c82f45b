Imports System.Reflection

''' <summary>
''' Drives the real SubS_LS_SR form as a user would: build the form, run the start gate, enter
''' Pause (run suspended), then step, press buttons, move sliders and read the output controls.
''' </summary>
Friend Class LSHarness
    Public ReadOnly Form As SubS_LS_SRForm
    Public ReadOnly Master As OSimMaster

    Public Sub New(Optional configure As Action(Of LSHarness) = Nothing)
        Form = New SubS_LS_SRForm()
        Form.CreateControl()
        Master = CType(GetType(SubS_LS_SRForm).GetField("SimMaster", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), OSimMaster)
        Master.EDoFormShown(Form, EventArgs.Empty)
        If configure IsNot Nothing Then configure(Me)
        Master.DoSuspend()
    End Sub

    Public Function Ctl(name As String) As Control
        Return Form.Controls.Find(name, True)(0)
    End Function

    Public Function Bar() As PredefinedControls.SySimControlBar
        Return CType(Ctl("SySimControlBar_SubS_LS_SR1"), PredefinedControls.SySimControlBar)
    End Function

    Public Sub Steps(Optional n As Integer = 1)
        For i As Integer = 1 To n
            Master.DoStep()
        Next
    End Sub

    ''' <summary>A mouse click on the button, then steps so the pulse travels through.</summary>
    Public Sub Press(name As String, Optional n As Integer = 3)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ctl(name), New Object() {EventArgs.Empty})
        Steps(n)
    End Sub

    Public Sub Slide(name As String, onOff As Boolean)
        CType(Ctl(name), TrackBar).Value = If(onOff, 1, 0)
    End Sub

    Public Sub Choose(name As String, item As String)
        Dim c As ComboBox = CType(Ctl(name), ComboBox)
        c.SelectedIndex = c.Items.IndexOf(item)
    End Sub

    Public Function Text(name As String) As String
        Return Ctl(name).Text
    End Function

    Public Function Led(name As String) As Boolean
        Return CType(Ctl(name), DravetraSySimControls.LedBulb).On
    End Function

    ' A pulse indicator (or a bool indicator) is lit orange for the step it shows.
    Public Function Pulsed(name As String) As Boolean
        Return Ctl(name).BackColor = Color.Orange
    End Function

    ''' <summary>EfeS to OPERATIONAL and PDI connected, as the recipe on the form says: T1, T4, T5, T49.</summary>
    Public Sub Connect()
        Press("In_EST_T11")
        Press("In_EST_T41")
        Press("In_SCI_T51")
        Press("T49in_Enable_Or_Connect_PDI_EfeS1", 10)
    End Sub
End Class

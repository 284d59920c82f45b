' Provides a toolbar user control that joins the simulation framework as a device. GetSimCore
' creates the device core on first request, and the control then receives the core's time-step
' events through the WithEvents field. SetButtonStatus builds an image key from a button's name
' and state, and SetButtonImage looks that key up in the image list. The two settings boxes accept
' only numeric keys, and their Done items parse the text into the step length and slowdown factor
' that the getters return.
Imports SySimFWK

Namespace PredefinedControls
Public Class SySimControlBar : Implements SySimFWK.OISimDevice

    Public Const CtrlName As String = "SySimControlBar"

    Protected WithEvents SimCore As OSimDeviceCore

    'Default constructor
    Public Sub New
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TheToolStrip.ImageList = TheImageList
        ' The cover button uses the control's background colour for both its fill and its text and
        ' is disabled, so it shows as a blank area; EvResize sizes it to the space below the
        ' toolbar.
        CoverButton.BackColor = Me.BackColor
        CoverButton.ForeColor = Me.BackColor
        CoverButton.Text = ""
        CoverButton.Enabled = False
    End Sub

 

#Region " Private Definitions "


#End Region

#Region " Events Definitions "




    ' Advance To Event - each timestep
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo

    End Sub


#End Region

#Region " Public Functions "


    'OSimDevice interface Functions

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The core is created once and kept, and assigning it to the WithEvents field is what
            ' hooks OnAdvanceTo to the core's events.
            SimCore = new OSimDeviceCore(Me, CtrlName)
        End If
        Return SimCore
    End Function

    ' ***************** Utility Functions ********************

    Public Sub SetButtonStatus(Bt As ToolStripButton, Enabled As Boolean, ImageActive As Boolean, Optional Hint As Integer = 0)
        Dim ImageName As String
        ' Only OCRun and OCPause get explicit Inactive and Disabled parts; other buttons just omit
        ' a part when its flag is false. For example, OCStop active but disabled gives
        ' IOCStopActive, while OCRun inactive, enabled, with hint 2 gives IOCRunInactiveEnabled2.
        If Bt.Name <> "OCRun" And Bt.Name <> "OCPause" Then
            Bt.Enabled = Enabled
            ImageName = "I" + Bt.Name
            If ImageActive Then
                ImageName += "Active"
            End If
            If Enabled Then
                ImageName += "Enabled"
            End If
            If Hint > 0 Then
                ImageName += Hint.ToString
            End If
            Call SetButtonImage(Bt, ImageName)
            Exit Sub
        End If

        ImageName = "I" + Bt.Name
        If ImageActive Then
            ImageName += "Active"
        Else
            ImageName += "Inactive"
        End If
        Bt.Enabled = Enabled
        If Enabled Then
            ImageName += "Enabled"
        Else
            ImageName += "Disabled"
        End If
        If Hint > 0 Then
            ImageName += Hint.ToString
        End If
        Call SetButtonImage(Bt, ImageName)
    End Sub


 


#End Region

#Region "PrivateMethods"

    Private Sub SetButtonImage (Bt As ToolStripButton, ImageName As String)
        Dim IcoName As String
        IcoName = ImageName + ".ico"
        Dim Ok As Boolean = False
        ' The .ico entry wins over the .bmp one; when neither key exists, the button keeps its
        ' current image.
        If Not TheImageList.Images.ContainsKey(IcoName) Then
            IcoName = ImageName + ".bmp"
            If TheImageList.Images.ContainsKey(IcoName) Then
                Ok = True
            End If
        Else
            Ok = True
        End If
        If Ok Then
            Bt.ImageKey = IcoName
        End If
    End Sub

    Private Sub EvResize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' The cover starts three pixels above the toolbar's bottom edge: with Height 40 and a
        ' 25-pixel toolbar, h is 18 and the cover sits at y 22; a control too short for the
        ' toolbar clamps h to 0.
        Dim h As Integer = Me.Height - TheToolStrip.Height + 3
        If h < 0 Then h = 0
        CoverButton.Location = new Point(0, Me.Height - h)
        CoverButton.Size = new Size(Me.Width, h)
    End Sub

    Private Shared Sub KNumericFilter(Snd As Object, e As KeyPressEventArgs)

        If Not char.IsControl(e.KeyChar) And Not char.IsDigit(e.KeyChar) And
           e.KeyChar <> "." And e.KeyChar <> "," Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If (e.KeyChar = "." OR e.KeyChar = ",") AndAlso (Snd.Text.Contains(".") OR Snd.Text.Contains(",")) Then
            e.Handled = True
        End If

    End Sub

    Private Sub EvKPress(ByVal sender As Object, e As KeyPressEventArgs) Handles TSimulationStep.KeyPress, TSlowDown.KeyPress
        Call KNumericFilter(sender, e)
    End Sub

    ' The right-click settings, taken when their Done item is clicked: the simulation step (the box
    ' is in seconds) and the realtime slowdown factor. Both apply from the next step, also during
    ' a run.
    Private StepMs As Integer = 100
    Private SlowDown As Double = 1

    Public Function GetStepMs() As Integer
        Return StepMs
    End Function

    Public Function GetSlowDown() As Double
        Return SlowDown
    End Function

    ' Both separators pass the key filter; a box that holds no positive number keeps the setting.
    Private Shared Function ParsePositive(Text As String, ByRef Value As Double) As Boolean
        Return Double.TryParse(Text.Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Value) AndAlso Value > 0
    End Function

    Private Sub EvStepDone(sender As Object, e As EventArgs) Handles DoneToolStripMenuItem.Click
        Dim V As Double
        ' Values below 1 ms are ignored; "0,25" becomes 250 ms and the box is rewritten as "0.25",
        ' so rejected input reverts to the kept setting.
        If ParsePositive(TSimulationStep.Text, V) AndAlso V >= 0.001 Then StepMs = CInt(V * 1000)
        TSimulationStep.Text = (StepMs / 1000).ToString(Globalization.CultureInfo.InvariantCulture)
    End Sub

    Private Sub EvSlowDownDone(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Dim V As Double
        If ParsePositive(TSlowDown.Text, V) Then SlowDown = V
        TSlowDown.Text = SlowDown.ToString(Globalization.CultureInfo.InvariantCulture)
    End Sub

#End Region

End Class
End Namespace

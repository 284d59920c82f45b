Namespace PredefinedControls
''' <summary>
''' One digit of the clock display. -1 leaves it blank; a larger value (the tens of the hours can
''' go above 9) is shown as it is.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class SevenSegmentDigit
    Inherits System.Windows.Forms.UserControl

    Private TheValue As Integer = -1
    Private WithEvents Digit As New Label

    Public Sub New()
        Digit.Dock = DockStyle.Fill
        Digit.TextAlign = ContentAlignment.MiddleCenter
        Digit.Font = New Font(FontFamily.GenericMonospace, 14, FontStyle.Bold)
        Controls.Add(Digit)
    End Sub

    Public Property Value() As Integer
        Get
            Return TheValue
        End Get
        Set(ByVal V As Integer)
            TheValue = V
            Digit.Text = If(V < 0, "", V.ToString())
        End Set
    End Property
End Class
End Namespace

' Form base class with three switches, shown in the designer and on by default, that decide what
' ApplyStyles does. A derived form calls ApplyStyles with its caption. Each enabled switch
' replaces one thing: the background with an embedded watermark image, the icon with an embedded
' icon, or the caption text. The switches act only when ApplyStyles runs, so changing them later
' has no effect until it is called again.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Reflection

Namespace PredefinedControls
	Partial Public Class OFormBase
		Private _SySimBackground As Boolean = True
		Private _SySimIcon As Boolean = True
		Private _SySimText As Boolean = True
		Public Sub New()
			InitializeComponent()
		End Sub

		<Category("SySim")> _
		<Description("Replaces Form Background With SySim Watermark")> _
		Public Property SySimBackground() As Boolean
			Get
				Return _SySimBackground
			End Get
			Set(ByVal Value As Boolean)
				_SySimBackground = Value
			End Set
		End Property

		<Category("SySim")> _
		<Description("Replaces Form Icon With SySim Icon")> _
		Public Property SySimIcon() As Boolean
			Get
				Return _SySimIcon
			End Get
			Set(ByVal Value As Boolean)
				_SySimIcon = Value
			End Set
		End Property

		<Category("SySim")> _
		<Description("Replaces Form Caption Text With SySim Simulator Name")> _
		Public Property SySimText() As Boolean
			Get
				Return _SySimText
			End Get
			Set(ByVal Value As Boolean)
				_SySimText = Value
			End Set
		End Property

		Protected Sub ApplyStyles(ByVal CaptionText As String)
			If SySimBackground Then
				' Resources are looked up by manifest name in this assembly, so a renamed or
				' missing resource makes the construction fail.
				Me.BackgroundImage = New Bitmap(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SySimWatermark.png"))
			End If
			If SySimIcon Then
				Me.Icon = New Icon(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ArtisanStudioSySim.ico"))
			End If
			If SySimText Then
				Me.Text = CaptionText
			End If
		End Sub
	End Class
End Namespace

Namespace SySimTest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TOutputControl1 = New SySimTest.TOutputControl()
        Me.TInputControl2 = New SySimTest.TInputControl()
        Me.OrchestraControlBar1 = New PredefinedControls.SySimControlBar()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TOutputControl1
        '
        Me.TOutputControl1.Location = New System.Drawing.Point(559, 168)
        Me.TOutputControl1.Name = "TOutputControl1"
        Me.TOutputControl1.Size = New System.Drawing.Size(100, 20)
        Me.TOutputControl1.TabIndex = 3
        '
        'TInputControl2
        '
        Me.TInputControl2.Location = New System.Drawing.Point(331, 168)
        Me.TInputControl2.Name = "TInputControl2"
        Me.TInputControl2.Size = New System.Drawing.Size(100, 20)
        Me.TInputControl2.TabIndex = 2
        '
        'OrchestraControlBar1
        '
        Me.OrchestraControlBar1.Location = New System.Drawing.Point(12, 287)
        Me.OrchestraControlBar1.Name = "OrchestraControlBar1"
        Me.OrchestraControlBar1.Size = New System.Drawing.Size(354, 27)
        Me.OrchestraControlBar1.TabIndex = 4
        '
        'StartButton
        '
        Me.StartButton.Location = New System.Drawing.Point(61, 69)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(75, 23)
        Me.StartButton.TabIndex = 5
        Me.StartButton.Text = "Button1"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'TestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(810, 326)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.OrchestraControlBar1)
        Me.Controls.Add(Me.TOutputControl1)
        Me.Controls.Add(Me.TInputControl2)
        Me.Name = "TestForm"
        Me.Text = "TestForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TInputControl2 As SySimTest.TInputControl
    Friend WithEvents TOutputControl1 As SySimTest.TOutputControl
    Friend WithEvents OrchestraControlBar1 As PredefinedControls.SySimControlBar
    Friend WithEvents StartButton As System.Windows.Forms.Button
End Class
End Namespace

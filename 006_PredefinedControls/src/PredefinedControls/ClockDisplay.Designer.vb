Namespace PredefinedControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClockDisplay
    Inherits System.Windows.Forms.UserControl

    'ClockDisplay overrides dispose to clean up the component list.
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
        Me.SuspendLayout()
        '
        'ClockDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "ClockDisplay"
        Me.Size = New System.Drawing.Size(173, 56)
        Me.ResumeLayout(False)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.H_hmm = New PredefinedControls.SevenSegmentDigit()
        Me.h_H_mm = New PredefinedControls.SevenSegmentDigit()
        Me.hh_M_m = New PredefinedControls.SevenSegmentDigit()
        Me.hhm_M = New PredefinedControls.SevenSegmentDigit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.hh_M_m)
        Me.GroupBox1.Controls.Add(Me.h_H_mm)
        Me.GroupBox1.Controls.Add(Me.H_hmm)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(192, 83)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'H_hmm
        '
        Me.H_hmm.Location = New System.Drawing.Point(7, 11)
        Me.H_hmm.Name = "H_hmm"
        Me.H_hmm.Size = New System.Drawing.Size(36, 66)
        Me.H_hmm.TabIndex = 0
        '
        'h_H_mm
        '
        Me.h_H_mm.Location = New System.Drawing.Point(49, 11)
        Me.h_H_mm.Name = "h_H_mm"
        Me.h_H_mm.Size = New System.Drawing.Size(36, 66)
        Me.h_H_mm.TabIndex = 1
        '
        'hh_M_m
        '
        Me.hh_M_m.Location = New System.Drawing.Point(106, 11)
        Me.hh_M_m.Name = "hh_M_m"
        Me.hh_M_m.Size = New System.Drawing.Size(36, 66)
        Me.hh_M_m.TabIndex = 1
        '
        'hhm_M
        '
        Me.hhm_M.Location = New System.Drawing.Point(152, 15)
        Me.hhm_M.Name = "hhm_M"
        Me.hhm_M.Size = New System.Drawing.Size(36, 66)
        Me.hhm_M.TabIndex = 1
        '
        'ClockDisplay
        '
        Me.Controls.Add(Me.hhm_M)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ClockDisplay"
        Me.Size = New System.Drawing.Size(199, 92)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents h_H_mm As PredefinedControls.SevenSegmentDigit
    Friend WithEvents H_hmm As PredefinedControls.SevenSegmentDigit
    Friend WithEvents hh_M_m As PredefinedControls.SevenSegmentDigit
    Friend WithEvents hhm_M As PredefinedControls.SevenSegmentDigit
End Class
End Namespace

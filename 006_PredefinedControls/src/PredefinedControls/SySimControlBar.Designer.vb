Namespace PredefinedControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SySimControlBar
    Inherits System.Windows.Forms.UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SySimControlBar))
        Me.TheImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.TheToolStrip = New System.Windows.Forms.ToolStrip()
        Me.TheContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SimulationStepStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSimulationStep = New System.Windows.Forms.ToolStripTextBox()
        Me.DoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RealtimeSlowFactorStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSlowDown = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OCExit = New System.Windows.Forms.ToolStripButton()
        Me.OCRun = New System.Windows.Forms.ToolStripButton()
        Me.OCPause = New System.Windows.Forms.ToolStripButton()
        Me.OCStep = New System.Windows.Forms.ToolStripButton()
        Me.OCLog = New System.Windows.Forms.ToolStripButton()
        Me.OCErrors = New System.Windows.Forms.ToolStripButton()
        Me.OCTime = New System.Windows.Forms.ToolStripTextBox()
        Me.CoverButton = New System.Windows.Forms.Button()
        Me.TheToolStrip.SuspendLayout
        Me.TheContextMenuStrip.SuspendLayout
        Me.SuspendLayout
        '
        'TheImageList
        '
        Me.TheImageList.ImageStream = CType(resources.GetObject("TheImageList.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.TheImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.TheImageList.Images.SetKeyName(0, "IOCExit.bmp")
        Me.TheImageList.Images.SetKeyName(1, "IOCStep.bmp")
        Me.TheImageList.Images.SetKeyName(2, "IOCLogActive.bmp")
        Me.TheImageList.Images.SetKeyName(3, "IOCLog.bmp")
        Me.TheImageList.Images.SetKeyName(4, "IOCRunActiveDisabled.bmp")
        Me.TheImageList.Images.SetKeyName(5, "IOCRunActiveEnabled.bmp")
        Me.TheImageList.Images.SetKeyName(6, "IOCRunInactiveDisabled.bmp")
        Me.TheImageList.Images.SetKeyName(7, "IOCRunInactiveEnabled.bmp")
        Me.TheImageList.Images.SetKeyName(8, "IOCPauseActiveDisabled.bmp")
        Me.TheImageList.Images.SetKeyName(9, "IOCPauseActiveEnabled.bmp")
        Me.TheImageList.Images.SetKeyName(10, "IOCPauseInactiveDisabled.bmp")
        Me.TheImageList.Images.SetKeyName(11, "IOCPauseInactiveEnabled.bmp")
        Me.TheImageList.Images.SetKeyName(12, "IOCErrors.bmp")
        Me.TheImageList.Images.SetKeyName(13, "IOCErrorsActive.bmp")
        Me.TheImageList.Images.SetKeyName(14, "IOCExitEnabled.ico")
        Me.TheImageList.Images.SetKeyName(15, "IOCExit.ico")
        Me.TheImageList.Images.SetKeyName(16, "IOCRunInactiveEnabled.ico")
        Me.TheImageList.Images.SetKeyName(17, "IOCRunActiveDisabled.ico")
        Me.TheImageList.Images.SetKeyName(18, "IOCRunInactiveEnabled1.ico")
        Me.TheImageList.Images.SetKeyName(19, "IOCRunInactiveDisabled.ico")
        Me.TheImageList.Images.SetKeyName(20, "IOCPauseInactiveEnabled.ico")
        Me.TheImageList.Images.SetKeyName(21, "IOCPauseActiveDisabled.ico")
        Me.TheImageList.Images.SetKeyName(22, "IOCPauseInactiveDisabled.ico")
        Me.TheImageList.Images.SetKeyName(23, "IOCLogEnabled.ico")
        Me.TheImageList.Images.SetKeyName(24, "IOCLogActiveEnabled.ico")
        Me.TheImageList.Images.SetKeyName(25, "IOCErrorsActiveEnabled2.ico")
        Me.TheImageList.Images.SetKeyName(26, "IOCErrorsActiveEnabled1.ico")
        Me.TheImageList.Images.SetKeyName(27, "IOCErrors.ico")
        Me.TheImageList.Images.SetKeyName(28, "IOCStep.ico")
        Me.TheImageList.Images.SetKeyName(29, "IOCStepEnabled.ico")
        '
        'TheToolStrip
        '
        Me.TheToolStrip.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TheToolStrip.BackColor = System.Drawing.SystemColors.WindowText
        Me.TheToolStrip.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TheToolStrip.ContextMenuStrip = Me.TheContextMenuStrip
        Me.TheToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.TheToolStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.TheToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TheToolStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.TheToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OCExit, Me.OCRun, Me.OCPause, Me.OCStep, Me.OCLog, Me.OCErrors, Me.OCTime})
        Me.TheToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.TheToolStrip.Name = "TheToolStrip"
        Me.TheToolStrip.Padding = New System.Windows.Forms.Padding(0)
        Me.TheToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TheToolStrip.Size = New System.Drawing.Size(290, 39)
        Me.TheToolStrip.TabIndex = 0
        Me.TheToolStrip.Text = "TheToolStrip"
        '
        'TheContextMenuStrip
        '
        Me.TheContextMenuStrip.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.TheContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SimulationStepStripMenuItem, Me.RealtimeSlowFactorStripMenuItem})
        Me.TheContextMenuStrip.Name = "TheContextMenuStrip"
        Me.TheContextMenuStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TheContextMenuStrip.ShowCheckMargin = true
        Me.TheContextMenuStrip.Size = New System.Drawing.Size(237, 48)
        '
        'SimulationStepStripMenuItem
        '
        Me.SimulationStepStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSimulationStep, Me.DoneToolStripMenuItem})
        Me.SimulationStepStripMenuItem.ForeColor = System.Drawing.SystemColors.Window
        Me.SimulationStepStripMenuItem.Name = "SimulationStepStripMenuItem"
        Me.SimulationStepStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.SimulationStepStripMenuItem.Text = "Simulation Step (sec)"
        '
        'TSimulationStep
        '
        Me.TSimulationStep.BackColor = System.Drawing.SystemColors.ControlText
        Me.TSimulationStep.ForeColor = System.Drawing.SystemColors.Window
        Me.TSimulationStep.HideSelection = false
        Me.TSimulationStep.MaxLength = 10
        Me.TSimulationStep.Name = "TSimulationStep"
        Me.TSimulationStep.Size = New System.Drawing.Size(70, 23)
        '
        'DoneToolStripMenuItem
        '
        Me.DoneToolStripMenuItem.Name = "DoneToolStripMenuItem"
        Me.DoneToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.DoneToolStripMenuItem.Text = "Done"
        '
        'RealtimeSlowFactorStripMenuItem
        '
        Me.RealtimeSlowFactorStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSlowDown, Me.ToolStripMenuItem1})
        Me.RealtimeSlowFactorStripMenuItem.ForeColor = System.Drawing.SystemColors.Window
        Me.RealtimeSlowFactorStripMenuItem.Name = "RealtimeSlowFactorStripMenuItem"
        Me.RealtimeSlowFactorStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.RealtimeSlowFactorStripMenuItem.Text = "Realtime Slowdown Factor"
        '
        'TSlowDown
        '
        Me.TSlowDown.BackColor = System.Drawing.SystemColors.ControlText
        Me.TSlowDown.ForeColor = System.Drawing.SystemColors.Window
        Me.TSlowDown.Name = "TSlowDown"
        Me.TSlowDown.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(130, 22)
        Me.ToolStripMenuItem1.Text = "Done"
        '
        'OCExit
        '
        Me.OCExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OCExit.Image = Global.My.Resources.OrchestraResources.STOP___Available
        Me.OCExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OCExit.Name = "OCExit"
        Me.OCExit.Size = New System.Drawing.Size(36, 36)
        Me.OCExit.Text = "Simulation Stop"
        '
        'OCRun
        '
        Me.OCRun.BackColor = System.Drawing.Color.Transparent
        Me.OCRun.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OCRun.Image = Global.My.Resources.OrchestraResources.RUN___Available
        Me.OCRun.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OCRun.Name = "OCRun"
        Me.OCRun.Size = New System.Drawing.Size(36, 36)
        Me.OCRun.Text = "Simulation Start/Resume"
        '
        'OCPause
        '
        Me.OCPause.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OCPause.Image = Global.My.Resources.OrchestraResources.PAUSE___Available
        Me.OCPause.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OCPause.Name = "OCPause"
        Me.OCPause.Size = New System.Drawing.Size(36, 36)
        Me.OCPause.Text = "Simulation Suspend"
        '
        'OCStep
        '
        Me.OCStep.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OCStep.Image = Global.My.Resources.OrchestraResources.Single_STEP___Available
        Me.OCStep.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OCStep.Name = "OCStep"
        Me.OCStep.Size = New System.Drawing.Size(36, 36)
        Me.OCStep.Text = "Simulation Single Step"
        '
        'OCLog
        '
        Me.OCLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OCLog.ForeColor = System.Drawing.Color.Coral
        Me.OCLog.Image = Global.My.Resources.Resources.EXCEL___Available
        Me.OCLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OCLog.Name = "OCLog"
        Me.OCLog.Size = New System.Drawing.Size(36, 36)
        Me.OCLog.Text = "ToolStripButton1"
        Me.OCLog.ToolTipText = "Simulation Log (Requires Microsoft Excel)"
        '
        'OCErrors
        '
        Me.OCErrors.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OCErrors.Image = Global.My.Resources.Resources.Alerts___Errors
        Me.OCErrors.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OCErrors.Name = "OCErrors"
        Me.OCErrors.Size = New System.Drawing.Size(36, 36)
        Me.OCErrors.Text = "Errors"
        '
        'OCTime
        '
        Me.OCTime.Enabled = false
        Me.OCTime.Name = "OCTime"
        Me.OCTime.Size = New System.Drawing.Size(70, 23)
        Me.OCTime.ToolTipText = "Simulation Time"
        '
        'CoverButton
        '
        Me.CoverButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CoverButton.Location = New System.Drawing.Point(0, 32)
        Me.CoverButton.Name = "CoverButton"
        Me.CoverButton.Size = New System.Drawing.Size(293, 10)
        Me.CoverButton.TabIndex = 2
        Me.CoverButton.Text = "Button1"
        Me.CoverButton.UseVisualStyleBackColor = true
        '
        'SySimControlBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlText
        Me.Controls.Add(Me.CoverButton)
        Me.Controls.Add(Me.TheToolStrip)
        Me.Name = "SySimControlBar"
        Me.Size = New System.Drawing.Size(295, 42)
        Me.TheToolStrip.ResumeLayout(false)
        Me.TheToolStrip.PerformLayout
        Me.TheContextMenuStrip.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Public WithEvents OCExit As System.Windows.Forms.ToolStripButton
    Public WithEvents OCRun As System.Windows.Forms.ToolStripButton
    Public WithEvents OCPause As System.Windows.Forms.ToolStripButton
    Public WithEvents OCTime As System.Windows.Forms.ToolStripTextBox
    Public WithEvents OCStep As System.Windows.Forms.ToolStripButton
    Public WithEvents OCLog As System.Windows.Forms.ToolStripButton
    Public WithEvents TheImageList As System.Windows.Forms.ImageList
    Public WithEvents TheToolStrip As System.Windows.Forms.ToolStrip
    Public WithEvents OCErrors As System.Windows.Forms.ToolStripButton
    Friend WithEvents CoverButton As System.Windows.Forms.Button
    Friend WithEvents TheContextMenuStrip As ContextMenuStrip
    Friend WithEvents SimulationStepStripMenuItem As ToolStripMenuItem
    Friend WithEvents TSimulationStep As ToolStripTextBox
    Friend WithEvents RealtimeSlowFactorStripMenuItem As ToolStripMenuItem
    Friend WithEvents TSlowDown As ToolStripTextBox
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DoneToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace

' Sets up the form's designer controls and a tooltip, creates a sim master that is given this
' form, runs its build, bind and check steps in order, then applies styles.
Namespace Simulator_IO
Partial Public Class SubS_IO_SRForm
    Inherits PredefinedControls.OFormBase

    Public Sub New()
        Me.InitializeComponent()


        Me.TheToolTip = New System.Windows.Forms.ToolTip()
        Me.SimMaster = New SubS_IO_SRPackage.SubS_IO_SRSimMaster(Me)
        Me.SimMaster.Build()

        Me.SimMaster.CompleteBuild()
        Me.SimMaster.Bind()
        Me.SimMaster.Check()
        MyBase.ApplyStyles("SubS_IO_SR")




    End Sub
    ''' <summary>
    ''' Returns the tooltip created in the constructor.
    ''' </summary>
    Public Function GetTheToolTip() As ToolTip
        Return Me.TheToolTip
    End Function

End Class
End Namespace

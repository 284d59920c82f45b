' Builds the form and its simulation master: after the designer controls exist, the tooltip is
' created and the master runs its setup stages, then styles are applied.
Option Strict On
Option Explicit On
Imports SySimFWK
Namespace NEW_Simulator_LS

Partial Public Class SubS_LS_SRForm
    Inherits PredefinedControls.OFormBase

    ' ##################################################################################
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TheToolTip = New ToolTip

        ' The master receives this form, then runs Build, CompleteBuild, Bind and Check in this
        ' fixed order.
        SimMaster = New SubS_LS_SRPackage.SubS_LS_SRSimMaster(Me)
        SimMaster.Build()
        SimMaster.CompleteBuild()
        SimMaster.Bind()
        SimMaster.Check()

        ApplyStyles("SubS_LS_SR")
    End Sub

    Public Function GetTheToolTip() As ToolTip
        Return TheToolTip
    End Function

End Class
End Namespace

' Constructs the TDS simulator form, hands the form to a new sim master and runs the master's
' setup phases before styles are applied.
Imports System.Windows
Imports SySimFWK

Namespace Simulator_TDS
Partial Public Class SubS_TDSForm
    Inherits PredefinedControls.OFormBase

    Public Sub New()
        Me.InitializeComponent()

        Me.TheToolTip = New ToolTip
        Me.SimMaster = New SubS_TDSPackage.SubS_TDSSimMaster(Me)
        Me.SimMaster.Build()
        Me.SimMaster.CompleteBuild()
        ' Binding comes after both build steps because device cores find their peers by name
        ' through the master while binding.
        Me.SimMaster.Bind()
        Me.SimMaster.Check()

        Me.ApplyStyles("SubS_TDS")
    End Sub

    Public Function GetTheToolTip() As ToolTip
        Return Me.TheToolTip
    End Function
End Class
End Namespace

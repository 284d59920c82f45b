Imports SySimFWK

Namespace Simulator_TDS
Partial Public Class SubS_TDSForm
    Inherits PredefinedControls.OFormBase
    'Add your own handlers as needed

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TheToolTip = New ToolTip
        ' Created after InitializeComponent, so the controls placed on this form already exist
        ' when the sim master is given the form.
        SimMaster = New SubS_TDSPackage.SubS_TDSSimMaster(Me)

        ' If the SySim environment is exploiting the SubS_TDSSimMaster class and the SubS_TDSControlMapper class,
        ' uncomment the following 4 lines, otherwise comment them out.
        SimMaster.Build()
        ' Build, CompleteBuild, Bind and Check run in this order. The slider cores' Bind looks up
        ' the SubS_TDS.F3 cores by name, so binding has to come after building.
        SimMaster.CompleteBuild()
        ' A slider core's Bind drops its old links first. If no core is named SubS_TDS.F3, its
        ' output stays unlinked.
        SimMaster.Bind()
        SimMaster.Check()

        ApplyStyles("SubS_TDS")
    End Sub

    ''' <summary>
    ''' Returns the one ToolTip made in the constructor, the same instance on every call.
    ''' </summary>
    Public Function GetTheToolTip() As ToolTip
        Return TheToolTip
    End Function

End Class
End Namespace

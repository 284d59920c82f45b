' Window that creates its simulation master with a reference to itself, runs the master's setup
' steps in order, applies named styles, and shares one tooltip.
Imports Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage

Namespace Generic_Field_Element_System_Simulator_NEW
Public Class GenericFieldElementSubsystemNewForm

    Private TheToolTip As ToolTip
    Private SimMaster As GenericFieldElementSubsystemNewSimMaster

    Public Sub New()
        InitializeComponent()
        ' Set before the master is created, so GetTheToolTip returns this instance rather than
        ' Nothing during setup.
        TheToolTip = New ToolTip()
        SimMaster = New GenericFieldElementSubsystemNewSimMaster(Me)

        SimMaster.Build()
        SimMaster.CompleteBuild()
        SimMaster.Bind()
        SimMaster.Check()
        ApplyStyles("GenericFieldElementSubsystemNew")
    End Sub

    Public Function GetTheToolTip() As ToolTip
        Return TheToolTip
    End Function

End Class
End Namespace

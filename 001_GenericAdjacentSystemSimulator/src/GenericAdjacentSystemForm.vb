' Sets up a simulator window: the constructor builds the form's controls and a tooltip, then runs
' a sim master tied to this form through its build, bind and check steps before styling.
Imports SySimFramework
Imports SySimFramework.SimControl
Imports SMSupport
Imports Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage

Public Class GenericAdjacentSystemForm
    Inherits PredefinedControls.OFormBase
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        TheToolTip = New ToolTip()
        ' The sim master gets this form, and its four setup calls run in this fixed order.
        SimMaster = New GenericAdjacentSystemPackage.GenericAdjacentSystemSimMaster(Me)
        SimMaster.Build()
        SimMaster.CompleteBuild()
        SimMaster.Bind()
        SimMaster.Check()
        ApplyStyles("GenericAdjacentSystem")
    End Sub
    ''' <summary>
    ''' Gives out the one tooltip made in the constructor.
    ''' </summary>
    Public Function GetTheToolTip() As ToolTip
        Return TheToolTip
    End Function

    Dim TheToolTip As ToolTip
    Dim SimMaster As GenericAdjacentSystemSimMaster
End Class

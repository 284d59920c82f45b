Option Explicit On
Option Strict On
' File: SubS_LS_SRControlBars
' Purpose: Implement the class SySimControlBar_SubS_LS_SR

Imports PredefinedControls
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
''' <summary>
''' Adds no members; all behavior comes from SySimControlBar.
''' </summary>
Public Class SySimControlBar_SubS_LS_SR
    Inherits SySimControlBar

End Class
End Namespace

' Declares fields for a form class derived from OFormBase: labels, group boxes and indicator
' controls whose types come from SubS_TDSPackage, plus a tooltip and a SubS_TDSSimMaster
' reference. Most controls are WithEvents fields, so Handles clauses in the class can bind to
' their events.
Imports Simulator_TDS.SubS_TDSPackage

Namespace Simulator_TDS
Partial Public Class SubS_TDSForm
    Inherits PredefinedControls.OFormBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label103 As Label
    Friend WithEvents Label104 As Label
    Friend WithEvents Label105 As Label
    Friend WithEvents GroupBox42 As GroupBox
    ''' <summary>
    ''' As a WithEvents field, assigning a new control here moves any Handles-bound handlers from
    ''' the old control to the new one.
    ''' </summary>
    Friend WithEvents Gen_T61 As SubS_TDSPackage.Gen_T6
    Friend WithEvents Label106 As Label
    Friend WithEvents Label107 As Label
    Friend WithEvents Gen_Triggered_Reset1 As SubS_TDSPackage.Gen_Triggered_Reset
    Friend WithEvents Gen_Reboot_Required1 As SubS_TDSPackage.Gen_Reboot_Required
    Friend WithEvents Gen_T5N1 As SubS_TDSPackage.Gen_T5N
    Friend WithEvents Gen_D211 As SubS_TDSPackage.Gen_D21
    Friend WithEvents Gen_D50N1 As SubS_TDSPackage.Gen_D50N
    ''' <summary>
    ''' The Gen_T12 indicator of the EIL side, beside Gen_T12N1 of the TDS side.
    ''' </summary>
    Friend WithEvents Gen_T12N2 As SubS_TDSPackage.Gen_T12
    Friend WithEvents Label17 As Label
    Friend WithEvents Gen_D60N1 As SubS_TDSPackage.Gen_D60N
    Friend WithEvents GroupBox43 As GroupBox
    Friend WithEvents Label13 As Label
    Friend WithEvents D50n1 As SubS_TDSPackage.D50n
    Friend WithEvents Gen_T221 As SubS_TDSPackage.Gen_T22
    Friend WithEvents Gen_T211 As SubS_TDSPackage.Gen_T21
    Friend WithEvents Gen_T201 As SubS_TDSPackage.Gen_T20
    Friend WithEvents Gen_D41 As SubS_TDSPackage.Gen_D4
    Friend WithEvents Gen_D31 As SubS_TDSPackage.Gen_D3
    Friend WithEvents Gen_T51 As SubS_TDSPackage.Gen_T5

    ''' <summary>
    ''' Not WithEvents, so no Handles clause can bind to events of this tooltip.
    ''' </summary>
    Private TheToolTip As ToolTip
#Region "SySal BPA implementation: SubSystem's Form Implements IBasePartProcessingAccess + Startup function"

    ''' <summary>
    ''' Stays Nothing until assigned, so any member that uses it must run after it is set.
    ''' </summary>
    Private SimMaster As SubS_TDSSimMaster

#End Region

End Class
End Namespace

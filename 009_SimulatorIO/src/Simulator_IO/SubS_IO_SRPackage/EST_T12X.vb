Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports SMSupport
Imports System.ComponentModel

Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class EST_T12X

    '(Automatically implement the SySimTooltip Property)#Tag:SySimTooltipImp:vb#
    Public Sub New()
        MyBase.New()
        _SySimTooltip = "EST_T12X:PulseIndicator" ' Make sure you do not masspace this comment

    End Sub
    ''' <summary>
    ''' WithEvents is required by the Handles clauses below; they stay detached until GetSimCore
    ''' assigns this field.
    ''' </summary>
    Protected Shadows WithEvents SimCore As OSimDeviceCore
    Private Dim _SySimTooltip As String
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property
    '(Automatically implement the SySimTooltip Property)#/Tag:SySimTooltipImp:vb#


    Private LastScanTime As TimeSpan '--- Keep track of time


    '--- Advance the state machine to the given simulation time
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' A fresh Duration is passed on every step, so nothing carries over between calls.
        Dim StepDuration As New SMSupport.Duration()
        SMQueueStep(CType(Tm, SMSupport.Time), StepDuration)
    End Sub

    ''' <summary>
    ''' Runs on every simulation start, so the state machine is reinitialised for each run.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Paired with OnSimulationStart; a later start initialises again after this terminate.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub


End Class
End Namespace

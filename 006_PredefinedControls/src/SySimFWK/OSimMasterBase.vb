Namespace SySimFWK
''' <summary>
''' Holds the run flags (Ready, Halted, Suspended, Errored) and mirrors them onto the control bar.
''' Every setter ends in ReflectStatus, so the buttons follow each flag change at once.
''' </summary>
Public Class OSimMasterBase
    Private Ready As Boolean = False
    Private Halted As Boolean = True
    Private Suspended As Boolean = True
    Private Errored As Boolean = False
    Protected TheControlBar As PredefinedControls.SySimControlBar   'GUI Component (from SySimControls)
    Protected ErrorList As OErrorList = New OErrorList()   'Errors raised by the Check method
    Protected SimGateErrorList As OErrorList = New OErrorList()   'Errors raised by the running simulation start gate (ready check phase)
    Protected Logger As LogSubSystem.OExcelLogger = New LogSubSystem.OExcelLogger()
    Protected RunTimeErrorList As OErrorList = New OErrorList()   'Runtime errors (e.g., from User Controls)
    '
    Protected Sub SetReadyStatus(ByVal S As Boolean)
        Ready = S
        ReflectStatus()
    End Sub
    Protected Sub SetHaltStatus(ByVal S As Boolean)
        Halted = S
        ' Halting drops runtime entries. The next run then starts with an empty runtime list, and
        ' the errors button falls back to check and start-gate results.
        If Halted Then RunTimeErrorList.Clear()
        ReflectStatus()
    End Sub
    Protected Sub SetSuspendStatus(ByVal S As Boolean)
        Suspended = S
        ReflectStatus()
    End Sub
    Protected Sub SetErroredStatus(ByVal S As Boolean)
        Errored = S
        ReflectStatus()
    End Sub
    ''' <summary>
    ''' Errored is derived: true when either the check list or the start-gate list holds any entry,
    ''' warnings included. The setter is only called when the value actually changes.
    ''' </summary>
    Protected Sub SetErroredStatus()
        Dim StatusLoc As Boolean = False
        If Not ErrorList.IsEmpty Or Not SimGateErrorList.IsEmpty Then StatusLoc = True
        If StatusLoc <> Errored Then SetErroredStatus(StatusLoc)
    End Sub
    'Sets the status of the control bar buttons
    Protected Sub ReflectStatus()
        'Set initial state dependent button behavior
        If Not Ready Then
            TheControlBar.SetButtonStatus(TheControlBar.OCExit, False, False, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCRun, False, False, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCPause, False, False, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCStep, False, False, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCLog, False, False, 0)
        ElseIf Halted Then
            TheControlBar.SetButtonStatus(TheControlBar.OCExit, False, False, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCRun, True, False, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCPause, True, False, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCStep, False, False, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCLog, True, False, 0)
            ' Halt implies Suspended. The field is written directly, not through SetSuspendStatus,
            ' so ReflectStatus does not call itself.
            Suspended = True  'Transfer to Suspended state
        ElseIf Suspended Then
            TheControlBar.SetButtonStatus(TheControlBar.OCExit, True, False, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCRun, True, False, 1)
            TheControlBar.SetButtonStatus(TheControlBar.OCPause, False, True, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCStep, True, False, 0)
        Else
            TheControlBar.SetButtonStatus(TheControlBar.OCExit, True, False, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCRun, False, True, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCPause, True, False, 0)
            TheControlBar.SetButtonStatus(TheControlBar.OCStep, False, False, 0)
        End If
        ' Outside a run, the errors button reflects check and start-gate results: level 2 when any
        ' error exists, level 1 for warnings only. During a run it reflects runtime entries only.
        If Not IsRunningOrSuspended() Then
            If Errored Then
                If ErrorList.HasErrors() OrElse SimGateErrorList.HasErrors() Then
                    TheControlBar.SetButtonStatus(TheControlBar.OCErrors, True, True, 2)
                Else   'only Warnings
                    TheControlBar.SetButtonStatus(TheControlBar.OCErrors, True, True, 1)
                End If
                'Finally, let's set the tooltip text
                TheControlBar.OCErrors.ToolTipText = GateAndCheckErrors()
            Else
                TheControlBar.SetButtonStatus(TheControlBar.OCErrors, False, False, 0)
            End If
        Else
            '1) Set errors status
            If RunTimeErrorList.IsEmpty Then
                TheControlBar.SetButtonStatus(TheControlBar.OCErrors, False, False, 0)
            Else
                TheControlBar.SetButtonStatus(TheControlBar.OCErrors, True, True, 2)
            End If
            'Finally, let's set the tooltip text
            Dim St As String = RunTimeErrorList.Format(5)
            ' ReflectStatus runs on every runtime log entry. The tooltip is only reassigned when
            ' its text differs.
            If St <> TheControlBar.OCErrors.ToolTipText Then TheControlBar.OCErrors.ToolTipText = St
        End If
        If Logger.IsLogging Then
            TheControlBar.SetButtonStatus(TheControlBar.OCLog, True, True, 0)
        Else
            TheControlBar.SetButtonStatus(TheControlBar.OCLog, True, False, 0)
        End If
    End Sub
    ''' <summary>
    ''' Gate errors above check errors, as the Errors dialog and the Errors button's tooltip list
    ''' them outside a run.
    ''' </summary>
    Protected Function GateAndCheckErrors() As String
        Dim Text As String = SimGateErrorList.Format(-1)
        If Text <> String.Empty Then Text &= ControlChars.NewLine
        Return Text & ErrorList.Format(-1)
    End Function

    ''' <summary>
    ''' Suspended is not tested here, so a paused run still counts as running.
    ''' </summary>
    Protected Function IsRunningOrSuspended() As Boolean
        Return Ready AndAlso Not Halted
    End Function
    '
    Public Sub DoRunTimeLog(ByVal Msg As String, ByVal Level As OError.ELevel)
        RunTimeErrorList.AddErrors(New OError(Msg, Level))
        ReflectStatus()
    End Sub
    Public Function GetReady() As Boolean
        Return Ready
    End Function
    Public Function GetHalted() As Boolean
        Return Halted
    End Function
    Public Function GetSuspended() As Boolean
        Return Suspended
    End Function
    Public Function GetErrored() As Boolean
        Return Errored
    End Function
End Class
End Namespace

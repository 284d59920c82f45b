' Connects F_Observe_TDP to its runtime and processes events. Attribute callbacks read and write
' the seven state variables and the busy semaphore by name. There are five timer-expiry handlers,
' and RtsRunToCompletion makes at most one transition per call. A timer expiry comes from SMStep
' through a static _CallBack, takes RtsBusy, and descends the hierarchy level by level. If the
' timed leaf is still active, the machine moves to NOT_PASSED, NOT_PASSED_1 or an
' OPERATIONALLY_DISTURBED state. RtsRunToCompletion tries transitions innermost first, each
' guarded by its state and by SenseTrigger on a change flag set in RunChangeEvents.
Imports SMSupport
Imports SMSupport.RtsBase
Imports SimSupport
Imports SimSupport.SimPrimitives

Namespace Simulation_Package
<System.ComponentModel.ToolboxItem(False)> _
Partial Public Class F_Observe_TDP
Inherits SMQueued

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Observe_TDP)
    End Sub

    ''' <summary>
    ''' Writes one attribute's text form into Value. Each If is independent (no ElseIf), so Ret ends
    ''' as the code of the last matching conversion. Ret stays 0 for the $ names and for unknown
    ''' names. Value is left as passed in for names that match nothing.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Observe_TDP)
        Dim Ret As Integer = 0

        If Name = "RtsCurrent_F_Observe_TDP" Then
            ' The enum type name is passed to the converter alongside the value.
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_TDP, "RtsF_Observe_TDP_States")
        End If

        If Name = "RtsCurrent_NOT_FAILED" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_NOT_FAILED, "RtsF_Observe_TDPNOT_FAILED_States")
        End If

        If Name = "RtsCurrent_OPERATIONAL" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATIONAL, "RtsF_Observe_TDPOPERATIONAL_States")
        End If

        If Name = "RtsCurrent_TDP_WITH_DIRECTION" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_TDP_WITH_DIRECTION, "RtsF_Observe_TDPTDP_WITH_DIRECTION_States")
        End If

        If Name = "RtsCurrent_MONITORING_TDP_WITH_DIRECTION" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITORING_TDP_WITH_DIRECTION, "RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States")
        End If

        If Name = "RtsCurrent_TDP_WITHOUT_DIRECTION" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_TDP_WITHOUT_DIRECTION, "RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States")
        End If

        If Name = "RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION, "RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States")
        End If

        If Name = "RtsBusy" Then
            Ret = TypeConverterBase.ConvertToString(Value, CObj(pInstance.RtsBusy), "SMSupport.RtsSemaphore")
        End If

        If Name = "RtsCurrent_F_Observe_TDP" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_TDP, "RtsF_Observe_TDP_States")
        End If

        If Name = "RtsCurrent_NOT_FAILED" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_NOT_FAILED, "RtsF_Observe_TDPNOT_FAILED_States")
        End If

        If Name = "RtsCurrent_OPERATIONAL" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATIONAL, "RtsF_Observe_TDPOPERATIONAL_States")
        End If

        If Name = "RtsCurrent_TDP_WITH_DIRECTION" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_TDP_WITH_DIRECTION, "RtsF_Observe_TDPTDP_WITH_DIRECTION_States")
        End If

        If Name = "RtsCurrent_MONITORING_TDP_WITH_DIRECTION" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITORING_TDP_WITH_DIRECTION, "RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States")
        End If

        If Name = "RtsCurrent_TDP_WITHOUT_DIRECTION" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_TDP_WITHOUT_DIRECTION, "RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States")
        End If

        If Name = "RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION" Then
            Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION, "RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States")
        End If

        If Name = "RtsBusy" Then
            Ret = TypeConverterBase.ConvertToString(Value, CObj(pInstance.RtsBusy), "SMSupport.RtsSemaphore")
        End If

        ' These are the same class id and model id given to RtsNotifySynchronous and SimSetModelId
        ' in SMGInitialize.
        If Name = "$ClassID" Then
            Value = "7da79c47-6c63-439d-b334-ff2deca97f99"
        End If

        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If

        ' The result is a count followed by names, each prefixed with '|'. It begins
        ' "16|RtsCurrent_F_Observe_TDP|RtsCurrent_NOT_FAILED|...". The count matches the sixteen
        ' entries appended below, which are the same eight names in the same order twice.
        If Name = "$AttributeNames" Then
            Value = "16"


            Value &= "|RtsCurrent_F_Observe_TDP"
            Value &= "|RtsCurrent_NOT_FAILED"
            Value &= "|RtsCurrent_OPERATIONAL"
            Value &= "|RtsCurrent_TDP_WITH_DIRECTION"
            Value &= "|RtsCurrent_MONITORING_TDP_WITH_DIRECTION"
            Value &= "|RtsCurrent_TDP_WITHOUT_DIRECTION"
            Value &= "|RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION"
            Value &= "|RtsBusy"

            Value &= "|RtsCurrent_F_Observe_TDP"
            Value &= "|RtsCurrent_NOT_FAILED"
            Value &= "|RtsCurrent_OPERATIONAL"
            Value &= "|RtsCurrent_TDP_WITH_DIRECTION"
            Value &= "|RtsCurrent_MONITORING_TDP_WITH_DIRECTION"
            Value &= "|RtsCurrent_TDP_WITHOUT_DIRECTION"
            Value &= "|RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION"
            Value &= "|RtsBusy"
        End If

        ' RetValue is written once, at the end, from the last conversion result.
        RetValue = Ret
    End Sub

    ''' <summary>
    ''' Writes a state variable straight from its text form. Only the variable changes: no exit or
    ''' entry action runs, no port is written and no timer starts or stops. For example, setting
    ''' RtsCurrent_MONITORING_TDP_WITH_DIRECTION to PASSED_IN_REFERENCE_DIRECTION leaves the ports
    ''' showing the old report and starts no hold timer. Unknown names leave RetValue at 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_TDP)
        Dim Ret As Integer = 0

        If Name = "RtsCurrent_F_Observe_TDP" Then
            ' The GetType argument gives the converter the enum to parse into. The quoted name
            ' must match the text form RtsGetAttributeValue produces.
            Ret = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Observe_TDP, Value, "RtsF_Observe_TDP_States", GetType(RtsF_Observe_TDP_States))
        End If

        If Name = "RtsCurrent_NOT_FAILED" Then
            Ret = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_NOT_FAILED, Value, "RtsF_Observe_TDPNOT_FAILED_States", GetType(RtsF_Observe_TDPNOT_FAILED_States))
        End If

        If Name = "RtsCurrent_OPERATIONAL" Then
            Ret = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OPERATIONAL, Value, "RtsF_Observe_TDPOPERATIONAL_States", GetType(RtsF_Observe_TDPOPERATIONAL_States))
        End If

        If Name = "RtsCurrent_TDP_WITH_DIRECTION" Then
            Ret = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_TDP_WITH_DIRECTION, Value, "RtsF_Observe_TDPTDP_WITH_DIRECTION_States", GetType(RtsF_Observe_TDPTDP_WITH_DIRECTION_States))
        End If

        If Name = "RtsCurrent_MONITORING_TDP_WITH_DIRECTION" Then
            Ret = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_MONITORING_TDP_WITH_DIRECTION, Value, "RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States", GetType(RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States))
        End If

        If Name = "RtsCurrent_TDP_WITHOUT_DIRECTION" Then
            Ret = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_TDP_WITHOUT_DIRECTION, Value, "RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States", GetType(RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States))
        End If

        If Name = "RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION" Then
            Ret = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION, Value, "RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States", GetType(RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States))
        End If

        If Name = "RtsBusy" Then
            ' The semaphore is written by the same converter call as the enums.
            Ret = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If

        RetValue = Ret
    End Sub

    ''' <summary>
    ''' Runs when the hold timer of PASSED_AGAINST_REFERENCE_DIRECTION elapses, reached from SMStep
    ''' through the static callback. The timer is stopped, RtsBusy is held across the transition,
    ''' and the event is passed down the hierarchy.
    ''' </summary>
    Private Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1()

        RtsStopTimer(RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1)

        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_F_Observe_TDP(RetValue)
        ' Whatever the dispatch returned, the loop runs at least once. With change events off,
        ' only the initial entry branch can fire, so once the machine has started, the first call
        ' returns False and the loop ends.
        RetValue = True
        While (RetValue)
            RtsRunToCompletion(RetValue, False)
        End While
        ' The lock is released only after the loop ends, so the timer transition and any follow-up
        ' run under RtsBusy.
        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' This follows the same sequence as the against-direction handler. It returns
    ''' PASSED_IN_REFERENCE_DIRECTION to NOT_PASSED if that state is still active.
    ''' </summary>
    Private Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1()

        RtsStopTimer(RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1)

        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_F_Observe_TDP(RetValue)
        RetValue = True
        While (RetValue)
            RtsRunToCompletion(RetValue, False)
        End While
        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' This follows the same sequence, for the wait in the directed branch. Its leaf transition
    ''' goes to OPERATIONALLY_DISTURBED rather than NOT_PASSED.
    ''' </summary>
    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1()

        RtsStopTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1)

        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_F_Observe_TDP(RetValue)
        RetValue = True
        While (RetValue)
            RtsRunToCompletion(RetValue, False)
        End While
        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' This follows the same sequence for the hold timer of PASSED in the branch without direction,
    ''' which returns to NOT_PASSED_1.
    ''' </summary>
    Private Sub RtsPASSED_Timer1()

        RtsStopTimer(RtsAttPASSED_Timer1)

        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsPASSED_Timer1_In_F_Observe_TDP(RetValue)
        RetValue = True
        While (RetValue)
            RtsRunToCompletion(RetValue, False)
        End While
        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' This follows the same sequence for the wait in the branch without direction, which leads to
    ''' OPERATIONALLY_DISTURBED_1.
    ''' </summary>
    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1()

        RtsStopTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1)

        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_F_Observe_TDP(RetValue)
        RetValue = True
        While (RetValue)
            RtsRunToCompletion(RetValue, False)
        End While
        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Shared entry point that SMStep calls with Me. It only forwards to the instance handler.
    ''' </summary>
    Private Shared Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_CallBack(ByRef pInstance As F_Observe_TDP)
        pInstance.RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1()
    End Sub

    Private Shared Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_CallBack(ByRef pInstance As F_Observe_TDP)
        pInstance.RtsPASSED_IN_REFERENCE_DIRECTION_Timer1()
    End Sub

    Private Shared Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_CallBack(ByRef pInstance As F_Observe_TDP)
        pInstance.RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1()
    End Sub

    Private Shared Sub RtsPASSED_Timer1_CallBack(ByRef pInstance As F_Observe_TDP)
        pInstance.RtsPASSED_Timer1()
    End Sub

    Private Shared Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_CallBack(ByRef pInstance As F_Observe_TDP)
        pInstance.RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1()
    End Sub

    ' Timer event PASSED_AGAINST_REFERENCE_DIRECTION_Timer1
    Private Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_F_Observe_TDP(ByRef RetValue As Boolean)
        ' Each _In_ level passes the event down only while its own level holds the expected child.
        ' The event therefore reaches the leaf test only with NOT_FAILED, OPERATIONAL,
        ' TDP_WITH_DIRECTION and MONITORING_TDP_WITH_DIRECTION all active. At the first mismatch
        ' RetValue ends False and no state changes.
        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_NOT_FAILED(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        ' False tells the handler that no transition was taken for this expiry.
        RetValue = False
    End Sub

    Private Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_NOT_FAILED(ByRef RetValue As Boolean)
        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_OPERATIONAL(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_OPERATIONAL(ByRef RetValue As Boolean)
        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION Then
            RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_TDP_WITH_DIRECTION(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_TDP_WITH_DIRECTION(ByRef RetValue As Boolean)
        If RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION Then
            RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_MONITORING_TDP_WITH_DIRECTION(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_MONITORING_TDP_WITH_DIRECTION(ByRef RetValue As Boolean)
        ' Leaving the passing state stops its timer. Entering NOT_PASSED writes "not passed" with
        ' "without indicated direction", which ends the "passed" report after the D55 delay.
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION Then
            RtsExit_PASSED_AGAINST_REFERENCE_DIRECTION()
            RtsNotify(Me, NotifyEnum.NotifySO, "905b8d20-a284-4e84-adc6-358545182011", 0, NullString)
            RtsEnter_NOT_PASSED()
            RetValue = True
            Exit Sub
        End If
        RetValue = False
    End Sub

    ' Timer event PASSED_IN_REFERENCE_DIRECTION_Timer1
    Private Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_F_Observe_TDP(ByRef RetValue As Boolean)
        ' This is the same level-by-level descent as for the against-direction timer, ending at
        ' PASSED_IN_REFERENCE_DIRECTION.
        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_NOT_FAILED(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_NOT_FAILED(ByRef RetValue As Boolean)
        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_OPERATIONAL(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_OPERATIONAL(ByRef RetValue As Boolean)
        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION Then
            RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_TDP_WITH_DIRECTION(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_TDP_WITH_DIRECTION(ByRef RetValue As Boolean)
        If RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION Then
            RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_MONITORING_TDP_WITH_DIRECTION(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_MONITORING_TDP_WITH_DIRECTION(ByRef RetValue As Boolean)
        ' The same leaf transition as for the against-direction timer. Both hold timers lead back
        ' to NOT_PASSED.
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION Then
            RtsExit_PASSED_IN_REFERENCE_DIRECTION()
            RtsNotify(Me, NotifyEnum.NotifySO, "a49889dd-24cf-4ec2-8a22-08ed3b098018", 0, NullString)
            RtsEnter_NOT_PASSED()
            RetValue = True
            Exit Sub
        End If
        RetValue = False
    End Sub

    ' Timer event WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1
    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_F_Observe_TDP(ByRef RetValue As Boolean)
        ' Same descent as above, ending at WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN.
        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_NOT_FAILED(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_NOT_FAILED(ByRef RetValue As Boolean)
        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_OPERATIONAL(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_OPERATIONAL(ByRef RetValue As Boolean)
        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_TDP_WITH_DIRECTION(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_TDP_WITH_DIRECTION(ByRef RetValue As Boolean)
        If RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_MONITORING_TDP_WITH_DIRECTION(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_MONITORING_TDP_WITH_DIRECTION(ByRef RetValue As Boolean)
        ' The wait elapsed with no T59 or T60 edge since the undefined pattern, so the machine now
        ' reports "TDP disturbed" from OPERATIONALLY_DISTURBED. A later passing edge leaves that
        ' state.
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN Then
            RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()
            RtsNotify(Me, NotifyEnum.NotifySO, "6b82084e-6fd8-4db9-8294-2d6bc4922ea8", 0, NullString)
            RtsEnter_OPERATIONALLY_DISTURBED()
            RetValue = True
            Exit Sub
        End If
        RetValue = False
    End Sub

    ' Timer event PASSED_Timer1
    Private Sub RtsPASSED_Timer1_In_F_Observe_TDP(ByRef RetValue As Boolean)
        ' The PASSED hold timer belongs to the branch without direction. The descent below
        ' therefore differs from the three above at the OPERATIONAL level.
        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            RtsPASSED_Timer1_In_NOT_FAILED(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsPASSED_Timer1_In_NOT_FAILED(ByRef RetValue As Boolean)
        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            RtsPASSED_Timer1_In_OPERATIONAL(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    ''' <summary>
    ''' OPERATIONAL must hold TDP_WITHOUT_DIRECTION here, where the directed timers require
    ''' TDP_WITH_DIRECTION.
    ''' </summary>
    Private Sub RtsPASSED_Timer1_In_OPERATIONAL(ByRef RetValue As Boolean)
        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITHOUT_DIRECTION Then
            RtsPASSED_Timer1_In_TDP_WITHOUT_DIRECTION(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsPASSED_Timer1_In_TDP_WITHOUT_DIRECTION(ByRef RetValue As Boolean)
        If RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION Then
            RtsPASSED_Timer1_In_MONITORING_TDP_WITHOUT_DIRECTION(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsPASSED_Timer1_In_MONITORING_TDP_WITHOUT_DIRECTION(ByRef RetValue As Boolean)
        ' Returns PASSED to NOT_PASSED_1 once the D55 delay has run out since the last T61 or T62
        ' edge.
        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_PASSED Then
            RtsExit_PASSED()
            RtsNotify(Me, NotifyEnum.NotifySO, "14d8d2e5-af6f-4306-a8d8-46ba3eefecaf", 0, NullString)
            RtsEnter_NOT_PASSED_1()
            RetValue = True
            Exit Sub
        End If
        RetValue = False
    End Sub

    ' Timer event WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1
    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_F_Observe_TDP(ByRef RetValue As Boolean)
        ' Same descent through the branch without direction, ending at the second waiting state.
        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_NOT_FAILED(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_NOT_FAILED(ByRef RetValue As Boolean)
        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_OPERATIONAL(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_OPERATIONAL(ByRef RetValue As Boolean)
        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITHOUT_DIRECTION Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_TDP_WITHOUT_DIRECTION(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_TDP_WITHOUT_DIRECTION(ByRef RetValue As Boolean)
        If RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_MONITORING_TDP_WITHOUT_DIRECTION(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_MONITORING_TDP_WITHOUT_DIRECTION(ByRef RetValue As Boolean)
        ' The undefined-pattern wait without direction ends without a T61 edge, giving "TDP
        ' disturbed" from OPERATIONALLY_DISTURBED_1.
        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1 Then
            RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()
            RtsNotify(Me, NotifyEnum.NotifySO, "7fd33110-08bf-4b98-9750-4f3c3a8c3dbc", 0, NullString)
            RtsEnter_OPERATIONALLY_DISTURBED_1()
            RetValue = True
            Exit Sub
        End If
        RetValue = False
    End Sub


    ''' <summary>
    ''' Makes at most one transition and reports in RetValue whether it did; callers repeat the call
    ''' to reach a stable state. Transitions are tried innermost first: both MONITORING levels, then
    ''' the two direction levels, then NOT_FAILED's children, then the top. The first that fires
    ''' returns at once. A guarded transition needs its state active, ChangeEventsActive True, its
    ''' ChgFlg set, and its state id absent from OperatedStates.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim ThisState As String

        ThisState = Nothing

        ' ChgFlg6 is a T59 edge while NOT_PASSED. The three NOT_PASSED branches are tried in the
        ' order in-direction, against-direction, undefined pattern. If T59 and T60 rise in the
        ' same pass, the in-direction branch wins. The T60 edge is then refused, because
        ' PASSED_IN_REFERENCE_DIRECTION was entered in this pass.
        If (RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED) Then
            ThisState = "10cacade-cf07-4824-a4aa-c89b8ece16f2"
            If (SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState)) Then

                RtsExit_NOT_PASSED()
                RtsNotify(Me, NotifyEnum.NotifySO, "468bd74e-a327-4dcb-a3e6-79e79934c601", 0, NullString)
                RtsEnter_PASSED_IN_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg7 is a T60 edge while NOT_PASSED, leading to the against-direction report and its
        ' hold timer.
        If (RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED) Then
            ThisState = "10cacade-cf07-4824-a4aa-c89b8ece16f2"
            If (SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState)) Then

                RtsExit_NOT_PASSED()
                RtsNotify(Me, NotifyEnum.NotifySO, "739bc377-6493-45e9-9f53-7a44871b48cf", 0, NullString)
                RtsEnter_PASSED_AGAINST_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg8 is a T62 edge while NOT_PASSED. It starts the undefined-pattern wait instead of
        ' reporting at once.
        If (RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED) Then
            ThisState = "10cacade-cf07-4824-a4aa-c89b8ece16f2"
            If (SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState)) Then

                RtsExit_NOT_PASSED()
                RtsNotify(Me, NotifyEnum.NotifySO, "68c9160a-fdbf-499f-8e44-bae919597b84", 0, NullString)
                RtsEnter_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg9 is a T59 edge while passed against the direction. It switches straight to the
        ' in-direction report, stopping one hold timer and starting the other.
        If (RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION) Then
            ThisState = "eb843585-7e44-4f13-9c98-ffb8f8ce47ce"
            If (SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState)) Then

                RtsExit_PASSED_AGAINST_REFERENCE_DIRECTION()
                RtsNotify(Me, NotifyEnum.NotifySO, "4a0aa56b-ec55-4897-807b-b8a7e7e57e4b", 0, NullString)
                RtsEnter_PASSED_IN_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg10 is an edge of T60 or T62 combined while PASSED_AGAINST_REFERENCE_DIRECTION. The
        ' state is exited and re-entered, so the hold timer restarts with the current D55 delay
        ' and "passed" is held longer.
        If (RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION) Then
            ThisState = "eb843585-7e44-4f13-9c98-ffb8f8ce47ce"
            If (SenseTrigger(ChgFlg10, ChangeEventsActive, ThisState)) Then

                RtsExit_PASSED_AGAINST_REFERENCE_DIRECTION()
                RtsNotify(Me, NotifyEnum.NotifySO, "b071a736-ed62-4809-8e50-686ee88bb081", 0, NullString)
                RtsEnter_PASSED_AGAINST_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg11 is an edge of T59 or T62 combined while PASSED_IN_REFERENCE_DIRECTION. This
        ' self re-entry restarts the hold timer.
        If (RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION) Then
            ThisState = "235d2a41-e902-43cc-aa0a-66f4bede699d"
            If (SenseTrigger(ChgFlg11, ChangeEventsActive, ThisState)) Then

                RtsExit_PASSED_IN_REFERENCE_DIRECTION()
                RtsNotify(Me, NotifyEnum.NotifySO, "36dcea7c-ef40-445e-bde6-585eb7dc32c7", 0, NullString)
                RtsEnter_PASSED_IN_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg12 is a T60 edge while PASSED_IN_REFERENCE_DIRECTION. It switches to the
        ' against-direction report.
        If (RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION) Then
            ThisState = "235d2a41-e902-43cc-aa0a-66f4bede699d"
            If (SenseTrigger(ChgFlg12, ChangeEventsActive, ThisState)) Then

                RtsExit_PASSED_IN_REFERENCE_DIRECTION()
                RtsNotify(Me, NotifyEnum.NotifySO, "a2370c80-5610-4c59-9546-23daec1e2a9f", 0, NullString)
                RtsEnter_PASSED_AGAINST_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg13 is a T59 edge while OPERATIONALLY_DISTURBED. A passing edge ends the disturbed
        ' report directly, without passing through NOT_PASSED.
        If (RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_OPERATIONALLY_DISTURBED) Then
            ThisState = "2a4e6166-be63-4c01-a523-d6f818e48bb5"
            If (SenseTrigger(ChgFlg13, ChangeEventsActive, ThisState)) Then

                RtsExit_OPERATIONALLY_DISTURBED()
                RtsNotify(Me, NotifyEnum.NotifySO, "815df726-fcfa-450c-8e72-012a058398ef", 0, NullString)
                RtsEnter_PASSED_IN_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg14 is a T60 edge while OPERATIONALLY_DISTURBED.
        If (RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_OPERATIONALLY_DISTURBED) Then
            ThisState = "2a4e6166-be63-4c01-a523-d6f818e48bb5"
            If (SenseTrigger(ChgFlg14, ChangeEventsActive, ThisState)) Then

                RtsExit_OPERATIONALLY_DISTURBED()
                RtsNotify(Me, NotifyEnum.NotifySO, "6e12ae5c-37cb-4baf-8f67-ede42e0fdadb", 0, NullString)
                RtsEnter_PASSED_AGAINST_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg15 is a T59 edge during the undefined-pattern wait. The exit stops the wait timer,
        ' so OPERATIONALLY_DISTURBED is not reached.
        If (RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN) Then
            ThisState = "ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f"
            If (SenseTrigger(ChgFlg15, ChangeEventsActive, ThisState)) Then

                RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()
                RtsNotify(Me, NotifyEnum.NotifySO, "c9275e14-7a08-4936-8fef-2f550c7e6df2", 0, NullString)
                RtsEnter_PASSED_IN_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg16 is a T60 edge during the wait. Like ChgFlg15 it cancels the wait.
        If (RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN) Then
            ThisState = "ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f"
            If (SenseTrigger(ChgFlg16, ChangeEventsActive, ThisState)) Then

                RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()
                RtsNotify(Me, NotifyEnum.NotifySO, "19fbf0d5-4681-4099-aab9-2fb4eb707611", 0, NullString)
                RtsEnter_PASSED_AGAINST_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg19 is a T61 edge while NOT_PASSED_1. It takes priority over the undefined-pattern
        ' branch below when both T61 and T62 rise in one pass.
        If (RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NOT_PASSED_1) Then
            ThisState = "2073ad47-14ec-4115-a821-001eb8106c95"
            If (SenseTrigger(ChgFlg19, ChangeEventsActive, ThisState)) Then

                RtsExit_NOT_PASSED_1()
                RtsNotify(Me, NotifyEnum.NotifySO, "cde1db72-1f3c-4ce1-964f-19608db10075", 0, NullString)
                RtsEnter_PASSED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg20 is a T62 edge while NOT_PASSED_1. It starts the D58 wait of the branch without
        ' direction.
        If (RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NOT_PASSED_1) Then
            ThisState = "2073ad47-14ec-4115-a821-001eb8106c95"
            If (SenseTrigger(ChgFlg20, ChangeEventsActive, ThisState)) Then

                RtsExit_NOT_PASSED_1()
                RtsNotify(Me, NotifyEnum.NotifySO, "425e855c-d95b-4a56-b6f7-5c574986e6bb", 0, NullString)
                RtsEnter_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg21 is an edge of T61 or T62 combined while PASSED. Exit and re-entry restart the
        ' hold timer.
        If (RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_PASSED) Then
            ThisState = "0584dda3-8a6a-48c1-8671-aafe2a6442a5"
            If (SenseTrigger(ChgFlg21, ChangeEventsActive, ThisState)) Then

                RtsExit_PASSED()
                RtsNotify(Me, NotifyEnum.NotifySO, "e0d52952-473e-4527-9b5d-2c5928f4cb4f", 0, NullString)
                RtsEnter_PASSED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg22 is a T61 edge while OPERATIONALLY_DISTURBED_1.
        If (RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_OPERATIONALLY_DISTURBED_1) Then
            ThisState = "0fc9eded-b651-43af-aaef-f8bd7229f851"
            If (SenseTrigger(ChgFlg22, ChangeEventsActive, ThisState)) Then

                RtsExit_OPERATIONALLY_DISTURBED_1()
                RtsNotify(Me, NotifyEnum.NotifySO, "b30d78cf-061d-48ae-b18f-1c10f53c3eb0", 0, NullString)
                RtsEnter_PASSED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg23 is a T61 edge during the wait without direction. The exit cancels the wait
        ' timer.
        If (RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1) Then
            ThisState = "4deee377-f678-4cd9-b948-51b232572151"
            If (SenseTrigger(ChgFlg23, ChangeEventsActive, ThisState)) Then

                RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()
                RtsNotify(Me, NotifyEnum.NotifySO, "11279e11-829a-48c8-9be5-c354e188c7de", 0, NullString)
                RtsEnter_PASSED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg5 is a rising failure edge. It leaves MONITORING_TDP_WITH_DIRECTION from whatever
        ' leaf is active, stopping that leaf's timer. For example, in NOT_PASSED with T59 and the
        ' failure rising together, one call takes ChgFlg6 into PASSED_IN_REFERENCE_DIRECTION. A
        ' later call in the pass still takes this branch, since that leaf-to-leaf move did not
        ' record the MONITORING id.
        If (RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION) Then
            ThisState = "62a36bea-2467-42e3-8cfa-2a2bb1424dd2"
            If (SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState)) Then

                RtsExit_MONITORING_TDP_WITH_DIRECTION()
                RtsNotify(Me, NotifyEnum.NotifySO, "e62d8036-00ae-4bcb-b4fc-59ab2383aab3", 0, NullString)
                RtsEnter_TECHNICALLY_DISTURBED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg17 is an edge of the negated failure input, meaning the failure clears. Monitoring
        ' restarts through its default entry in NOT_PASSED.
        If (RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_TECHNICALLY_DISTURBED) Then
            ThisState = "c8770374-80ed-4464-a71f-2a7131ec5243"
            If (SenseTrigger(ChgFlg17, ChangeEventsActive, ThisState)) Then

                RtsExit_TECHNICALLY_DISTURBED()
                RtsNotify(Me, NotifyEnum.NotifySO, "39e9a4c2-8f79-4579-8dca-c39177a4cad0", 0, NullString)
                RtsDefault_MONITORING_TDP_WITH_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg18 is the failure edge for the branch without direction.
        If (RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION) Then
            ThisState = "e9163422-b8ec-4a03-aef0-2cba3a2727ec"
            If (SenseTrigger(ChgFlg18, ChangeEventsActive, ThisState)) Then

                RtsExit_MONITORING_TDP_WITHOUT_DIRECTION()
                RtsNotify(Me, NotifyEnum.NotifySO, "a7121d50-d796-4ace-9ace-d09ace8893c3", 0, NullString)
                RtsEnter_TECHNICALLY_DISTURBED_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg24 is the failure clearing in the branch without direction. It resumes in
        ' NOT_PASSED_1.
        If (RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_TECHNICALLY_DISTURBED_1) Then
            ThisState = "85f34ceb-5ca7-4206-8103-c2bc0909d71c"
            If (SenseTrigger(ChgFlg24, ChangeEventsActive, ThisState)) Then

                RtsExit_TECHNICALLY_DISTURBED_1()
                RtsNotify(Me, NotifyEnum.NotifySO, "d0874e6e-3929-416d-b359-a210489f3b30", 0, NullString)
                RtsDefault_MONITORING_TDP_WITHOUT_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg3 is an edge of d51out_EST_EfeS_State becoming "INITIALISING" while waiting.
        ' OPERATIONAL is entered by default, and that entry picks the direction branch from D56.
        If (RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_WAITING_FOR_FINISHED_BOOTING) Then
            ThisState = "fb9d53a7-5d24-4b1a-bd93-16d037277ccb"
            If (SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState)) Then

                RtsExit_WAITING_FOR_FINISHED_BOOTING()
                RtsNotify(Me, NotifyEnum.NotifySO, "55ca2e4a-f546-4ea9-b811-00af8a5f8085", 0, NullString)
                RtsDefault_OPERATIONAL()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg4 is an edge of BOOTING-or-NO_OPERATING_VOLTAGE while OPERATIONAL. It leaves all
        ' of NOT_FAILED and re-enters it by default, so the ports return to "undefined" and
        ' booting is awaited again. The NOT_FAILED id is recorded, which also blocks ChgFlg2 for
        ' the rest of the pass.
        If (RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL) Then
            ThisState = "f1d3afc2-8623-40c3-88fb-f51c43f520c9"
            If (SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState)) Then

                RtsExit_NOT_FAILED()
                RtsNotify(Me, NotifyEnum.NotifySO, "e1883805-519c-4449-ab4c-a620e882d6f8", 0, NullString)
                RtsDefault_NOT_FAILED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg1 is an edge of "BOOTING" while in FALLBACK_MODE. It returns to NOT_FAILED through
        ' its default entry.
        If (RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_FALLBACK_MODE) Then
            ThisState = "f18bcd10-d830-46f7-b5d1-0014eb1175ec"
            If (SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState)) Then

                RtsExit_FALLBACK_MODE()
                RtsNotify(Me, NotifyEnum.NotifySO, "60576385-2037-4ddf-8fe1-b594d67c15aa", 0, NullString)
                RtsDefault_NOT_FAILED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' This is the only branch without SenseTrigger. While the top level is NotIn it fires on
        ' any call, even with change events off. In SMQueueStep's start-up loop, the first call
        ' enters NOT_FAILED and WAITING_FOR_FINISHED_BOOTING and returns True. The second call
        ' finds nothing it may fire and returns False.
        If (RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NotIn_F_Observe_TDP) Then
            ThisState = "56bc7724-b690-4373-ba9d-bc4d9bc77522"
            RtsNotify(Me, NotifyEnum.NotifyPO, "56bc7724-b690-4373-ba9d-bc4d9bc77522", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyOO, "56bc7724-b690-4373-ba9d-bc4d9bc77522", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifySO, "5e2ff8f9-2d0c-4540-a514-7fd6c2bbb119", 0, NullString)
            RtsDefault_NOT_FAILED()
            RetValue = True
            Exit Sub
        End If

        ' ChgFlg2 is an edge of "FALLBACK_MODE" while NOT_FAILED. Checked last, it loses to any
        ' inner transition within one call. A later call of the same pass can still take it,
        ' unless NOT_FAILED itself was exited or entered.
        If (RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED) Then
            ThisState = "88fe5301-51df-422c-b814-b059d1dc20ca"
            If (SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState)) Then

                RtsExit_NOT_FAILED()
                RtsNotify(Me, NotifyEnum.NotifySO, "42f33507-9e38-4d34-8b55-d15b524ff825", 0, NullString)
                RtsEnter_FALLBACK_MODE()
                RetValue = True
                Exit Sub
            End If
        End If

        ' No branch fired. This is the value the loops in SMQueueStep and the timer handlers stop
        ' on.
        RetValue = False

    End Sub
End Class
End Namespace

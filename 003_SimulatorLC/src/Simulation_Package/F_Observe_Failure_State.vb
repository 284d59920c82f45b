' Implements a hierarchical state machine whose top region either waits for booting or observes
' failures; inside the observing state, two parallel regions track the LC and LCPF failure status.
' RtsRunToCompletion fires at most one transition per call, guarded by the report inputs and by
' change flags set elsewhere in the class, and entering a leaf state writes a status string to d61
' or d62. Every transition runs exit, transition notification and entry in that order. Entry and
' exit both append the state id to OperatedStates, so later transitions in the same pass cannot
' leave that state. SMGInitialize leaves all regions NotIn so the first run takes the initial
' transition, and the attribute getter and setter expose the region variables by name through the
' delegates registered there.
Option Strict Off
Option Explicit On
Imports System
Imports System.Math
Imports SySimFWK
Imports SimSupport.SimPrimitives
Imports SMSupport
Namespace Simulation_Package
<System.ComponentModel.ToolboxItem(False)>
Partial Public Class F_Observe_Failure_State
    Implements SMQueued

    '
    ' RTSMonitor State information
    '
    Private RtsCurrent_F_Observe_Failure_State As RtsF_Observe_Failure_State_States
    ''' <summary>
    ''' The active leaf of each parallel region inside OBSERVE_FAILURE_STATES; both are set back to
    ''' NotIn when OBSERVE is exited.
    ''' </summary>
    Private RtsCurrent_LC_FAILURE_STATE As RtsF_Observe_Failure_StateLC_FAILURE_STATE_States
    Private RtsCurrent_LCPF_FAILURE_STATE As RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States

    ''' <summary>
    ''' Created and held by SMGInitialize while the region variables are reset; it is also readable
    ''' and writable as an attribute.
    ''' </summary>
    Private RtsBusy As RtsSemaphore

    '
    ' Enumeration for F_Observe_Failure_State states
    '
    Public Enum RtsF_Observe_Failure_State_States
        ''' <summary>
        ''' Top-region states; NotIn is the value before the initial transition has run.
        ''' </summary>
        RtsF_Observe_Failure_State_States_OBSERVE_FAILURE_STATES
        RtsF_Observe_Failure_State_States_WAITING_FOR_BOOTING
        RtsF_Observe_Failure_State_States_NotIn_F_Observe_Failure_State
    End Enum

    ''' <summary>
    ''' Leaves of the LC region; NotIn means the region is inactive.
    ''' </summary>
    Public Enum RtsF_Observe_Failure_StateLC_FAILURE_STATE_States
        RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_CRITICAL_FAILURE_DETECTED
        RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NO_CRITICAL_FAILURE_DETECTED
        RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NON_CRITICAL_FAILURE_DETECTED
        RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NO_NON_CRITICAL_FAILURE_DETECTED
        RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NotIn_LC_FAILURE_STATE
    End Enum

    ''' <summary>
    ''' Leaves of the LCPF region, mirroring the LC ones with a _1 suffix; NotIn means the region is
    ''' inactive.
    ''' </summary>
    Public Enum RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States
        RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_CRITICAL_FAILURE_DETECTED_1
        RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NO_CRITICAL_FAILURE_DETECTED_1
        RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NON_CRITICAL_FAILURE_DETECTED_1
        RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NO_NON_CRITICAL_FAILURE_DETECTED_1
        RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NotIn_LCPF_FAILURE_STATE
    End Enum

    ''' <summary>
    ''' Fires at most one transition per call and reports through RetValue whether one fired.
    ''' Sub-region transitions are tried first, LC before LCPF, and the top-region ones after; a
    ''' failure-state change therefore wins over leaving OBSERVE within the same call.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        ' Holds the id of the state being examined; this id is what SenseTrigger checks against
        ' OperatedStates.
        Dim StateId As String = Nothing

        ' Sub-region transitions are checked only while observing with at least one region active.
        If RtsCurrent_F_Observe_Failure_State = RtsF_Observe_Failure_State_States.RtsF_Observe_Failure_State_States_OBSERVE_FAILURE_STATES And (RtsCurrent_LC_FAILURE_STATE <> RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NotIn_LC_FAILURE_STATE Or RtsCurrent_LCPF_FAILURE_STATE <> RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NotIn_LCPF_FAILURE_STATE) Then

            If RtsCurrent_LC_FAILURE_STATE = RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_CRITICAL_FAILURE_DETECTED Then
                StateId = "646b44ea-2825-4d43-b50b-9ccc75403543"
                ' Each sub-region transition needs its report input to hold the matching report
                ' string and its change flag to be granted by SenseTrigger. For example, in
                ' CRITICAL_FAILURE_DETECTED with "critical failure report", the LC failure input
                ' turning False (flag 2) leads to NO_CRITICAL_FAILURE_DETECTED. With any other
                ' report string, the state stays even though the flag is set.
                If D69in_Con_LC_Failure_Status_After_Present_Failure.GetLatchedValue() = "critical failure report" And SenseTrigger(ChgFlg2, ChangeEventsActive, StateId) Then
                    ' Exit, then notify, then enter: the exit adds the source id to
                    ' OperatedStates, the entry adds the target id and writes the new status to
                    ' d61.
                    RtsExit_CRITICAL_FAILURE_DETECTED()
                    RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "9e2b2e20-0bf8-4114-ad7d-9731624b071e", 0, NullString)
                    RtsEnter_NO_CRITICAL_FAILURE_DETECTED()
                    RetValue = True
                    Return
                End If
            End If

            If RtsCurrent_LC_FAILURE_STATE = RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NO_CRITICAL_FAILURE_DETECTED Then
                StateId = "a03f4528-b49c-41ea-b411-89376c60ba4f"
                ' Reverse of the transition above: the LC failure input turning True (flag 3)
                ' moves to CRITICAL_FAILURE_DETECTED, which writes "A critical failure is present"
                ' to d61.
                If D69in_Con_LC_Failure_Status_After_Present_Failure.GetLatchedValue() = "critical failure report" And SenseTrigger(ChgFlg3, ChangeEventsActive, StateId) Then
                    RtsExit_NO_CRITICAL_FAILURE_DETECTED()
                    RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "d765db85-2cfc-4460-9d69-f002dcf0a617", 0, NullString)
                    RtsEnter_CRITICAL_FAILURE_DETECTED()
                    RetValue = True
                    Return
                End If
            End If

            If RtsCurrent_LC_FAILURE_STATE = RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NON_CRITICAL_FAILURE_DETECTED Then
                StateId = "47035f67-f7de-449d-94ff-13b62c689c21"
                ' The non-critical pair is taken only when the report input says "non critical
                ' failure report"; flag 4 (input turned False) leaves
                ' NON_CRITICAL_FAILURE_DETECTED.
                If D69in_Con_LC_Failure_Status_After_Present_Failure.GetLatchedValue() = "non critical failure report" And SenseTrigger(ChgFlg4, ChangeEventsActive, StateId) Then
                    RtsExit_NON_CRITICAL_FAILURE_DETECTED()
                    RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "a9e89537-e308-48e4-ad2d-6e23fdbdf04c", 0, NullString)
                    RtsEnter_NO_NON_CRITICAL_FAILURE_DETECTED()
                    RetValue = True
                    Return
                End If
            End If

            If RtsCurrent_LC_FAILURE_STATE = RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NO_NON_CRITICAL_FAILURE_DETECTED Then
                StateId = "8323801e-0538-426b-802b-ce4ce04411d3"
                ' Flag 5 (LC failure input turned True) moves NO_NON_CRITICAL to NON_CRITICAL,
                ' writing "A non critical failure is present" to d61.
                If D69in_Con_LC_Failure_Status_After_Present_Failure.GetLatchedValue() = "non critical failure report" And SenseTrigger(ChgFlg5, ChangeEventsActive, StateId) Then
                    RtsExit_NO_NON_CRITICAL_FAILURE_DETECTED()
                    RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "72f0b599-7b69-49c6-a756-d6f3bd1f62c7", 0, NullString)
                    RtsEnter_NON_CRITICAL_FAILURE_DETECTED()
                    RetValue = True
                    Return
                End If
            End If

            If RtsCurrent_LCPF_FAILURE_STATE = RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_CRITICAL_FAILURE_DETECTED_1 Then
                StateId = "4c062aa8-3226-46e6-a658-6def3a507176"
                ' The LCPF region repeats the LC pattern with its own report input and the LCPF
                ' state string. Flags 6 and 8 fire on a change to "No failure present", and flags
                ' 7 and 9 on a change to "Failure present".
                If D67in_Con_LCPF_Failure_Status_After_Present_Failure.GetLatchedValue() = "critical failure report" And SenseTrigger(ChgFlg6, ChangeEventsActive, StateId) Then
                    RtsExit_CRITICAL_FAILURE_DETECTED_1()
                    RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "8deeba1a-0b39-48a1-a942-88e1472c0e67", 0, NullString)
                    RtsEnter_NO_CRITICAL_FAILURE_DETECTED_1()
                    RetValue = True
                    Return
                End If
            End If

            If RtsCurrent_LCPF_FAILURE_STATE = RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NO_CRITICAL_FAILURE_DETECTED_1 Then
                StateId = "e5976040-a2c0-4fea-b959-dc2821185510"
                ' Flag 7 with a critical report enters CRITICAL_FAILURE_DETECTED_1, writing "A
                ' critical failure is present" to d62.
                If D67in_Con_LCPF_Failure_Status_After_Present_Failure.GetLatchedValue() = "critical failure report" And SenseTrigger(ChgFlg7, ChangeEventsActive, StateId) Then
                    RtsExit_NO_CRITICAL_FAILURE_DETECTED_1()
                    RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "6030517e-fa9f-4d6f-90cc-63e646c17845", 0, NullString)
                    RtsEnter_CRITICAL_FAILURE_DETECTED_1()
                    RetValue = True
                    Return
                End If
            End If

            If RtsCurrent_LCPF_FAILURE_STATE = RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NON_CRITICAL_FAILURE_DETECTED_1 Then
                StateId = "bf178e63-8817-4f60-a0c6-258385534660"
                If D67in_Con_LCPF_Failure_Status_After_Present_Failure.GetLatchedValue() = "non critical failure report" And SenseTrigger(ChgFlg8, ChangeEventsActive, StateId) Then
                    RtsExit_NON_CRITICAL_FAILURE_DETECTED_1()
                    RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "751b56a5-f729-4748-ba38-ac0845db9ee1", 0, NullString)
                    RtsEnter_NO_NON_CRITICAL_FAILURE_DETECTED_1()
                    RetValue = True
                    Return
                End If
            End If

            If RtsCurrent_LCPF_FAILURE_STATE = RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NO_NON_CRITICAL_FAILURE_DETECTED_1 Then
                StateId = "5cb007f2-14b4-44fa-914e-b61abd00d3c6"
                ' Flag 9 with a non critical report enters NON_CRITICAL_FAILURE_DETECTED_1.
                If D67in_Con_LCPF_Failure_Status_After_Present_Failure.GetLatchedValue() = "non critical failure report" And SenseTrigger(ChgFlg9, ChangeEventsActive, StateId) Then
                    RtsExit_NO_NON_CRITICAL_FAILURE_DETECTED_1()
                    RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "d05c4a5d-f70f-4ddc-8910-f84edf5b7748", 0, NullString)
                    RtsEnter_NON_CRITICAL_FAILURE_DETECTED_1()
                    RetValue = True
                    Return
                End If
            End If
        End If

        ' The initial transition needs no trigger, so it fires even with change events off; the id
        ' used here is announced as entered and then exited straight away, before
        ' WAITING_FOR_BOOTING is entered.
        If RtsCurrent_F_Observe_Failure_State = RtsF_Observe_Failure_State_States.RtsF_Observe_Failure_State_States_NotIn_F_Observe_Failure_State Then
            StateId = "cb118f3c-f117-4dc8-b4c4-1dd0b166bb5a"
            RtsNotify(Me, NotifyEnum.NotifyEnterState, "cb118f3c-f117-4dc8-b4c4-1dd0b166bb5a", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyExitState, "cb118f3c-f117-4dc8-b4c4-1dd0b166bb5a", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "8583588a-317c-4904-97e9-34e2e50a6d1b", 0, NullString)
            ' No Return is needed, because the Else branch below is skipped; RetValue True makes
            ' the start-up loop call once more, and that call finds nothing to fire.
            RtsEnter_WAITING_FOR_BOOTING()
            RetValue = True
        Else
            If RtsCurrent_F_Observe_Failure_State = RtsF_Observe_Failure_State_States.RtsF_Observe_Failure_State_States_OBSERVE_FAILURE_STATES Then
                StateId = "58f3ec66-8f15-4e5a-a4d8-a556b906bb8a"
                ' Flag 1 (EfeS state changed to "FALLBACK_MODE") leaves OBSERVE; the exit also
                ' exits both sub-regions and resets them to NotIn.
                If SenseTrigger(ChgFlg1, ChangeEventsActive, StateId) Then
                    RtsExit_OBSERVE_FAILURE_STATES()
                    RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "85fd4803-f850-4dcf-afe2-0d8f4a5600e9", 0, NullString)
                    RtsEnter_WAITING_FOR_BOOTING()
                    RetValue = True
                    Return
                End If
            End If

            If RtsCurrent_F_Observe_Failure_State = RtsF_Observe_Failure_State_States.RtsF_Observe_Failure_State_States_WAITING_FOR_BOOTING Then
                StateId = "3f5a0a52-2796-414b-8f46-7e1bef278d38"
                ' Flag 10 (EfeS state changed to "BOOTING") enters OBSERVE through its default
                ' entry. That entry picks each region's leaf from the current inputs and does not
                ' restore an earlier leaf.
                If SenseTrigger(ChgFlg10, ChangeEventsActive, StateId) Then
                    RtsExit_WAITING_FOR_BOOTING()
                    RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "6690ddab-3567-4227-86c2-75976b7794b1", 0, NullString)
                    RtsDefault_OBSERVE_FAILURE_STATES()
                    RetValue = True
                    Return
                End If
            End If

            ' Reached only when no guarded transition fired; callers that loop on RetValue stop
            ' here.
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' Announces the instance with its inject, get and set delegates, then resets the three region
    ''' variables under the semaphore. It sets no output and runs no transition; the first
    ''' SMQueueStep does that.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        ' Set the modelId before injecting InitEvent
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")

        SimInitialize()

        ' Cleared, so the time is only set again by the next SMStep.
        CurrentTime = Nothing

        ' notify the Init Event
        RtsNotifySynchronous(Me, NotifyEnum.EvRTSInitializeModule, "dc24265c-ff4c-46f8-a17c-9dac0716c1a3", 0, NullString, New DInjectEvent(AddressOf RtsInjectEvent), New DGetAttribute(AddressOf RtsGetAttributeValue), New DSetAttribute(AddressOf RtsSetAttributeValue))

        ' Acquire semaphore
        RtsBase.RtsCreateSemaphore(RtsBusy)
        RtsBase.RtsLock(RtsBusy)


        ' NotIn everywhere makes the next RtsRunToCompletion take the initial transition.
        RtsCurrent_F_Observe_Failure_State = RtsF_Observe_Failure_State_States.RtsF_Observe_Failure_State_States_NotIn_F_Observe_Failure_State
        RtsCurrent_LC_FAILURE_STATE = RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NotIn_LC_FAILURE_STATE
        RtsCurrent_LCPF_FAILURE_STATE = RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NotIn_LCPF_FAILURE_STATE

        RtsBase.RtsUnlock(RtsBusy)

    End Sub

    Public Sub SMGTerminate()
        ' Only unregisters; the region variables keep their values.
        RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Records the state id once, announces the entry, then sets the top region. The sub-regions
    ''' are still NotIn at this point and are filled by the default routines that
    ''' RtsDefault_OBSERVE_FAILURE_STATES calls next.
    ''' </summary>
    Private Sub RtsEnter_OBSERVE_FAILURE_STATES()
        If Not OperatedStates.Contains("58f3ec66-8f15-4e5a-a4d8-a556b906bb8a|") Then
            OperatedStates += "58f3ec66-8f15-4e5a-a4d8-a556b906bb8a|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyEnterState, "58f3ec66-8f15-4e5a-a4d8-a556b906bb8a", 0, NullString)
        SimCore.EnterState("58f3ec66-8f15-4e5a-a4d8-a556b906bb8a", "OBSERVE_FAILURE_STATES")

        RtsCurrent_F_Observe_Failure_State = RtsF_Observe_Failure_State_States.RtsF_Observe_Failure_State_States_OBSERVE_FAILURE_STATES
    End Sub

    ''' <summary>
    ''' Entering adds this id to OperatedStates, so after a fallback from OBSERVE the BOOTING
    ''' transition cannot fire again in the same pass.
    ''' </summary>
    Private Sub RtsEnter_WAITING_FOR_BOOTING()
        If Not OperatedStates.Contains("3f5a0a52-2796-414b-8f46-7e1bef278d38|") Then
            OperatedStates += "3f5a0a52-2796-414b-8f46-7e1bef278d38|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyEnterState, "3f5a0a52-2796-414b-8f46-7e1bef278d38", 0, NullString)
        SimCore.EnterState("3f5a0a52-2796-414b-8f46-7e1bef278d38", "WAITING_FOR_BOOTING")

        RtsCurrent_F_Observe_Failure_State = RtsF_Observe_Failure_State_States.RtsF_Observe_Failure_State_States_WAITING_FOR_BOOTING
    End Sub

    '
    ' State: CRITICAL_FAILURE_DETECTED of type LC_FAILURE_STATE
    '
    Private Sub RtsEnter_CRITICAL_FAILURE_DETECTED()
        ' All eight leaf entries share this pattern: the id check keeps OperatedStates free of
        ' duplicates, the region variable is set after the notifications, and the status output is
        ' written last, so the output always matches the leaf just entered.
        If Not OperatedStates.Contains("646b44ea-2825-4d43-b50b-9ccc75403543|") Then
            OperatedStates += "646b44ea-2825-4d43-b50b-9ccc75403543|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyEnterState, "646b44ea-2825-4d43-b50b-9ccc75403543", 0, NullString)
        SimCore.EnterState("646b44ea-2825-4d43-b50b-9ccc75403543", "OBSERVE_FAILURE_STATES::LC_FAILURE_STATE::CRITICAL_FAILURE_DETECTED")


        RtsCurrent_LC_FAILURE_STATE = RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_CRITICAL_FAILURE_DETECTED
        ' Written on entry only; exiting the leaf leaves d61 unchanged until the next LC entry.
        d61out_LC_Failure_Status.SetValue("A critical failure is present")

    End Sub

    '
    ' State: NO_CRITICAL_FAILURE_DETECTED of type LC_FAILURE_STATE
    '
    Private Sub RtsEnter_NO_CRITICAL_FAILURE_DETECTED()
        If Not OperatedStates.Contains("a03f4528-b49c-41ea-b411-89376c60ba4f|") Then
            OperatedStates += "a03f4528-b49c-41ea-b411-89376c60ba4f|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyEnterState, "a03f4528-b49c-41ea-b411-89376c60ba4f", 0, NullString)
        SimCore.EnterState("a03f4528-b49c-41ea-b411-89376c60ba4f", "OBSERVE_FAILURE_STATES::LC_FAILURE_STATE::NO_CRITICAL_FAILURE_DETECTED")


        RtsCurrent_LC_FAILURE_STATE = RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NO_CRITICAL_FAILURE_DETECTED
        d61out_LC_Failure_Status.SetValue("No critical failure present")

    End Sub

    '
    ' State: NON_CRITICAL_FAILURE_DETECTED of type LC_FAILURE_STATE
    '
    Private Sub RtsEnter_NON_CRITICAL_FAILURE_DETECTED()
        If Not OperatedStates.Contains("47035f67-f7de-449d-94ff-13b62c689c21|") Then
            OperatedStates += "47035f67-f7de-449d-94ff-13b62c689c21|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyEnterState, "47035f67-f7de-449d-94ff-13b62c689c21", 0, NullString)
        SimCore.EnterState("47035f67-f7de-449d-94ff-13b62c689c21", "OBSERVE_FAILURE_STATES::LC_FAILURE_STATE::NON_CRITICAL_FAILURE_DETECTED")


        RtsCurrent_LC_FAILURE_STATE = RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NON_CRITICAL_FAILURE_DETECTED
        d61out_LC_Failure_Status.SetValue("A non critical failure is present")

    End Sub

    '
    ' State: NO_NON_CRITICAL_FAILURE_DETECTED of type LC_FAILURE_STATE
    '
    Private Sub RtsEnter_NO_NON_CRITICAL_FAILURE_DETECTED()
        If Not OperatedStates.Contains("8323801e-0538-426b-802b-ce4ce04411d3|") Then
            OperatedStates += "8323801e-0538-426b-802b-ce4ce04411d3|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyEnterState, "8323801e-0538-426b-802b-ce4ce04411d3", 0, NullString)
        SimCore.EnterState("8323801e-0538-426b-802b-ce4ce04411d3", "OBSERVE_FAILURE_STATES::LC_FAILURE_STATE::NO_NON_CRITICAL_FAILURE_DETECTED")


        RtsCurrent_LC_FAILURE_STATE = RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NO_NON_CRITICAL_FAILURE_DETECTED
        d61out_LC_Failure_Status.SetValue("No non critical failure present")

    End Sub

    '
    ' State: CRITICAL_FAILURE_DETECTED of type LCPF_FAILURE_STATE
    '
    Private Sub RtsEnter_CRITICAL_FAILURE_DETECTED_1()
        If Not OperatedStates.Contains("4c062aa8-3226-46e6-a658-6def3a507176|") Then
            OperatedStates += "4c062aa8-3226-46e6-a658-6def3a507176|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyEnterState, "4c062aa8-3226-46e6-a658-6def3a507176", 0, NullString)
        SimCore.EnterState("4c062aa8-3226-46e6-a658-6def3a507176", "OBSERVE_FAILURE_STATES::LCPF_FAILURE_STATE::CRITICAL_FAILURE_DETECTED")


        RtsCurrent_LCPF_FAILURE_STATE = RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_CRITICAL_FAILURE_DETECTED_1
        ' LCPF leaves write the same status texts as their LC twins, but to d62.
        d62out_LCPF_Failure_Status.SetValue("A critical failure is present")

    End Sub

    '
    ' State: NO_CRITICAL_FAILURE_DETECTED of type LCPF_FAILURE_STATE
    '
    Private Sub RtsEnter_NO_CRITICAL_FAILURE_DETECTED_1()
        If Not OperatedStates.Contains("e5976040-a2c0-4fea-b959-dc2821185510|") Then
            OperatedStates += "e5976040-a2c0-4fea-b959-dc2821185510|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyEnterState, "e5976040-a2c0-4fea-b959-dc2821185510", 0, NullString)
        SimCore.EnterState("e5976040-a2c0-4fea-b959-dc2821185510", "OBSERVE_FAILURE_STATES::LCPF_FAILURE_STATE::NO_CRITICAL_FAILURE_DETECTED")


        RtsCurrent_LCPF_FAILURE_STATE = RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NO_CRITICAL_FAILURE_DETECTED_1
        d62out_LCPF_Failure_Status.SetValue("No critical failure present")

    End Sub

    '
    ' State: NON_CRITICAL_FAILURE_DETECTED of type LCPF_FAILURE_STATE
    '
    Private Sub RtsEnter_NON_CRITICAL_FAILURE_DETECTED_1()
        If Not OperatedStates.Contains("bf178e63-8817-4f60-a0c6-258385534660|") Then
            OperatedStates += "bf178e63-8817-4f60-a0c6-258385534660|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyEnterState, "bf178e63-8817-4f60-a0c6-258385534660", 0, NullString)
        SimCore.EnterState("bf178e63-8817-4f60-a0c6-258385534660", "OBSERVE_FAILURE_STATES::LCPF_FAILURE_STATE::NON_CRITICAL_FAILURE_DETECTED")


        RtsCurrent_LCPF_FAILURE_STATE = RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NON_CRITICAL_FAILURE_DETECTED_1
        d62out_LCPF_Failure_Status.SetValue("A non critical failure is present")

    End Sub

    '
    ' State: NO_NON_CRITICAL_FAILURE_DETECTED of type LCPF_FAILURE_STATE
    '
    Private Sub RtsEnter_NO_NON_CRITICAL_FAILURE_DETECTED_1()
        If Not OperatedStates.Contains("5cb007f2-14b4-44fa-914e-b61abd00d3c6|") Then
            OperatedStates += "5cb007f2-14b4-44fa-914e-b61abd00d3c6|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyEnterState, "5cb007f2-14b4-44fa-914e-b61abd00d3c6", 0, NullString)
        SimCore.EnterState("5cb007f2-14b4-44fa-914e-b61abd00d3c6", "OBSERVE_FAILURE_STATES::LCPF_FAILURE_STATE::NO_NON_CRITICAL_FAILURE_DETECTED")


        RtsCurrent_LCPF_FAILURE_STATE = RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NO_NON_CRITICAL_FAILURE_DETECTED_1
        d62out_LCPF_Failure_Status.SetValue("No non critical failure present")

    End Sub

    '
    ' Exit the substates of OBSERVE_FAILURE_STATES
    '

    Private Sub RtsExit_OBSERVE_FAILURE_STATES()
        ' Returns without notifying when the top region is elsewhere, so a second call does
        ' nothing. RtsCurrent_F_Observe_Failure_State is not changed here; the entry that follows
        ' overwrites it.
        If RtsCurrent_F_Observe_Failure_State <> RtsF_Observe_Failure_State_States.RtsF_Observe_Failure_State_States_OBSERVE_FAILURE_STATES Then Return


        RtsNotify(Me, NotifyEnum.NotifyExitState, "58f3ec66-8f15-4e5a-a4d8-a556b906bb8a", 0, NullString)

        ' The parent's exit is announced before the exits of its sub-region leaves.
        RtsExitSSOf_OBSERVE_FAILURE_STATES()

    End Sub

    '
    ' Exit the substates of WAITING_FOR_BOOTING
    '

    Private Sub RtsExit_WAITING_FOR_BOOTING()
        If RtsCurrent_F_Observe_Failure_State <> RtsF_Observe_Failure_State_States.RtsF_Observe_Failure_State_States_WAITING_FOR_BOOTING Then Return


        RtsNotify(Me, NotifyEnum.NotifyExitState, "3f5a0a52-2796-414b-8f46-7e1bef278d38", 0, NullString)

        RtsExitSSOf_WAITING_FOR_BOOTING()

    End Sub

    '
    ' State: CRITICAL_FAILURE_DETECTED of type LC_FAILURE_STATE
    '

    Private Sub RtsExit_CRITICAL_FAILURE_DETECTED()
        ' Leaf exits use the same guard. The region variable keeps the old leaf until the
        ' following entry sets the new one, or until RtsExitSSOf_OBSERVE_FAILURE_STATES sets
        ' NotIn.
        If RtsCurrent_LC_FAILURE_STATE <> RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_CRITICAL_FAILURE_DETECTED Then Return


        RtsNotify(Me, NotifyEnum.NotifyExitState, "646b44ea-2825-4d43-b50b-9ccc75403543", 0, NullString)

        RtsExitSSOf_CRITICAL_FAILURE_DETECTED()

    End Sub


    '
    ' State: NO_CRITICAL_FAILURE_DETECTED of type LC_FAILURE_STATE
    '

    Private Sub RtsExit_NO_CRITICAL_FAILURE_DETECTED()
        If RtsCurrent_LC_FAILURE_STATE <> RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NO_CRITICAL_FAILURE_DETECTED Then Return


        RtsNotify(Me, NotifyEnum.NotifyExitState, "a03f4528-b49c-41ea-b411-89376c60ba4f", 0, NullString)

        RtsExitSSOf_NO_CRITICAL_FAILURE_DETECTED()

    End Sub

    '
    ' State: NON_CRITICAL_FAILURE_DETECTED of type LC_FAILURE_STATE
    '

    Private Sub RtsExit_NON_CRITICAL_FAILURE_DETECTED()
        If RtsCurrent_LC_FAILURE_STATE <> RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NON_CRITICAL_FAILURE_DETECTED Then Return


        RtsNotify(Me, NotifyEnum.NotifyExitState, "47035f67-f7de-449d-94ff-13b62c689c21", 0, NullString)

        RtsExitSSOf_NON_CRITICAL_FAILURE_DETECTED()

    End Sub


    '
    ' State: NO_NON_CRITICAL_FAILURE_DETECTED of type LC_FAILURE_STATE
    '

    Private Sub RtsExit_NO_NON_CRITICAL_FAILURE_DETECTED()
        If RtsCurrent_LC_FAILURE_STATE <> RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NO_NON_CRITICAL_FAILURE_DETECTED Then Return


        RtsNotify(Me, NotifyEnum.NotifyExitState, "8323801e-0538-426b-802b-ce4ce04411d3", 0, NullString)

        RtsExitSSOf_NO_NON_CRITICAL_FAILURE_DETECTED()

    End Sub

    '
    ' State: CRITICAL_FAILURE_DETECTED of type LCPF_FAILURE_STATE
    '

    Private Sub RtsExit_CRITICAL_FAILURE_DETECTED_1()
        If RtsCurrent_LCPF_FAILURE_STATE <> RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_CRITICAL_FAILURE_DETECTED_1 Then Return


        RtsNotify(Me, NotifyEnum.NotifyExitState, "4c062aa8-3226-46e6-a658-6def3a507176", 0, NullString)

        RtsExitSSOf_CRITICAL_FAILURE_DETECTED_1()

    End Sub


    '
    ' State: NO_CRITICAL_FAILURE_DETECTED of type LCPF_FAILURE_STATE
    '

    Private Sub RtsExit_NO_CRITICAL_FAILURE_DETECTED_1()
        If RtsCurrent_LCPF_FAILURE_STATE <> RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NO_CRITICAL_FAILURE_DETECTED_1 Then Return


        RtsNotify(Me, NotifyEnum.NotifyExitState, "e5976040-a2c0-4fea-b959-dc2821185510", 0, NullString)

        RtsExitSSOf_NO_CRITICAL_FAILURE_DETECTED_1()

    End Sub

    '
    ' State: NON_CRITICAL_FAILURE_DETECTED of type LCPF_FAILURE_STATE
    '

    Private Sub RtsExit_NON_CRITICAL_FAILURE_DETECTED_1()
        If RtsCurrent_LCPF_FAILURE_STATE <> RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NON_CRITICAL_FAILURE_DETECTED_1 Then Return


        RtsNotify(Me, NotifyEnum.NotifyExitState, "bf178e63-8817-4f60-a0c6-258385534660", 0, NullString)

        RtsExitSSOf_NON_CRITICAL_FAILURE_DETECTED_1()

    End Sub


    '
    ' State: NO_NON_CRITICAL_FAILURE_DETECTED of type LCPF_FAILURE_STATE
    '

    Private Sub RtsExit_NO_NON_CRITICAL_FAILURE_DETECTED_1()
        If RtsCurrent_LCPF_FAILURE_STATE <> RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NO_NON_CRITICAL_FAILURE_DETECTED_1 Then Return


        RtsNotify(Me, NotifyEnum.NotifyExitState, "5cb007f2-14b4-44fa-914e-b61abd00d3c6", 0, NullString)

        RtsExitSSOf_NO_NON_CRITICAL_FAILURE_DETECTED_1()

    End Sub

    ''' <summary>
    ''' Chooses the LC leaf from the current latched inputs, not from edges. For example, LC failure
    ''' True with "critical failure report" gives CRITICAL_FAILURE_DETECTED, False with the same
    ''' report gives NO_CRITICAL_FAILURE_DETECTED, and True with "non critical failure report" gives
    ''' NON_CRITICAL_FAILURE_DETECTED.
    ''' </summary>
    Private Sub RtsDefault_LC_FAILURE_STATE()

        ' Both default routines first announce the region's start id as entered and exited, then a
        ' transition id common to the region plus one id for the chosen leaf.
        RtsNotify(Me, NotifyEnum.NotifyEnterState, "30fe9199-4e7a-48aa-84d4-d38ae53b0a6f", 0, NullString)

        RtsNotify(Me, NotifyEnum.NotifyExitState, "30fe9199-4e7a-48aa-84d4-d38ae53b0a6f", 0, NullString)

        If D60in_LC_Failure.GetLatchedValue() = True And D69in_Con_LC_Failure_Status_After_Present_Failure.GetLatchedValue() = "critical failure report" Then

            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "f91608ec-4c15-4418-a7bc-66b61e6dee5a", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "1132cf2f-bcab-45d2-9fbf-56f1b6af0c0d", 0, NullString)

            RtsEnter_CRITICAL_FAILURE_DETECTED()

        ElseIf D69in_Con_LC_Failure_Status_After_Present_Failure.GetLatchedValue() = "critical failure report" And D60in_LC_Failure.GetLatchedValue() = False Then

            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "f91608ec-4c15-4418-a7bc-66b61e6dee5a", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "82325f36-5c6a-4004-8bb6-ef752c20f12d", 0, NullString)

            RtsEnter_NO_CRITICAL_FAILURE_DETECTED()

        ElseIf D60in_LC_Failure.GetLatchedValue() = True And D69in_Con_LC_Failure_Status_After_Present_Failure.GetLatchedValue() = "non critical failure report" Then

            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "f91608ec-4c15-4418-a7bc-66b61e6dee5a", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "4b863bd4-9e2c-4959-81f7-0dce25cbbb10", 0, NullString)

            RtsEnter_NON_CRITICAL_FAILURE_DETECTED()
        Else

            ' Every other combination lands here, including LC failure False with a non critical
            ' report and any report string other than the two tested.
            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "f91608ec-4c15-4418-a7bc-66b61e6dee5a", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "ae31e9a3-87dc-4df8-bc0b-494166ee3598", 0, NullString)

            RtsEnter_NO_NON_CRITICAL_FAILURE_DETECTED()
        End If
    End Sub


    ''' <summary>
    ''' The parent is entered first, so the top region reads OBSERVE before the regions are filled;
    ''' LC is entered before LCPF, so d61 is written before d62.
    ''' </summary>
    Private Sub RtsDefault_OBSERVE_FAILURE_STATES()
        RtsEnter_OBSERVE_FAILURE_STATES()
        RtsDefault_LC_FAILURE_STATE()
        RtsDefault_LCPF_FAILURE_STATE()
    End Sub

    Private Sub RtsDefault_LCPF_FAILURE_STATE()

        RtsNotify(Me, NotifyEnum.NotifyEnterState, "8e987ee9-03ec-4613-bd63-ebb66fe87aff", 0, NullString)

        RtsNotify(Me, NotifyEnum.NotifyExitState, "8e987ee9-03ec-4613-bd63-ebb66fe87aff", 0, NullString)

        ' Same decision as the LC default, keyed on the LCPF state string.
        If d74in_LCPF_Failure_State.GetLatchedValue() = "Failure present" And D67in_Con_LCPF_Failure_Status_After_Present_Failure.GetLatchedValue() = "critical failure report" Then

            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "980782f4-0eda-4f0a-a3df-c9e2b88ce2f5", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "13b87111-fc73-4936-9979-c0e6a236aa22", 0, NullString)

            RtsEnter_CRITICAL_FAILURE_DETECTED_1()

        ElseIf d74in_LCPF_Failure_State.GetLatchedValue() = "No failure present" And D67in_Con_LCPF_Failure_Status_After_Present_Failure.GetLatchedValue() = "critical failure report" Then

            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "980782f4-0eda-4f0a-a3df-c9e2b88ce2f5", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "6affa4f9-dfcd-45b0-a1bd-900a25040bf9", 0, NullString)

            RtsEnter_NO_CRITICAL_FAILURE_DETECTED_1()

        ElseIf d74in_LCPF_Failure_State.GetLatchedValue() = "Failure present" And D67in_Con_LCPF_Failure_Status_After_Present_Failure.GetLatchedValue() = "non critical failure report" Then

            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "980782f4-0eda-4f0a-a3df-c9e2b88ce2f5", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "6c9217f8-abe6-443c-adee-a1b623f684f7", 0, NullString)

            RtsEnter_NON_CRITICAL_FAILURE_DETECTED_1()
        Else

            ' Also taken when the LCPF state string is neither "Failure present" nor "No failure
            ' present", whatever the report says.
            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "980782f4-0eda-4f0a-a3df-c9e2b88ce2f5", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyExecuteTransition, "56edc216-3a5c-4a2b-ad1f-4221f72492a0", 0, NullString)

            RtsEnter_NO_NON_CRITICAL_FAILURE_DETECTED_1()
        End If
    End Sub


    ''' <summary>
    ''' Injected events are accepted and ignored; RetValue is left as the caller passed it.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Observe_Failure_State)
    End Sub

    ''' <summary>
    ''' Compares the name with each attribute in turn; a name that matches none leaves Value as
    ''' passed and returns 0. Each region name is matched twice, and the second conversion's result
    ''' is the one returned.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Observe_Failure_State)
        Dim IntermediateRet As Integer = 0

        If Name = "RtsCurrent_F_Observe_Failure_State" Then
            IntermediateRet = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Failure_State, "RtsF_Observe_Failure_State_States")
        End If

        If Name = "RtsCurrent_LC_FAILURE_STATE" Then
            IntermediateRet = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_LC_FAILURE_STATE, "RtsF_Observe_Failure_StateLC_FAILURE_STATE_States")
        End If

        If Name = "RtsCurrent_LCPF_FAILURE_STATE" Then
            IntermediateRet = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_LCPF_FAILURE_STATE, "RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States")
        End If

        If Name = "RtsBusy" Then
            IntermediateRet = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        If Name = "RtsCurrent_F_Observe_Failure_State" Then
            IntermediateRet = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Failure_State, "RtsF_Observe_Failure_State_States")
        End If

        If Name = "RtsCurrent_LC_FAILURE_STATE" Then
            IntermediateRet = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_LC_FAILURE_STATE, "RtsF_Observe_Failure_StateLC_FAILURE_STATE_States")
        End If

        If Name = "RtsCurrent_LCPF_FAILURE_STATE" Then
            IntermediateRet = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_LCPF_FAILURE_STATE, "RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States")
        End If

        If Name = "RtsBusy" Then
            IntermediateRet = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        ' The two $ queries return the class and model ids used in SMGInitialize and leave
        ' RetValue at 0.
        If Name = "$ClassID" Then
            Value = "dc24265c-ff4c-46f8-a17c-9dac0716c1a3"
        End If

        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If

        If Name = "$AttributeNames" Then
            ' The count comes first, then the names, each preceded by "|"; the count 8 equals the
            ' number of names appended below.
            Value = "8"
            Value += "|" + "RtsCurrent_F_Observe_Failure_State"
            Value += "|" + "RtsCurrent_LC_FAILURE_STATE"
            Value += "|" + "RtsCurrent_LCPF_FAILURE_STATE"
            Value += "|" + "RtsBusy"
            Value += "|" + "RtsCurrent_F_Observe_Failure_State"
            Value += "|" + "RtsCurrent_LC_FAILURE_STATE"
            Value += "|" + "RtsCurrent_LCPF_FAILURE_STATE"
            Value += "|" + "RtsBusy"
        End If

        RetValue = IntermediateRet
    End Sub

    ''' <summary>
    ''' Writes a region variable straight from text without running any exit or entry, so no
    ''' notification, OperatedStates update or status output follows. Unknown names return 0 and
    ''' change no field.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_Failure_State)
        Dim IntermediateRet As Integer = 0

        If Name = "RtsCurrent_F_Observe_Failure_State" Then
            IntermediateRet = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Observe_Failure_State, Value, "RtsF_Observe_Failure_State_States", GetType(RtsF_Observe_Failure_State_States))
        End If

        If Name = "RtsCurrent_LC_FAILURE_STATE" Then
            IntermediateRet = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_LC_FAILURE_STATE, Value, "RtsF_Observe_Failure_StateLC_FAILURE_STATE_States", GetType(RtsF_Observe_Failure_StateLC_FAILURE_STATE_States))
        End If

        If Name = "RtsCurrent_LCPF_FAILURE_STATE" Then
            IntermediateRet = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_LCPF_FAILURE_STATE, Value, "RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States", GetType(RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States))
        End If

        If Name = "RtsBusy" Then
            ' RtsBusy can be set from text in the same way as the region variables.
            IntermediateRet = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
        End If

        RetValue = IntermediateRet
    End Sub

    ''' <summary>
    ''' Exits the active leaf of each region, then forces both regions to NotIn; after leaving
    ''' OBSERVE, this stops the sub-region block in RtsRunToCompletion from matching. The NotIn
    ''' assignment follows each Select, so a region that was already NotIn stays NotIn.
    ''' </summary>
    Private Sub RtsExitSSOf_OBSERVE_FAILURE_STATES()
        If Not OperatedStates.Contains("58f3ec66-8f15-4e5a-a4d8-a556b906bb8a|") Then
            OperatedStates += "58f3ec66-8f15-4e5a-a4d8-a556b906bb8a|"
        End If

        Select Case RtsCurrent_LC_FAILURE_STATE
            Case RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_CRITICAL_FAILURE_DETECTED
                RtsExit_CRITICAL_FAILURE_DETECTED()
            Case RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NO_CRITICAL_FAILURE_DETECTED
                RtsExit_NO_CRITICAL_FAILURE_DETECTED()
            Case RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NON_CRITICAL_FAILURE_DETECTED
                RtsExit_NON_CRITICAL_FAILURE_DETECTED()
            Case RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NO_NON_CRITICAL_FAILURE_DETECTED
                RtsExit_NO_NON_CRITICAL_FAILURE_DETECTED()
        End Select

        RtsCurrent_LC_FAILURE_STATE = RtsF_Observe_Failure_StateLC_FAILURE_STATE_States.RtsF_Observe_Failure_StateLC_FAILURE_STATE_States_NotIn_LC_FAILURE_STATE
        Select Case RtsCurrent_LCPF_FAILURE_STATE
            Case RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_CRITICAL_FAILURE_DETECTED_1
                RtsExit_CRITICAL_FAILURE_DETECTED_1()
            Case RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NO_CRITICAL_FAILURE_DETECTED_1
                RtsExit_NO_CRITICAL_FAILURE_DETECTED_1()
            Case RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NON_CRITICAL_FAILURE_DETECTED_1
                RtsExit_NON_CRITICAL_FAILURE_DETECTED_1()
            Case RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NO_NON_CRITICAL_FAILURE_DETECTED_1
                RtsExit_NO_NON_CRITICAL_FAILURE_DETECTED_1()
        End Select

        RtsCurrent_LCPF_FAILURE_STATE = RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States.RtsF_Observe_Failure_StateLCPF_FAILURE_STATE_States_NotIn_LCPF_FAILURE_STATE

    End Sub

    ''' <summary>
    ''' Leaf and waiting exits only record their id, and SenseTrigger then treats that state as
    ''' already operated for the rest of the pass.
    ''' </summary>
    Private Sub RtsExitSSOf_WAITING_FOR_BOOTING()
        If Not OperatedStates.Contains("3f5a0a52-2796-414b-8f46-7e1bef278d38|") Then
            OperatedStates += "3f5a0a52-2796-414b-8f46-7e1bef278d38|"
        End If

    End Sub
    Private Sub RtsExitSSOf_CRITICAL_FAILURE_DETECTED()
        If Not OperatedStates.Contains("646b44ea-2825-4d43-b50b-9ccc75403543|") Then
            OperatedStates += "646b44ea-2825-4d43-b50b-9ccc75403543|"
        End If

    End Sub
    Private Sub RtsExitSSOf_NO_CRITICAL_FAILURE_DETECTED()
        If Not OperatedStates.Contains("a03f4528-b49c-41ea-b411-89376c60ba4f|") Then
            OperatedStates += "a03f4528-b49c-41ea-b411-89376c60ba4f|"
        End If

    End Sub
    Private Sub RtsExitSSOf_NON_CRITICAL_FAILURE_DETECTED()
        If Not OperatedStates.Contains("47035f67-f7de-449d-94ff-13b62c689c21|") Then
            OperatedStates += "47035f67-f7de-449d-94ff-13b62c689c21|"
        End If

    End Sub
    Private Sub RtsExitSSOf_NO_NON_CRITICAL_FAILURE_DETECTED()
        If Not OperatedStates.Contains("8323801e-0538-426b-802b-ce4ce04411d3|") Then
            OperatedStates += "8323801e-0538-426b-802b-ce4ce04411d3|"
        End If

    End Sub
    Private Sub RtsExitSSOf_CRITICAL_FAILURE_DETECTED_1()
        If Not OperatedStates.Contains("4c062aa8-3226-46e6-a658-6def3a507176|") Then
            OperatedStates += "4c062aa8-3226-46e6-a658-6def3a507176|"
        End If

    End Sub
    Private Sub RtsExitSSOf_NO_CRITICAL_FAILURE_DETECTED_1()
        If Not OperatedStates.Contains("e5976040-a2c0-4fea-b959-dc2821185510|") Then
            OperatedStates += "e5976040-a2c0-4fea-b959-dc2821185510|"
        End If

    End Sub
    Private Sub RtsExitSSOf_NON_CRITICAL_FAILURE_DETECTED_1()
        If Not OperatedStates.Contains("bf178e63-8817-4f60-a0c6-258385534660|") Then
            OperatedStates += "bf178e63-8817-4f60-a0c6-258385534660|"
        End If

    End Sub
    Private Sub RtsExitSSOf_NO_NON_CRITICAL_FAILURE_DETECTED_1()
        If Not OperatedStates.Contains("5cb007f2-14b4-44fa-914e-b61abd00d3c6|") Then
            OperatedStates += "5cb007f2-14b4-44fa-914e-b61abd00d3c6|"
        End If

    End Sub

End Class
End Namespace

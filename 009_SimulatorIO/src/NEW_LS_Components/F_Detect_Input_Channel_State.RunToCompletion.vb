' Advances the channel-state detection machine by at most one transition per call of
' RtsRunToCompletion. A top-level state starts outside the machine, enters CHANNEL_CONFIGURATION,
' and from there picks one of three detection sub-machines (antivalent, equivalent, single) by the
' latched channel type. Each sub-machine moves between switched-on, switched-off and disturbed
' states when SenseTrigger accepts that transition's change flag. Only leaving a DISTURBED state
' publishes a result on d7out_Detected_Channel_State and records it in
' Mem_Last_Detected_Channel_State. Every fired transition runs the source exit hook, a
' SimPrimitives Exit notification, any action, then the target entry hook, and reports True
' through RetValue.
Imports SimSupport
Imports SMSupport

Namespace NEW_LS_Components
Partial Public Class F_Detect_Input_Channel_State
    Implements SMQueued

    ' This partial class implements the Rts.. functions.

#Region "State machine implementation"
    ''' <summary>
    ''' Tests candidate transitions in a fixed order, fires the first whose source state is current
    ''' and whose trigger holds, then returns at once, so one call never chains two transitions.
    ''' RetValue is True when a transition or the initial entry was taken, and False when nothing
    ''' fired. To take every pending transition, the method has to be called again until it reports
    ''' False. ChangeEventsActive is passed unchanged to every SenseTrigger call.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        ' Holds the event-name literal of the block being tested; sub-machine blocks hand it to
        ' SenseTrigger, and blocks that share a source state also share the same literal.
        Dim RtsEventName As String = Nothing

        ' Antivalent sub-machine, SWITCHED_ON source: its three exits (ChgFlg1, ChgFlg2, ChgFlg3)
        ' are tried in that order. If SenseTrigger would accept more than one, the move to
        ' OPERATIONL_DISTURBED wins over DISTURBED, which wins over SWITCHED_OFF.
        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON Then
            RtsEventName = "40c14e01-c836-4ea7-be73-b205b5e9b0c2"
            ' The state guard is checked first, so SenseTrigger is only called for flags whose
            ' source state is current. Once a block fires, no later flag is passed to SenseTrigger
            ' in this call.
            If SenseTrigger(ChgFlg1, ChangeEventsActive, RtsEventName) Then
                ' A fired transition leaves the source through its exit hook, emits an Exit
                ' notification carrying this transition's own identifier, then enters the target;
                ' nothing is written to the output on this path.
                RtsExit_SWITCHED_ON()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "c7028a97-ba6e-473b-9b16-c5da30265973", 0, SimPrimitives.NullString)
                RtsEnter_OPERATIONL_DISTURBED()
                RetValue = True
                ' Returning here is what limits each call to a single transition; every later
                ' block is skipped.
                Exit Sub
            End If
        End If

        ' ChgFlg2 goes straight from SWITCHED_ON to DISTURBED, bypassing OPERATIONL_DISTURBED.
        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON Then
            RtsEventName = "40c14e01-c836-4ea7-be73-b205b5e9b0c2"
            If SenseTrigger(ChgFlg2, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_ON()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "581be83f-d9c7-44c3-b06e-fa2db59b2af5", 0, SimPrimitives.NullString)
                RtsEnter_DISTURBED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg3 is the direct SWITCHED_ON to SWITCHED_OFF move; like every exit not taken from
        ' DISTURBED, it leaves the published detected state untouched.
        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON Then
            RtsEventName = "40c14e01-c836-4ea7-be73-b205b5e9b0c2"
            If SenseTrigger(ChgFlg3, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_ON()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "1857dce8-1ca6-403e-8322-bb3a5f976534", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_OFF()
                RetValue = True
                Exit Sub
            End If
        End If

        ' SWITCHED_OFF mirrors SWITCHED_ON: ChgFlg4 leads to OPERATIONL_DISTURBED, ChgFlg5 to
        ' DISTURBED and ChgFlg6 back to SWITCHED_ON, tried in that order. For example, in
        ' SWITCHED_OFF with SenseTrigger false for ChgFlg4 and true for ChgFlg5, the machine
        ' enters DISTURBED, RetValue becomes True, and ChgFlg6 is never tested.
        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF Then
            RtsEventName = "b4163b5d-e185-4e0e-857c-6c8ee41f50a7"
            If SenseTrigger(ChgFlg4, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_OFF()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "d318c3cc-757e-46c1-9850-f81d29bf17a9", 0, SimPrimitives.NullString)
                RtsEnter_OPERATIONL_DISTURBED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Second SWITCHED_OFF exit; it is reached only after ChgFlg4 was rejected.
        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF Then
            RtsEventName = "b4163b5d-e185-4e0e-857c-6c8ee41f50a7"
            If SenseTrigger(ChgFlg5, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_OFF()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "82bc07e3-b41a-4edb-96d4-705fa89f98e7", 0, SimPrimitives.NullString)
                RtsEnter_DISTURBED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' ChgFlg6 returns directly to SWITCHED_ON without passing through a disturbed state, so
        ' the output keeps its previous value.
        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF Then
            RtsEventName = "b4163b5d-e185-4e0e-857c-6c8ee41f50a7"
            If SenseTrigger(ChgFlg6, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_OFF()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "f8f728fd-d458-4b40-b274-b5c84dab8276", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_ON()
                RetValue = True
                Exit Sub
            End If
        End If

        ' OPERATIONL_DISTURBED source: ChgFlg7 escalates to DISTURBED first, then ChgFlg8 settles
        ' to SWITCHED_OFF and ChgFlg9 to SWITCHED_ON. Settling from here to on or off does not
        ' update d7out_Detected_Channel_State.
        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED Then
            RtsEventName = "39888c21-14af-474d-83b9-c90e88bd18d4"
            If SenseTrigger(ChgFlg7, ChangeEventsActive, RtsEventName) Then
                RtsExit_OPERATIONL_DISTURBED()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "f9981f71-3c7a-4224-b6ff-e71303cc5b7e", 0, SimPrimitives.NullString)
                RtsEnter_DISTURBED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Tested only when ChgFlg7 did not fire, so escalation always takes priority over
        ' settling.
        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED Then
            RtsEventName = "39888c21-14af-474d-83b9-c90e88bd18d4"
            If SenseTrigger(ChgFlg8, ChangeEventsActive, RtsEventName) Then
                RtsExit_OPERATIONL_DISTURBED()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "20d6b95b-a8f3-421c-8869-8f1f9e5e81e5", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_OFF()
                RetValue = True
                Exit Sub
            End If
        End If

        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED Then
            RtsEventName = "39888c21-14af-474d-83b9-c90e88bd18d4"
            If SenseTrigger(ChgFlg9, ChangeEventsActive, RtsEventName) Then
                RtsExit_OPERATIONL_DISTURBED()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "291c316d-1b78-4ae5-b091-65e8e1ae83f4", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_ON()
                RetValue = True
                Exit Sub
            End If
        End If

        ' DISTURBED source: these are the only antivalent transitions that publish a result.
        ' ChgFlg10 resolves to off and is tested before ChgFlg11, which resolves to on.
        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED Then
            RtsEventName = "d6131873-4d3b-4641-890b-e78abf13a658"
            If SenseTrigger(ChgFlg10, ChangeEventsActive, RtsEventName) Then
                RtsExit_DISTURBED()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "3c3add16-7390-4f92-89e4-cb2cd44d63d6", 0, SimPrimitives.NullString)
                ' The output and memory are written after the exit hook and Exit notification but
                ' before entering the target. As a result, SWITCHED_OFF's entry hook runs with
                ' Mem_Last_Detected_Channel_State already holding the new value.
                d7out_Detected_Channel_State.SetValue("Switched_Off")
                ' The output and Mem_Last_Detected_Channel_State receive the same literal.
                ' "Switched_Off" and "Switched_On" are the only values this method ever assigns to
                ' them.
                Mem_Last_Detected_Channel_State = "Switched_Off"
                RtsEnter_SWITCHED_OFF()
                RetValue = True
                Exit Sub
            End If
        End If

        ' The on-resolution is reached only when ChgFlg10 was rejected in this call.
        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED Then
            RtsEventName = "d6131873-4d3b-4641-890b-e78abf13a658"
            If SenseTrigger(ChgFlg11, ChangeEventsActive, RtsEventName) Then
                RtsExit_DISTURBED()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "fd7bf5df-a9ee-4c9b-8215-f3b1d79bd1cb", 0, SimPrimitives.NullString)
                ' Same write sequence as the off branch, with "Switched_On", followed by entry
                ' into SWITCHED_ON.
                d7out_Detected_Channel_State.SetValue("Switched_On")
                Mem_Last_Detected_Channel_State = "Switched_On"
                RtsEnter_SWITCHED_ON()
                RetValue = True
                Exit Sub
            End If
        End If

        ' The equivalent sub-machine has the same shape as the antivalent one, but with its own
        ' state variable, states suffixed _1, flags ChgFlg12 to ChgFlg22 and its own event names.
        ' From SWITCHED_ON_1, ChgFlg12 leads to OPERATIONL_DISTURBED_1, ChgFlg13 to DISTURBED_1
        ' and ChgFlg14 to SWITCHED_OFF_1.
        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_1 Then
            RtsEventName = "d4cbf606-595c-4958-b57b-9a5c0f8c455a"
            If SenseTrigger(ChgFlg12, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_ON_1()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "d6f8d86e-69f6-462a-90da-aaa293962482", 0, SimPrimitives.NullString)
                RtsEnter_OPERATIONL_DISTURBED_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Direct jump to DISTURBED_1, tried only after ChgFlg12 was rejected.
        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_1 Then
            RtsEventName = "d4cbf606-595c-4958-b57b-9a5c0f8c455a"
            If SenseTrigger(ChgFlg13, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_ON_1()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "b5bb21bf-9ec9-4242-b431-29ccb33f60ce", 0, SimPrimitives.NullString)
                RtsEnter_DISTURBED_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Plain on-to-off move, lowest priority from SWITCHED_ON_1; no output is written.
        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_1 Then
            RtsEventName = "d4cbf606-595c-4958-b57b-9a5c0f8c455a"
            If SenseTrigger(ChgFlg14, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_ON_1()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "02246a82-f730-467b-9eb0-096d7f26910e", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_OFF_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' From SWITCHED_OFF_1, ChgFlg15, ChgFlg16 and ChgFlg17 lead to OPERATIONL_DISTURBED_1,
        ' DISTURBED_1 and SWITCHED_ON_1, in that priority.
        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_1 Then
            RtsEventName = "2ce7c8fb-a8dd-47a4-906e-00a5619dd3b2"
            If SenseTrigger(ChgFlg15, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_OFF_1()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "dc847382-6b83-4965-b1c7-248724e9fc12", 0, SimPrimitives.NullString)
                RtsEnter_OPERATIONL_DISTURBED_1()
                RetValue = True
                Exit Sub
            End If
        End If

        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_1 Then
            RtsEventName = "2ce7c8fb-a8dd-47a4-906e-00a5619dd3b2"
            If SenseTrigger(ChgFlg16, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_OFF_1()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "8e1cd022-49dc-431f-8676-a5405f23dc5f", 0, SimPrimitives.NullString)
                RtsEnter_DISTURBED_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Plain off-to-on move, lowest priority from SWITCHED_OFF_1.
        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_1 Then
            RtsEventName = "2ce7c8fb-a8dd-47a4-906e-00a5619dd3b2"
            If SenseTrigger(ChgFlg17, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_OFF_1()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "4d626f37-e5a1-4a03-bdef-0224682aed24", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_ON_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' From OPERATIONL_DISTURBED_1, ChgFlg18 to DISTURBED_1 is tried first, then ChgFlg19 to
        ' SWITCHED_OFF_1, then ChgFlg20 to SWITCHED_ON_1.
        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED_1 Then
            RtsEventName = "3ec45507-71b7-4411-a354-c874a051170c"
            If SenseTrigger(ChgFlg18, ChangeEventsActive, RtsEventName) Then
                RtsExit_OPERATIONL_DISTURBED_1()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "6abc3313-09c5-479b-9edf-7407119401c8", 0, SimPrimitives.NullString)
                RtsEnter_DISTURBED_1()
                RetValue = True
                Exit Sub
            End If
        End If

        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED_1 Then
            RtsEventName = "3ec45507-71b7-4411-a354-c874a051170c"
            If SenseTrigger(ChgFlg19, ChangeEventsActive, RtsEventName) Then
                RtsExit_OPERATIONL_DISTURBED_1()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "6353deaa-4a18-4d73-8873-b02f39bef508", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_OFF_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Settling to on is checked last, after escalation and settling to off.
        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED_1 Then
            RtsEventName = "3ec45507-71b7-4411-a354-c874a051170c"
            If SenseTrigger(ChgFlg20, ChangeEventsActive, RtsEventName) Then
                RtsExit_OPERATIONL_DISTURBED_1()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "ad44f147-2df6-44b5-813f-5aafdbb23052", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_ON_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' The DISTURBED_1 exits are the only places in the equivalent sub-machine that write the
        ' detected state. ChgFlg21 gives off and is tested before ChgFlg22, which gives on.
        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED_1 Then
            RtsEventName = "28bc5c42-81ec-4b51-bd91-52b06c61b8b7"
            If SenseTrigger(ChgFlg21, ChangeEventsActive, RtsEventName) Then
                RtsExit_DISTURBED_1()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "aef748e7-a90f-4bc0-97c8-24b1d18c1414", 0, SimPrimitives.NullString)
                ' Same order as the antivalent DISTURBED exits: output, then memory, then the
                ' target's entry hook.
                d7out_Detected_Channel_State.SetValue("Switched_Off")
                Mem_Last_Detected_Channel_State = "Switched_Off"
                RtsEnter_SWITCHED_OFF_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' On-resolution of DISTURBED_1, writing "Switched_On" before entering SWITCHED_ON_1.
        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED_1 Then
            RtsEventName = "28bc5c42-81ec-4b51-bd91-52b06c61b8b7"
            If SenseTrigger(ChgFlg22, ChangeEventsActive, RtsEventName) Then
                RtsExit_DISTURBED_1()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "09d7de83-8151-4879-b388-e091bca6d95e", 0, SimPrimitives.NullString)
                d7out_Detected_Channel_State.SetValue("Switched_On")
                Mem_Last_Detected_Channel_State = "Switched_On"
                RtsEnter_SWITCHED_ON_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' The single sub-machine, with states suffixed _2, has no OPERATIONL_DISTURBED state.
        ' SWITCHED_ON_2 leaves either through ChgFlg23 to DISTURBED_2, which is tested first, or
        ' through ChgFlg24 to SWITCHED_OFF_2.
        If RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_2 Then
            RtsEventName = "09da4e6b-1ed2-48b3-81e4-6910af04b9b3"
            If SenseTrigger(ChgFlg23, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_ON_2()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "92f4ca36-86bd-410c-a128-b85394da7dee", 0, SimPrimitives.NullString)
                RtsEnter_DISTURBED_2()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Direct on-to-off move, tried only when ChgFlg23 was rejected.
        If RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_2 Then
            RtsEventName = "09da4e6b-1ed2-48b3-81e4-6910af04b9b3"
            If SenseTrigger(ChgFlg24, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_ON_2()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "ce16e9bb-3bfe-4211-81f3-4b3e9c17a620", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_OFF_2()
                RetValue = True
                Exit Sub
            End If
        End If

        ' From SWITCHED_OFF_2, ChgFlg25 to DISTURBED_2 takes priority over ChgFlg26 back to
        ' SWITCHED_ON_2.
        If RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_2 Then
            RtsEventName = "de7a7530-94bb-40aa-988a-4ef78fdec219"
            If SenseTrigger(ChgFlg25, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_OFF_2()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "6671bb6b-6dec-48c3-9fff-b0bc761eeff9", 0, SimPrimitives.NullString)
                RtsEnter_DISTURBED_2()
                RetValue = True
                Exit Sub
            End If
        End If

        If RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_2 Then
            RtsEventName = "de7a7530-94bb-40aa-988a-4ef78fdec219"
            If SenseTrigger(ChgFlg26, ChangeEventsActive, RtsEventName) Then
                RtsExit_SWITCHED_OFF_2()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "ccadfd07-ff03-4e68-90c8-1731d4d45902", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_ON_2()
                RetValue = True
                Exit Sub
            End If
        End If

        ' DISTURBED_2 is the single sub-machine's only source of published results: ChgFlg27
        ' publishes off, and ChgFlg28 publishes on.
        If RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED_2 Then
            RtsEventName = "95496448-ec41-4847-b0a6-ccd0a00f73d4"
            If SenseTrigger(ChgFlg27, ChangeEventsActive, RtsEventName) Then
                RtsExit_DISTURBED_2()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "d3736ed9-aada-44b3-977c-4802c3050aa7", 0, SimPrimitives.NullString)
                ' Writes the output and memory before the entry hook of SWITCHED_OFF_2, matching
                ' the other two sub-machines.
                d7out_Detected_Channel_State.SetValue("Switched_Off")
                Mem_Last_Detected_Channel_State = "Switched_Off"
                RtsEnter_SWITCHED_OFF_2()
                RetValue = True
                Exit Sub
            End If
        End If

        ' On-resolution of DISTURBED_2, reached only after ChgFlg27 was rejected.
        If RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED_2 Then
            RtsEventName = "95496448-ec41-4847-b0a6-ccd0a00f73d4"
            If SenseTrigger(ChgFlg28, ChangeEventsActive, RtsEventName) Then
                RtsExit_DISTURBED_2()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "9ebe16ec-d830-44a9-9362-c80364f047af", 0, SimPrimitives.NullString)
                d7out_Detected_Channel_State.SetValue("Switched_On")
                Mem_Last_Detected_Channel_State = "Switched_On"
                RtsEnter_SWITCHED_ON_2()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Top-level CHANNEL_CONFIGURATION blocks are tested after every sub-machine block. Unlike
        ' those blocks, they read D4in_Con_Channel_Type.GetLatchedValue() directly instead of
        ' calling SenseTrigger, so the choice rests on the latched value rather than on a change
        ' flag.
        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_CHANNEL_CONFIGURATION Then
            RtsEventName = "33b54981-6995-4814-bccf-d1ec360f6ed1"
            ' An exact match with "ANTIVALENT" enters the antivalent sub-machine. As with the
            ' other two types, it goes through an RtsDefault_ routine, which is the only way this
            ' method enters a sub-machine.
            If D4in_Con_Channel_Type.GetLatchedValue() = "ANTIVALENT" Then
                RtsExit_CHANNEL_CONFIGURATION()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "5ec7e45a-8d63-4afc-97ab-4cf900da460b", 0, SimPrimitives.NullString)
                RtsDefault_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
                RetValue = True
                Exit Sub
            End If
        End If

        ' GetLatchedValue is called again in each of these three blocks, so one call can read it
        ' up to three times.
        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_CHANNEL_CONFIGURATION Then
            RtsEventName = "33b54981-6995-4814-bccf-d1ec360f6ed1"
            ' "EQUIVALENT" routes to the equivalent sub-machine by the same exit, notify and
            ' default sequence.
            If D4in_Con_Channel_Type.GetLatchedValue() = "EQUIVALENT" Then
                RtsExit_CHANNEL_CONFIGURATION()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "9ab54d61-41c5-42da-9f37-1a25cb57b44d", 0, SimPrimitives.NullString)
                RtsDefault_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
                RetValue = True
                Exit Sub
            End If
        End If

        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_CHANNEL_CONFIGURATION Then
            RtsEventName = "33b54981-6995-4814-bccf-d1ec360f6ed1"
            ' "SINGLE" routes to the single sub-machine. Any other latched value leaves the
            ' machine in CHANNEL_CONFIGURATION, and because that is not the NotIn state, the call
            ' ends with RetValue False. The value is read again on the next call.
            If D4in_Con_Channel_Type.GetLatchedValue() = "SINGLE" Then
                RtsExit_CHANNEL_CONFIGURATION()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "9bb8e8f6-dd23-4be0-a466-bb438c6b7292", 0, SimPrimitives.NullString)
                RtsDefault_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Initial transition: whenever the top-level state is NotIn_F_Detect_Input_Channel_State,
        ' this step is taken with no trigger condition.
        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_NotIn_F_Detect_Input_Channel_State Then
            RtsEventName = "e4eb1b4d-17da-40ed-88ac-5e6a6b38e6e7"
            ' Entry and Default notifications reuse the top-level identifier, then the Exit
            ' notification for the initial transition is sent before CHANNEL_CONFIGURATION is
            ' entered.
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Entry, "e4eb1b4d-17da-40ed-88ac-5e6a6b38e6e7", 0, SimPrimitives.NullString)
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Default, "e4eb1b4d-17da-40ed-88ac-5e6a6b38e6e7", 0, SimPrimitives.NullString)
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Exit, "83f40444-2719-4104-b479-2f3b12a62755", 0, SimPrimitives.NullString)
            RtsEnter_CHANNEL_CONFIGURATION()
            ' Counts as a transition, so RetValue is True; the channel type is evaluated on a
            ' later call, not in this one.
            RetValue = True
        Else
            ' Reached only when no block fired and the machine had already been entered, for
            ' example while sitting in SWITCHED_OFF_2 with SenseTrigger rejecting both ChgFlg25
            ' and ChgFlg26; the state stays unchanged.
            RetValue = False
            Exit Sub
        End If
    End Sub

#End Region
End Class
End Namespace

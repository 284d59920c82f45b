' Handles timer expiries for a hierarchical state machine and lets its state fields be set from
' strings by attribute name. Each timer entry point stops its own timer and takes the RtsBusy
' lock. It then passes the event down through the top-level state and into the active sub-region,
' and calls RtsRunToCompletion until that reports no more work, before unlocking. The switched-on
' and switched-off handlers act only when Mem_Last_Detected_Channel_State holds the opposite
' value, so d7out_Detected_Channel_State is written only on a real change. Exit helpers record
' each left state's identifier once in OperatedStates.
Option Strict Off
Option Explicit On

Imports SimSupport
Imports SMSupport
Imports SySimFWK

Namespace NEW_LS_Components
Partial Public Class F_Detect_Input_Channel_State
    Implements SMQueued


    ''' <summary>
    ''' Compares Name with each of the five supported attribute names and passes the matching field,
    ''' its enum type name and its Type to TypeConverterBase.ConvertFromString. The names are
    ''' distinct, so at most one branch runs. RetValue receives that call's result, or 0 when Name
    ''' matches none of them.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Detect_Input_Channel_State)
        Dim ret As Integer = 0

        ' The top-level state field decides which of the three detection sub-regions is active, so
        ' the timer dispatchers below read it before they look at any substate field.
        If Name = "RtsCurrent_F_Detect_Input_Channel_State" Then
            ret = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Detect_Input_Channel_State, Value, "RtsF_Detect_Input_Channel_State_States", GetType(RtsF_Detect_Input_Channel_State_States))
        End If


        If Name = "RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE" Then
            ret = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE, Value, "RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States", GetType(RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States))
        End If


        If Name = "RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE" Then
            ret = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE, Value, "RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States", GetType(RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States))
        End If


        If Name = "RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE" Then
            ret = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE, Value, "RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States", GetType(RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States))
        End If


        ' The busy semaphore is converted like the state fields, using its own type name and Type
        ' instead of a generated state enum.
        If Name = "RtsBusy" Then
            ret = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
        End If

        ' RetValue is written only here, once all comparisons are done, so an unknown Name still
        ' sets it to a defined 0.
        RetValue = ret

    End Sub

    ''' <summary>
    ''' Handles expiry of the antivalent SWITCHED_ON timer. Stopping the timer first keeps a later
    ''' expiry from being queued while this one is handled. The busy lock is held over both the
    ''' dispatch and the run-to-completion loop, so other events guarded by RtsBusy never see a
    ''' half-finished step.
    ''' </summary>
    Private Sub RtsSWITCHED_ON_Timer1()
        RtsStopTimer(RtsAttSWITCHED_ON_Timer1)

        Dim CompletionFlag As Boolean = False

        RtsLock(RtsBusy)

        RtsSWITCHED_ON_Timer1_In_F_Detect_Input_Channel_State(CompletionFlag)
        ' The flag is forced True whatever the dispatch returned, so RtsRunToCompletion runs at
        ' least once even if no state took the event. The loop ends only when RtsRunToCompletion
        ' sets the flag to False.
        CompletionFlag = True
        While CompletionFlag
            RtsRunToCompletion(CompletionFlag, False)
        End While

        ' The unlock must stay after the loop. Moving it earlier would let another event enter
        ' while follow-on transitions are still running.
        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Handles expiry of the antivalent SWITCHED_OFF timer, using the same stop, lock, dispatch,
    ''' drain and unlock sequence as the SWITCHED_ON handler.
    ''' </summary>
    Private Sub RtsSWITCHED_OFF_Timer1()
        RtsStopTimer(RtsAttSWITCHED_OFF_Timer1)

        Dim CompletionFlag As Boolean = False

        RtsLock(RtsBusy)

        RtsSWITCHED_OFF_Timer1_In_F_Detect_Input_Channel_State(CompletionFlag)
        CompletionFlag = True
        While CompletionFlag
            RtsRunToCompletion(CompletionFlag, False)
        End While

        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Handles expiry of the antivalent operational-disturbed timer. The leaf handler it reaches
    ''' moves the region from OPERATIONL_DISTURBED into DISTURBED.
    ''' </summary>
    Private Sub RtsOPERATIONL_DISTURBED_Timer1()
        RtsStopTimer(RtsAttOPERATIONL_DISTURBED_Timer1)

        Dim CompletionFlag As Boolean = False

        RtsLock(RtsBusy)

        RtsOPERATIONL_DISTURBED_Timer1_In_F_Detect_Input_Channel_State(CompletionFlag)
        CompletionFlag = True
        While CompletionFlag
            RtsRunToCompletion(CompletionFlag, False)
        End While

        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Handles expiry of the equivalent-channel SWITCHED_ON_1 timer, with the same locking and
    ''' run-to-completion order as the other handlers.
    ''' </summary>
    Private Sub RtsSWITCHED_ON_1_Timer1()
        RtsStopTimer(RtsAttSWITCHED_ON_1_Timer1)

        Dim CompletionFlag As Boolean = False

        RtsLock(RtsBusy)

        RtsSWITCHED_ON_1_Timer1_In_F_Detect_Input_Channel_State(CompletionFlag)
        CompletionFlag = True
        While CompletionFlag
            RtsRunToCompletion(CompletionFlag, False)
        End While

        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Handles expiry of the equivalent-channel SWITCHED_OFF_1 timer, with the same locking and
    ''' run-to-completion order.
    ''' </summary>
    Private Sub RtsSWITCHED_OFF_1_Timer1()
        RtsStopTimer(RtsAttSWITCHED_OFF_1_Timer1)

        Dim CompletionFlag As Boolean = False

        RtsLock(RtsBusy)

        RtsSWITCHED_OFF_1_Timer1_In_F_Detect_Input_Channel_State(CompletionFlag)
        CompletionFlag = True
        While CompletionFlag
            RtsRunToCompletion(CompletionFlag, False)
        End While

        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Handles expiry of the equivalent-channel OPERATIONL_DISTURBED_1 timer. Its leaf handler
    ''' moves into DISTURBED_1.
    ''' </summary>
    Private Sub RtsOPERATIONL_DISTURBED_1_Timer1()
        RtsStopTimer(RtsAttOPERATIONL_DISTURBED_1_Timer1)

        Dim CompletionFlag As Boolean = False

        RtsLock(RtsBusy)

        RtsOPERATIONL_DISTURBED_1_Timer1_In_F_Detect_Input_Channel_State(CompletionFlag)
        CompletionFlag = True
        While CompletionFlag
            RtsRunToCompletion(CompletionFlag, False)
        End While

        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Handles expiry of the single-channel SWITCHED_ON_2 timer, with the same locking and
    ''' run-to-completion order.
    ''' </summary>
    Private Sub RtsSWITCHED_ON_2_Timer1()
        RtsStopTimer(RtsAttSWITCHED_ON_2_Timer1)

        Dim CompletionFlag As Boolean = False

        RtsLock(RtsBusy)

        RtsSWITCHED_ON_2_Timer1_In_F_Detect_Input_Channel_State(CompletionFlag)
        CompletionFlag = True
        While CompletionFlag
            RtsRunToCompletion(CompletionFlag, False)
        End While

        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Handles expiry of the single-channel SWITCHED_OFF_2 timer, with the same locking and
    ''' run-to-completion order.
    ''' </summary>
    Private Sub RtsSWITCHED_OFF_2_Timer1()
        RtsStopTimer(RtsAttSWITCHED_OFF_2_Timer1)

        Dim CompletionFlag As Boolean = False

        RtsLock(RtsBusy)

        RtsSWITCHED_OFF_2_Timer1_In_F_Detect_Input_Channel_State(CompletionFlag)
        CompletionFlag = True
        While CompletionFlag
            RtsRunToCompletion(CompletionFlag, False)
        End While

        RtsUnlock(RtsBusy)

    End Sub


    ''' <summary>
    ''' Top-level dispatcher. It forwards the event only while the antivalent sub-region is the
    ''' active top-level state. In any other top-level state the event is not taken and RetValue
    ''' ends False.
    ''' </summary>
    Private Sub RtsSWITCHED_ON_Timer1_In_F_Detect_Input_Channel_State(ByRef RetValue As Boolean)

        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE Then
            RtsSWITCHED_ON_Timer1_In_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(RetValue)
            ' A True result from the substate means it took the event, so no other handler at this
            ' level is tried.
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Leaf handler. It acts only in substate SWITCHED_ON with the remembered state "Switched_Off":
    ''' it notifies, drives the output to "Switched_On" and updates the memory. If the memory
    ''' already reads "Switched_On", it returns False and leaves the output untouched. The substate
    ''' itself is not changed here.
    ''' </summary>
    Private Sub RtsSWITCHED_ON_Timer1_In_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(ByRef RetValue As Boolean)

        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON Then
            If Mem_Last_Detected_Channel_State = "Switched_Off" Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Info, "2e74d542-ad70-4b3c-a344-1979c11ddf08", 0, SimPrimitives.NullString)
                d7out_Detected_Channel_State.SetValue("Switched_On")
                ' The memory is updated right after the output so both hold the same value. A
                ' second expiry in the same substate then fails the check above and is not taken.
                Mem_Last_Detected_Channel_State = "Switched_On"
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Forwards the SWITCHED_OFF expiry only while the antivalent sub-region is active at top
    ''' level; otherwise it returns False.
    ''' </summary>
    Private Sub RtsSWITCHED_OFF_Timer1_In_F_Detect_Input_Channel_State(ByRef RetValue As Boolean)

        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE Then
            RtsSWITCHED_OFF_Timer1_In_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Mirror of the SWITCHED_ON leaf. For example, substate SWITCHED_OFF with memory "Switched_On"
    ''' gives output "Switched_Off", memory "Switched_Off" and True. With memory already
    ''' "Switched_Off", nothing changes and it returns False.
    ''' </summary>
    Private Sub RtsSWITCHED_OFF_Timer1_In_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(ByRef RetValue As Boolean)

        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF Then
            If Mem_Last_Detected_Channel_State = "Switched_On" Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Info, "43e5ce65-8bf9-48ec-a033-0a50801bfcad", 0, SimPrimitives.NullString)
                d7out_Detected_Channel_State.SetValue("Switched_Off")
                Mem_Last_Detected_Channel_State = "Switched_Off"
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Forwards the disturbed-timer expiry only while the antivalent sub-region is active at top
    ''' level.
    ''' </summary>
    Private Sub RtsOPERATIONL_DISTURBED_Timer1_In_F_Detect_Input_Channel_State(ByRef RetValue As Boolean)

        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE Then
            RtsOPERATIONL_DISTURBED_Timer1_In_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Unlike the switched handlers, this one does not check the remembered channel state. Being in
    ''' OPERATIONL_DISTURBED is enough to fire the transition.
    ''' </summary>
    Private Sub RtsOPERATIONL_DISTURBED_Timer1_In_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(ByRef RetValue As Boolean)

        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED Then
            ' Exit runs before the notification, and entry into DISTURBED runs after it, so the
            ' old state's exit actions finish before the new state's entry actions begin.
            RtsExit_OPERATIONL_DISTURBED()
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Info, "ec1372e9-d8f2-4dd1-b25a-b998c57abe8b", 0, SimPrimitives.NullString)
            RtsEnter_DISTURBED()
            RetValue = True
            Exit Sub
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Equivalent-channel counterpart of the antivalent SWITCHED_ON dispatcher. It is gated on the
    ''' equivalent top-level state.
    ''' </summary>
    Private Sub RtsSWITCHED_ON_1_Timer1_In_F_Detect_Input_Channel_State(ByRef RetValue As Boolean)

        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE Then
            RtsSWITCHED_ON_1_Timer1_In_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Fires only in SWITCHED_ON_1 with the memory at "Switched_Off", then sets output and memory
    ''' to "Switched_On". Otherwise it returns False without side effects.
    ''' </summary>
    Private Sub RtsSWITCHED_ON_1_Timer1_In_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(ByRef RetValue As Boolean)

        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_1 Then
            If Mem_Last_Detected_Channel_State = "Switched_Off" Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Info, "4d210701-3be2-4090-aa02-6368d2fefb02", 0, SimPrimitives.NullString)
                d7out_Detected_Channel_State.SetValue("Switched_On")
                Mem_Last_Detected_Channel_State = "Switched_On"
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Equivalent-channel SWITCHED_OFF_1 dispatcher. It returns False unless the equivalent
    ''' sub-region is active.
    ''' </summary>
    Private Sub RtsSWITCHED_OFF_1_Timer1_In_F_Detect_Input_Channel_State(ByRef RetValue As Boolean)

        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE Then
            RtsSWITCHED_OFF_1_Timer1_In_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Fires only in SWITCHED_OFF_1 with the memory at "Switched_On", then sets output and memory
    ''' to "Switched_Off".
    ''' </summary>
    Private Sub RtsSWITCHED_OFF_1_Timer1_In_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(ByRef RetValue As Boolean)

        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_1 Then
            If Mem_Last_Detected_Channel_State = "Switched_On" Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Info, "e80232e5-92da-41a9-a0e5-53e6bed043fb", 0, SimPrimitives.NullString)
                d7out_Detected_Channel_State.SetValue("Switched_Off")
                Mem_Last_Detected_Channel_State = "Switched_Off"
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Equivalent-channel disturbed dispatcher. It forwards only while the equivalent sub-region is
    ''' active at top level.
    ''' </summary>
    Private Sub RtsOPERATIONL_DISTURBED_1_Timer1_In_F_Detect_Input_Channel_State(ByRef RetValue As Boolean)

        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE Then
            RtsOPERATIONL_DISTURBED_1_Timer1_In_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Leaves OPERATIONL_DISTURBED_1 and enters DISTURBED_1 in the same exit, notify, enter order,
    ''' with no memory check.
    ''' </summary>
    Private Sub RtsOPERATIONL_DISTURBED_1_Timer1_In_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(ByRef RetValue As Boolean)

        If RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED_1 Then
            RtsExit_OPERATIONL_DISTURBED_1()
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Info, "91144879-4f07-4e42-a839-55c27887e566", 0, SimPrimitives.NullString)
            RtsEnter_DISTURBED_1()
            RetValue = True
            Exit Sub
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Single-channel SWITCHED_ON_2 dispatcher. It is gated on the single-channel top-level state.
    ''' </summary>
    Private Sub RtsSWITCHED_ON_2_Timer1_In_F_Detect_Input_Channel_State(ByRef RetValue As Boolean)

        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE Then
            RtsSWITCHED_ON_2_Timer1_In_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Fires only in SWITCHED_ON_2 with the memory at "Switched_Off", then sets output and memory
    ''' to "Switched_On".
    ''' </summary>
    Private Sub RtsSWITCHED_ON_2_Timer1_In_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(ByRef RetValue As Boolean)

        If RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_2 Then
            If Mem_Last_Detected_Channel_State = "Switched_Off" Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Info, "383cee29-b550-4696-bd8a-41a77e1d57c4", 0, SimPrimitives.NullString)
                d7out_Detected_Channel_State.SetValue("Switched_On")
                Mem_Last_Detected_Channel_State = "Switched_On"
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Single-channel SWITCHED_OFF_2 dispatcher. It returns False unless the single-channel
    ''' sub-region is active.
    ''' </summary>
    Private Sub RtsSWITCHED_OFF_2_Timer1_In_F_Detect_Input_Channel_State(ByRef RetValue As Boolean)

        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE Then
            RtsSWITCHED_OFF_2_Timer1_In_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Fires only in SWITCHED_OFF_2 with the memory at "Switched_On", then sets output and memory
    ''' to "Switched_Off".
    ''' </summary>
    Private Sub RtsSWITCHED_OFF_2_Timer1_In_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE(ByRef RetValue As Boolean)

        If RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_2 Then
            If Mem_Last_Detected_Channel_State = "Switched_On" Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Info, "e4cea20e-6b17-41e1-9d81-9324495817ad", 0, SimPrimitives.NullString)
                d7out_Detected_Channel_State.SetValue("Switched_Off")
                Mem_Last_Detected_Channel_State = "Switched_Off"
                RetValue = True
                Exit Sub
            End If
        End If


        RetValue = False

    End Sub

    ''' <summary>
    ''' Only records the state identifier. Each entry ends in "|", so an empty OperatedStates
    ''' becomes one identifier plus "|". A second exit finds that entry and leaves the string
    ''' unchanged.
    ''' </summary>
    Private Sub RtsExitSSOf_CHANNEL_CONFIGURATION()
        '*** Strings to avoid duplicate entries in the State History (example: A|B|A)
        If Not OperatedStates.Contains("33b54981-6995-4814-bccf-d1ec360f6ed1|") Then
            ' The trailing separator is stored with the identifier so later entries stay delimited
            ' in the accumulated string.
            OperatedStates = String.Concat(OperatedStates, "33b54981-6995-4814-bccf-d1ec360f6ed1|")
        End If

    End Sub

    ''' <summary>
    ''' Exits the antivalent sub-region. It records its identifier once, runs the exit routine of
    ''' whichever substate is active, and then marks the region as inactive.
    ''' </summary>
    Private Sub RtsExitSSOf_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        '*** Strings to avoid duplicate entries in the State History (example: A|B|A)
        If Not OperatedStates.Contains("e5b5ff5d-1f01-430f-8cc4-e753f20e8bcc|") Then
            OperatedStates = String.Concat(OperatedStates, "e5b5ff5d-1f01-430f-8cc4-e753f20e8bcc|")
        End If
        ' Only the four listed substates have exit routines. Any other value, such as the region
        ' already being marked inactive, runs no exit action.
        Select Case RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
            Case RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON
                RtsExit_SWITCHED_ON()
            Case RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF
                RtsExit_SWITCHED_OFF()
            Case RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED
                RtsExit_OPERATIONL_DISTURBED()
            Case RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED
                RtsExit_DISTURBED()
        End Select
        ' Resetting to the not-in value after the substate exit makes a repeated region exit skip
        ' the substate exit routines. It also makes the leaf timer handlers for this region fail
        ' their substate check.
        RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_NotIn_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE

    End Sub

End Class
End Namespace

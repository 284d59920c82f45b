' Runs the exit actions and default (initial) transitions of a hierarchical state machine that
' classifies an input channel from latched input values. Each exit routine acts only when its
' region's current-substate variable matches the state being left: it emits a notification, exits
' any nested substates, then stops that state's timer where one exists. Each of the three default
' routines enters its composite detection state and picks an initial substate from the latched
' values of D11in_State_RIC and D22in_State_VIC. When it picks a switched substate, it first
' writes "Switched_On" or "Switched_Off" to d7out_Detected_Channel_State and
' Mem_Last_Detected_Channel_State. A shared attribute reader returns the current-state variables
' and the busy semaphore as strings, looked up by name.
Option Strict Off
Option Explicit On

Imports System.Math
Imports SySimFWK
Imports SimSupport.SimPrimitives
Imports SMSupport
Imports SMSupport.RtsBase
Imports VBSimLibs
Namespace NEW_LS_Components
Partial Public Class F_Detect_Input_Channel_State
	Implements SMQueued

    ''' <summary>
    ''' Guarded by the antivalent region's current substate, so calling it while that region is
    ''' elsewhere does nothing. Nested substates are exited before this state's timer is stopped.
    ''' </summary>
    Private Sub RtsExit_OPERATIONL_DISTURBED()
        If (RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED) Then
            RtsNotify(Me, NotifyEnum.RtsCall, "39888c21-14af-474d-83b9-c90e88bd18d4", 0, NullString)
            RtsExitSSOf_OPERATIONL_DISTURBED()
            RtsStopTimer(RtsAttOPERATIONL_DISTURBED_Timer1)
        End If
    End Sub
    ''' <summary>
    ''' Same guarded pattern as the other exits, but this state has no timer, so only the
    ''' notification and the nested exit run.
    ''' </summary>
    Private Sub RtsExit_DISTURBED()
        If (RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED) Then
            RtsNotify(Me, NotifyEnum.RtsCall, "d6131873-4d3b-4641-890b-e78abf13a658", 0, NullString)
            RtsExitSSOf_DISTURBED()
        End If
    End Sub
    ''' <summary>
    ''' Exit for the equivalent region's SWITCHED_ON_1, checked against that region's own
    ''' current-substate variable rather than the antivalent one.
    ''' </summary>
    Private Sub RtsExit_SWITCHED_ON_1()
        If (RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_1) Then
            RtsNotify(Me, NotifyEnum.RtsCall, "d4cbf606-595c-4958-b57b-9a5c0f8c455a", 0, NullString)
            RtsExitSSOf_SWITCHED_ON_1()
            RtsStopTimer(RtsAttSWITCHED_ON_1_Timer1)
        End If
    End Sub
    ''' <summary>
    ''' Mirrors SWITCHED_ON_1: notify, exit nested substates, then stop the SWITCHED_OFF_1 timer.
    ''' </summary>
    Private Sub RtsExit_SWITCHED_OFF_1()
        If (RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_1) Then
            RtsNotify(Me, NotifyEnum.RtsCall, "2ce7c8fb-a8dd-47a4-906e-00a5619dd3b2", 0, NullString)
            RtsExitSSOf_SWITCHED_OFF_1()
            RtsStopTimer(RtsAttSWITCHED_OFF_1_Timer1)
        End If
    End Sub
    ''' <summary>
    ''' Equivalent-region counterpart of OPERATIONL_DISTURBED, stopping its own Timer1 after the
    ''' nested exit.
    ''' </summary>
    Private Sub RtsExit_OPERATIONL_DISTURBED_1()
        If (RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED_1) Then
            RtsNotify(Me, NotifyEnum.RtsCall, "3ec45507-71b7-4411-a354-c874a051170c", 0, NullString)
            RtsExitSSOf_OPERATIONL_DISTURBED_1()
            RtsStopTimer(RtsAttOPERATIONL_DISTURBED_1_Timer1)
        End If
    End Sub
    ''' <summary>
    ''' No timer belongs to DISTURBED_1, so the exit ends after the nested substates are left.
    ''' </summary>
    Private Sub RtsExit_DISTURBED_1()
        If (RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED_1) Then
            RtsNotify(Me, NotifyEnum.RtsCall, "28bc5c42-81ec-4b51-bd91-52b06c61b8b7", 0, NullString)
            RtsExitSSOf_DISTURBED_1()
        End If
    End Sub
    ''' <summary>
    ''' Exit for the single-input region, guarded by
    ''' RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE.
    ''' </summary>
    Private Sub RtsExit_SWITCHED_ON_2()
        If (RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_2) Then
            RtsNotify(Me, NotifyEnum.RtsCall, "09da4e6b-1ed2-48b3-81e4-6910af04b9b3", 0, NullString)
            RtsExitSSOf_SWITCHED_ON_2()
            RtsStopTimer(RtsAttSWITCHED_ON_2_Timer1)
        End If
    End Sub
    ''' <summary>
    ''' Stops the SWITCHED_OFF_2 timer only after the nested substates have exited.
    ''' </summary>
    Private Sub RtsExit_SWITCHED_OFF_2()
        If (RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_2) Then
            RtsNotify(Me, NotifyEnum.RtsCall, "de7a7530-94bb-40aa-988a-4ef78fdec219", 0, NullString)
            RtsExitSSOf_SWITCHED_OFF_2()
            RtsStopTimer(RtsAttSWITCHED_OFF_2_Timer1)
        End If
    End Sub
    ''' <summary>
    ''' Like the other DISTURBED exits, there is no timer to stop here.
    ''' </summary>
    Private Sub RtsExit_DISTURBED_2()
        If (RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED_2) Then
            RtsNotify(Me, NotifyEnum.RtsCall, "95496448-ec41-4847-b0a6-ccd0a00f73d4", 0, NullString)
            RtsExitSSOf_DISTURBED_2()
        End If
    End Sub
    ''' <summary>
    ''' Default transition for antivalent detection: the composite state is entered first, and only
    ''' then is an initial substate chosen from the two latched inputs.
    ''' </summary>
    Private Sub RtsDefault_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        RtsNotify(Me, NotifyEnum.RtsPreDefault, "6f39e951-cb15-4c2d-83e1-708b50d2af9a", 0, NullString)
        RtsNotify(Me, NotifyEnum.RtsCall, "6f39e951-cb15-4c2d-83e1-708b50d2af9a", 0, NullString)
        RtsEnter_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        ' Equal inputs count as disturbed in this mode, e.g. RIC="ON", VIC="ON" leads to
        ' DISTURBED. VB's And/Or do not short-circuit, so every GetLatchedValue call in the
        ' condition is evaluated. If no branch matches, for instance a value other than ON, OFF or
        ' DISTURBED paired with OFF, no substate is entered and the outputs keep their previous
        ' values.
        If (((D11in_State_RIC.GetLatchedValue() = "OFF") And (D22in_State_VIC.GetLatchedValue() = "OFF")) Or ((D11in_State_RIC.GetLatchedValue() = "ON") And (D22in_State_VIC.GetLatchedValue() = "ON"))) Then
            ' The first notification id is shared by all four branches; the second one identifies
            ' which branch was taken.
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "4682a93a-eb1d-4176-9d1b-c8a8649c2167", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "3d23cb74-c071-4316-98ac-ee07480e9ab0", 0, NullString)
            RtsEnter_DISTURBED()
        ElseIf ((D11in_State_RIC.GetLatchedValue() = "DISTURBED") Or (D22in_State_VIC.GetLatchedValue() = "DISTURBED")) Then
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "4682a93a-eb1d-4176-9d1b-c8a8649c2167", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "21b4691b-97fe-4422-864c-a47e4ac9029a", 0, NullString)
            RtsEnter_DISTURBED()
        ElseIf ((D11in_State_RIC.GetLatchedValue() = "OFF") And (D22in_State_VIC.GetLatchedValue() = "ON")) Then
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "4682a93a-eb1d-4176-9d1b-c8a8649c2167", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "34cd149f-541b-41e8-9bb0-56e7a1e2f291", 0, NullString)
            ' The output and the remembered state are written before the substate is entered, so
            ' both already hold the new value when the entry routine runs.
            d7out_Detected_Channel_State.SetValue("Switched_Off")
            Mem_Last_Detected_Channel_State = "Switched_Off"
            RtsEnter_SWITCHED_OFF()
        ElseIf ((D11in_State_RIC.GetLatchedValue() = "ON") And (D22in_State_VIC.GetLatchedValue() = "OFF")) Then
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "4682a93a-eb1d-4176-9d1b-c8a8649c2167", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "8a7c30dd-e039-4b1e-bfa5-75065ee5fdd4", 0, NullString)
            ' Differing values select the state from RIC: RIC="ON", VIC="OFF" gives "Switched_On"
            ' and SWITCHED_ON.
            d7out_Detected_Channel_State.SetValue("Switched_On")
            Mem_Last_Detected_Channel_State = "Switched_On"
            RtsEnter_SWITCHED_ON()
        End If
    End Sub
    ''' <summary>
    ''' Default transition for equivalent detection. Here a DISTURBED input is checked first, and
    ''' differing inputs are the fault case.
    ''' </summary>
    Private Sub RtsDefault_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        RtsNotify(Me, NotifyEnum.RtsPreDefault, "048e0825-101b-490c-97c2-d66fbb305b65", 0, NullString)
        RtsNotify(Me, NotifyEnum.RtsCall, "048e0825-101b-490c-97c2-d66fbb305b65", 0, NullString)
        RtsEnter_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        If ((D11in_State_RIC.GetLatchedValue() = "DISTURBED") Or (D22in_State_VIC.GetLatchedValue() = "DISTURBED")) Then
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "5964cc8c-006b-404f-aeea-d898b82a5741", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "b8180ea9-182d-4ea0-aad7-e2419d612ab4", 0, NullString)
            RtsEnter_DISTURBED_1()
        ElseIf ((D11in_State_RIC.GetLatchedValue() = "OFF") And (D22in_State_VIC.GetLatchedValue() = "ON") Or ((D11in_State_RIC.GetLatchedValue() = "ON") And (D22in_State_VIC.GetLatchedValue() = "OFF"))) Then
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "5964cc8c-006b-404f-aeea-d898b82a5741", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "a6814cf7-c25c-4b40-8af1-6bf8e3427369", 0, NullString)
            RtsEnter_DISTURBED_1()
        ElseIf ((D11in_State_RIC.GetLatchedValue() = "OFF") And (D22in_State_VIC.GetLatchedValue() = "OFF")) Then
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "5964cc8c-006b-404f-aeea-d898b82a5741", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "15673b4b-c2e3-4fd6-b2e0-59e98444b51d", 0, NullString)
            ' Both inputs OFF: writes "Switched_Off" before entering SWITCHED_OFF_1, so the entry
            ' routine sees the updated values.
            d7out_Detected_Channel_State.SetValue("Switched_Off")
            Mem_Last_Detected_Channel_State = "Switched_Off"
            RtsEnter_SWITCHED_OFF_1()
        ElseIf ((D11in_State_RIC.GetLatchedValue() = "ON") And (D22in_State_VIC.GetLatchedValue() = "ON")) Then
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "5964cc8c-006b-404f-aeea-d898b82a5741", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "f81c30e0-1428-4fe4-a771-70a0b025525c", 0, NullString)
            ' Both inputs ON gives "Switched_On" and SWITCHED_ON_1.
            d7out_Detected_Channel_State.SetValue("Switched_On")
            Mem_Last_Detected_Channel_State = "Switched_On"
            RtsEnter_SWITCHED_ON_1()
        End If
    End Sub
    ''' <summary>
    ''' Default transition for single-input detection. Only D11in_State_RIC is read; D22in_State_VIC
    ''' has no effect on the choice.
    ''' </summary>
    Private Sub RtsDefault_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        RtsNotify(Me, NotifyEnum.RtsPreDefault, "c4485175-e53f-4d9c-a110-6c4899bffc9e", 0, NullString)
        RtsNotify(Me, NotifyEnum.RtsCall, "c4485175-e53f-4d9c-a110-6c4899bffc9e", 0, NullString)
        RtsEnter_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        ' Example: RIC="OFF" skips this branch and the next one selects "Switched_Off" and
        ' SWITCHED_OFF_2. Any value other than DISTURBED, OFF or ON enters no substate.
        If (D11in_State_RIC.GetLatchedValue() = "DISTURBED") Then
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "80ad581b-4324-42f4-ab20-dcd87dac452b", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "6ee0c9cc-f321-49fc-896b-f0c73707b95a", 0, NullString)
            RtsEnter_DISTURBED_2()
        ElseIf (D11in_State_RIC.GetLatchedValue() = "OFF") Then
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "80ad581b-4324-42f4-ab20-dcd87dac452b", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "8b692636-e78b-4928-9cbd-a7e9366ee121", 0, NullString)
            d7out_Detected_Channel_State.SetValue("Switched_Off")
            Mem_Last_Detected_Channel_State = "Switched_Off"
            RtsEnter_SWITCHED_OFF_2()
        ElseIf (D11in_State_RIC.GetLatchedValue() = "ON") Then
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "80ad581b-4324-42f4-ab20-dcd87dac452b", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsPreSaveState, "55806e22-812d-4d61-9117-d9c5ffc0a8ae", 0, NullString)
            d7out_Detected_Channel_State.SetValue("Switched_On")
            Mem_Last_Detected_Channel_State = "Switched_On"
            RtsEnter_SWITCHED_ON_2()
        End If
    End Sub
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Detect_Input_Channel_State)

    End Sub
    ''' <summary>
    ''' Looks the requested Name up against each known attribute and writes its string form into the
    ''' ByRef Value. The conversion status is returned through RetValue.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Detect_Input_Channel_State)
        ' Stays 0 when no converted attribute matches, including the "$" names, which set Value
        ' directly and never touch RtsRet.
        Dim RtsRet As Integer = 0
        If Name = "RtsCurrent_F_Detect_Input_Channel_State" Then
            ' ConvertToString fills Value from the enum field. The third argument names the type
            ' to convert from, and its Integer result becomes the returned status.
            RtsRet = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Detect_Input_Channel_State, "RtsF_Detect_Input_Channel_State_States")
        End If
        If Name = "RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE" Then
            RtsRet = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE, "RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States")
        End If
        If Name = "RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE" Then
            RtsRet = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE, "RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States")
        End If
        If Name = "RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE" Then
            RtsRet = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE, "RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States")
        End If
        If Name = "RtsBusy" Then
            ' RtsBusy is reported as an SMSupport.RtsSemaphore, so its string form comes from that
            ' type rather than from a state enum.
            RtsRet = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "RtsCurrent_F_Detect_Input_Channel_State" Then
            RtsRet = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Detect_Input_Channel_State, "RtsF_Detect_Input_Channel_State_States")
        End If
        If Name = "RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE" Then
            RtsRet = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE, "RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States")
        End If
        If Name = "RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE" Then
            RtsRet = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE, "RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States")
        End If
        If Name = "RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE" Then
            RtsRet = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE, "RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States")
        End If
        If Name = "RtsBusy" Then
            RtsRet = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        ' Fixed identifier strings for the class and its model. They are returned as given and are
        ' not converted.
        If Name = "$ClassID" Then Value = "782e9e29-0b60-427e-9a2e-eb3b44b64f6a"
        If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        If Name = "$AttributeNames" Then
            ' The list starts with the count of entries, 10 here, followed by one "|"-prefixed
            ' name per entry. A reader can split on "|" and check the leading count against the
            ' number of remaining items.
            Value = "10"
            Value &= "|RtsCurrent_F_Detect_Input_Channel_State"
            Value &= "|RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE"
            Value &= "|RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE"
            Value &= "|RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE"
            Value &= "|RtsBusy"
            Value &= "|RtsCurrent_F_Detect_Input_Channel_State"
            Value &= "|RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE"
            Value &= "|RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE"
            Value &= "|RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE"
            Value &= "|RtsBusy"
        End If
        ' Copies the status of the last conversion that ran, or 0 when none ran.
        RetValue = RtsRet
    End Sub
End Class
End Namespace

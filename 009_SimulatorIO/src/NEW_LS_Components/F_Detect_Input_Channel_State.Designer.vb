Imports SMSupport
Imports SySimFWK
Imports NEW_LS_Components
Namespace NEW_LS_Components
Partial Public Class F_Detect_Input_Channel_State
    Implements SMSupport.SMQueued


#Region "RTS members"

    Private RtsCurrent_F_Detect_Input_Channel_State As RtsF_Detect_Input_Channel_State_States
    Private RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE As RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States
    Private RtsAttSWITCHED_ON_Timer1 As RtsTimer
    Private RtsAttSWITCHED_OFF_Timer1 As RtsTimer
    Private RtsAttOPERATIONL_DISTURBED_Timer1 As RtsTimer
    Private RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE As RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States
    Private RtsAttSWITCHED_ON_1_Timer1 As RtsTimer
    Private RtsAttSWITCHED_OFF_1_Timer1 As RtsTimer
    Private RtsAttOPERATIONL_DISTURBED_1_Timer1 As RtsTimer
    Private RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE As RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States
    Private RtsAttSWITCHED_ON_2_Timer1 As RtsTimer
    Private RtsAttSWITCHED_OFF_2_Timer1 As RtsTimer
    Private RtsBusy As RtsSemaphore

#End Region

#Region "RTCM members"

    Private CurrentTime As SMSupport.Time

#End Region

#Region "ports"

    Protected D6in_Con_tmax_Switching_Period As SySimFWK.OInputPort(Of Integer)
    Protected d7out_Detected_Channel_State As SySimFWK.OOutputPort(Of String)
    Protected D44in_Con_t_Message_Delay_Time_ON As SySimFWK.OInputPort(Of Integer)
    Protected D55in_Con_t_Message_Delay_Time_OFF As SySimFWK.OInputPort(Of Integer)

#End Region

#Region "following objects are distributed to SynchronizationContexts"

    Private Mem_Last_Detected_Channel_State As String

#End Region

#Region "following code may be modified"

#End Region

    Public Sub SMGInitialize(Optional SingleStep As Boolean = False)
        SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimSupport.SimPrimitives.SimInitialize()
        CurrentTime = Nothing
        SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.Register, "782e9e29-0b60-427e-9a2e-eb3b44b64f6a", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        SMSupport.RtsBase.RtsLock(RtsBusy)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttSWITCHED_ON_Timer1)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttSWITCHED_OFF_Timer1)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttOPERATIONL_DISTURBED_Timer1)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttSWITCHED_ON_1_Timer1)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttSWITCHED_OFF_1_Timer1)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttOPERATIONL_DISTURBED_1_Timer1)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttSWITCHED_ON_2_Timer1)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttSWITCHED_OFF_2_Timer1)
        RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_NotIn_F_Detect_Input_Channel_State
        RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_NotIn_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
        RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_NotIn_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
        RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_NotIn_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub SMGTerminate()
        SimSupport.SimPrimitives.RtsUnregister(Me)
    End Sub

    Private Sub RtsEnter_CHANNEL_CONFIGURATION()
        If Not OperatedStates.Contains("33b54981-6995-4814-bccf-d1ec360f6ed1|") Then OperatedStates &= "33b54981-6995-4814-bccf-d1ec360f6ed1|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "33b54981-6995-4814-bccf-d1ec360f6ed1", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("33b54981-6995-4814-bccf-d1ec360f6ed1", "CHANNEL_CONFIGURATION")
        RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_CHANNEL_CONFIGURATION
    End Sub

    Private Sub RtsEnter_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        If Not OperatedStates.Contains("e5b5ff5d-1f01-430f-8cc4-e753f20e8bcc|") Then OperatedStates &= "e5b5ff5d-1f01-430f-8cc4-e753f20e8bcc|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "e5b5ff5d-1f01-430f-8cc4-e753f20e8bcc", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("e5b5ff5d-1f01-430f-8cc4-e753f20e8bcc", "DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE")
        RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
    End Sub

    Private Sub RtsEnter_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        If Not OperatedStates.Contains("72b67330-ba2f-48da-994f-b5844e4614bc|") Then OperatedStates &= "72b67330-ba2f-48da-994f-b5844e4614bc|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "72b67330-ba2f-48da-994f-b5844e4614bc", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("72b67330-ba2f-48da-994f-b5844e4614bc", "DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE")
        RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
    End Sub

    Private Sub RtsEnter_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        If Not OperatedStates.Contains("5e4ed76b-9cb2-4cbe-a546-1577109b6eab|") Then OperatedStates &= "5e4ed76b-9cb2-4cbe-a546-1577109b6eab|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "5e4ed76b-9cb2-4cbe-a546-1577109b6eab", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("5e4ed76b-9cb2-4cbe-a546-1577109b6eab", "DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE")
        RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
    End Sub

    Private Sub RtsEnter_SWITCHED_ON()
        If Not OperatedStates.Contains("40c14e01-c836-4ea7-be73-b205b5e9b0c2|") Then OperatedStates &= "40c14e01-c836-4ea7-be73-b205b5e9b0c2|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "40c14e01-c836-4ea7-be73-b205b5e9b0c2", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("40c14e01-c836-4ea7-be73-b205b5e9b0c2", "DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE::SWITCHED_ON")
        RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON
        SMSupport.RtsBase.RtsStartTimer(RtsAttSWITCHED_ON_Timer1, D44in_Con_t_Message_Delay_Time_ON.GetLatchedValue(), CurrentTime)
    End Sub

    Private Sub RtsEnter_SWITCHED_OFF()
        If Not OperatedStates.Contains("b4163b5d-e185-4e0e-857c-6c8ee41f50a7|") Then OperatedStates &= "b4163b5d-e185-4e0e-857c-6c8ee41f50a7|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "b4163b5d-e185-4e0e-857c-6c8ee41f50a7", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("b4163b5d-e185-4e0e-857c-6c8ee41f50a7", "DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE::SWITCHED_OFF")
        RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF
        SMSupport.RtsBase.RtsStartTimer(RtsAttSWITCHED_OFF_Timer1, D55in_Con_t_Message_Delay_Time_OFF.GetLatchedValue(), CurrentTime)
    End Sub

    Private Sub RtsEnter_OPERATIONL_DISTURBED()
        If Not OperatedStates.Contains("39888c21-14af-474d-83b9-c90e88bd18d4|") Then OperatedStates &= "39888c21-14af-474d-83b9-c90e88bd18d4|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "39888c21-14af-474d-83b9-c90e88bd18d4", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("39888c21-14af-474d-83b9-c90e88bd18d4", "DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE::OPERATIONL_DISTURBED")
        RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED
        SMSupport.RtsBase.RtsStartTimer(RtsAttOPERATIONL_DISTURBED_Timer1, D6in_Con_tmax_Switching_Period.GetLatchedValue(), CurrentTime)
    End Sub

    Private Sub RtsEnter_DISTURBED()
        If Not OperatedStates.Contains("d6131873-4d3b-4641-890b-e78abf13a658|") Then OperatedStates &= "d6131873-4d3b-4641-890b-e78abf13a658|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "d6131873-4d3b-4641-890b-e78abf13a658", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("d6131873-4d3b-4641-890b-e78abf13a658", "DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE::DISTURBED")
        RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED
        d7out_Detected_Channel_State.SetValue("Disturbed")
        Mem_Last_Detected_Channel_State = "Disturbed"
    End Sub

    Private Sub RtsEnter_SWITCHED_ON_1()
        If Not OperatedStates.Contains("d4cbf606-595c-4958-b57b-9a5c0f8c455a|") Then OperatedStates &= "d4cbf606-595c-4958-b57b-9a5c0f8c455a|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "d4cbf606-595c-4958-b57b-9a5c0f8c455a", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("d4cbf606-595c-4958-b57b-9a5c0f8c455a", "DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE::SWITCHED_ON")
        RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_1
        SMSupport.RtsBase.RtsStartTimer(RtsAttSWITCHED_ON_1_Timer1, D44in_Con_t_Message_Delay_Time_ON.GetLatchedValue(), CurrentTime)
    End Sub

    Private Sub RtsEnter_SWITCHED_OFF_1()
        If Not OperatedStates.Contains("2ce7c8fb-a8dd-47a4-906e-00a5619dd3b2|") Then OperatedStates &= "2ce7c8fb-a8dd-47a4-906e-00a5619dd3b2|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "2ce7c8fb-a8dd-47a4-906e-00a5619dd3b2", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("2ce7c8fb-a8dd-47a4-906e-00a5619dd3b2", "DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE::SWITCHED_OFF")
        RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_1
        SMSupport.RtsBase.RtsStartTimer(RtsAttSWITCHED_OFF_1_Timer1, D55in_Con_t_Message_Delay_Time_OFF.GetLatchedValue(), CurrentTime)
    End Sub

    Private Sub RtsEnter_OPERATIONL_DISTURBED_1()
        If Not OperatedStates.Contains("3ec45507-71b7-4411-a354-c874a051170c|") Then OperatedStates &= "3ec45507-71b7-4411-a354-c874a051170c|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "3ec45507-71b7-4411-a354-c874a051170c", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("3ec45507-71b7-4411-a354-c874a051170c", "DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE::OPERATIONL_DISTURBED")
        RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED_1
        SMSupport.RtsBase.RtsStartTimer(RtsAttOPERATIONL_DISTURBED_1_Timer1, D6in_Con_tmax_Switching_Period.GetLatchedValue(), CurrentTime)
    End Sub

    Private Sub RtsEnter_DISTURBED_1()
        If Not OperatedStates.Contains("28bc5c42-81ec-4b51-bd91-52b06c61b8b7|") Then OperatedStates &= "28bc5c42-81ec-4b51-bd91-52b06c61b8b7|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "28bc5c42-81ec-4b51-bd91-52b06c61b8b7", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("28bc5c42-81ec-4b51-bd91-52b06c61b8b7", "DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE::DISTURBED")
        RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED_1
        d7out_Detected_Channel_State.SetValue("Disturbed")
        Mem_Last_Detected_Channel_State = "Disturbed"
    End Sub

    Private Sub RtsEnter_SWITCHED_ON_2()
        If Not OperatedStates.Contains("09da4e6b-1ed2-48b3-81e4-6910af04b9b3|") Then OperatedStates &= "09da4e6b-1ed2-48b3-81e4-6910af04b9b3|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "09da4e6b-1ed2-48b3-81e4-6910af04b9b3", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("09da4e6b-1ed2-48b3-81e4-6910af04b9b3", "DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE::SWITCHED_ON")
        RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_2
        SMSupport.RtsBase.RtsStartTimer(RtsAttSWITCHED_ON_2_Timer1, D44in_Con_t_Message_Delay_Time_ON.GetLatchedValue(), CurrentTime)
    End Sub

    Private Sub RtsEnter_SWITCHED_OFF_2()
        If Not OperatedStates.Contains("de7a7530-94bb-40aa-988a-4ef78fdec219|") Then OperatedStates &= "de7a7530-94bb-40aa-988a-4ef78fdec219|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "de7a7530-94bb-40aa-988a-4ef78fdec219", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("de7a7530-94bb-40aa-988a-4ef78fdec219", "DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE::SWITCHED_OFF")
        RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_2
        SMSupport.RtsBase.RtsStartTimer(RtsAttSWITCHED_OFF_2_Timer1, D55in_Con_t_Message_Delay_Time_OFF.GetLatchedValue(), CurrentTime)
    End Sub

    Private Sub RtsEnter_DISTURBED_2()
        If Not OperatedStates.Contains("95496448-ec41-4847-b0a6-ccd0a00f73d4|") Then OperatedStates &= "95496448-ec41-4847-b0a6-ccd0a00f73d4|"
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "95496448-ec41-4847-b0a6-ccd0a00f73d4", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("95496448-ec41-4847-b0a6-ccd0a00f73d4", "DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE::DISTURBED")
        RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED_2
        d7out_Detected_Channel_State.SetValue("Disturbed")
        Mem_Last_Detected_Channel_State = "Disturbed"
    End Sub

    Private Sub RtsExit_CHANNEL_CONFIGURATION()
        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_CHANNEL_CONFIGURATION Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ExitState, "33b54981-6995-4814-bccf-d1ec360f6ed1", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_CHANNEL_CONFIGURATION()
        End If
    End Sub

    Private Sub RtsExit_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ExitState, "e5b5ff5d-1f01-430f-8cc4-e753f20e8bcc", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        End If
    End Sub

    Private Sub RtsExit_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ExitState, "72b67330-ba2f-48da-994f-b5844e4614bc", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        End If
    End Sub

    Private Sub RtsExit_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        If RtsCurrent_F_Detect_Input_Channel_State = RtsF_Detect_Input_Channel_State_States.RtsF_Detect_Input_Channel_State_States_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ExitState, "5e4ed76b-9cb2-4cbe-a546-1577109b6eab", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
        End If
    End Sub

    Private Sub RtsExit_SWITCHED_ON()
        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ExitState, "40c14e01-c836-4ea7-be73-b205b5e9b0c2", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_SWITCHED_ON()
            SMSupport.RtsBase.RtsStopTimer(RtsAttSWITCHED_ON_Timer1)
        End If
    End Sub

    Private Sub RtsExit_SWITCHED_OFF()
        If RtsCurrent_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ExitState, "b4163b5d-e185-4e0e-857c-6c8ee41f50a7", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_SWITCHED_OFF()
            SMSupport.RtsBase.RtsStopTimer(RtsAttSWITCHED_OFF_Timer1)
        End If
    End Sub
End Class
End Namespace

' Models a state machine that reports the states of two logical input channels and two logical
' output channels, driven by a simulation framework through SMGInitialize, SMQueueStep and
' SMGTerminate. Each step first completes the initial transition into
' INTERFACE_CONNECTION_NOT_ESTABLISHED, then dispatches queued messages, then evaluates change
' events. A Start_Status_Report message sends one full report of both channel pairs and enters
' REPORTING_LOGICAL_CHANNEL_STATES. Change events detect rising edges in conditions over the
' latched port strings and set ChgFlg fields. RtsRunToCompletion consumes those flags one
' transition at a time, sending channel messages on p20out or falling back to the waiting state
' when the connection turns non-established.
Option Strict Off
Option Explicit On

Imports SMSupport
Imports SimSupport
Imports SySimFWK

Namespace NEW_LS_Components
''' <summary>
''' Implements SMQueued so the framework can reach its queue through GetQueue. The machine is held
''' in three enum fields: one for the top level, and one for each of the two regions inside
''' REPORTING_LOGICAL_CHANNEL_STATES. Both regions are active at once while that state is current.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> Public Class F_SCI_IO_Report
    Implements SMQueued
    ''' <summary>
    ''' Maps two output-channel state strings to a Msg_State_Of_Output_Channels on p20out and
    ''' records the pair in the Mem_Last_Reported_Output fields, which the ChgFlg12 branch of
    ''' RtsRunToCompletion later compares against. Only the four pairings of
    ''' Not_Physically_Disturbed and Physically_Disturbed are handled. Any other string matches no
    ''' branch, so nothing is sent and the remembered pair stays as it was.
    ''' </summary>
    Public Sub cOp1_Initial_Report_Status_Ouput_Channel_States(Output_Channel_State1 As String, Output_Channel_StateN As String)
        ' Example: ("Physically_Disturbed", "Not_Physically_Disturbed") fails this branch and the
        ' next and matches the third. That branch sends (Physically_Disturbed,
        ' Not_Physically_Disturbed) and stores the same two strings.
        If Output_Channel_State1 = "Not_Physically_Disturbed" And Output_Channel_StateN = "Not_Physically_Disturbed" Then
            p20out.SendEvent(New Msg_State_Of_Output_Channels(OutputChannelDisturbanceState.Not_Physically_Disturbed, OutputChannelDisturbanceState.Not_Physically_Disturbed))
            ' The stored strings are exactly the matched ones, so the ChgFlg12 guard sees equality
            ' with the latched ports until one of them changes.
            Mem_Last_Reported_Output_Channel_State1 = "Not_Physically_Disturbed"
            Mem_Last_Reported_Output_Channel_StateN = "Not_Physically_Disturbed"
        ElseIf Output_Channel_State1 = "Physically_Disturbed" And Output_Channel_StateN = "Physically_Disturbed" Then
            p20out.SendEvent(New Msg_State_Of_Output_Channels(OutputChannelDisturbanceState.Physically_Disturbed, OutputChannelDisturbanceState.Physically_Disturbed))
            Mem_Last_Reported_Output_Channel_State1 = "Physically_Disturbed"
            Mem_Last_Reported_Output_Channel_StateN = "Physically_Disturbed"
        ElseIf Output_Channel_State1 = "Physically_Disturbed" And Output_Channel_StateN = "Not_Physically_Disturbed" Then
            p20out.SendEvent(New Msg_State_Of_Output_Channels(OutputChannelDisturbanceState.Physically_Disturbed, OutputChannelDisturbanceState.Not_Physically_Disturbed))
            Mem_Last_Reported_Output_Channel_State1 = "Physically_Disturbed"
            Mem_Last_Reported_Output_Channel_StateN = "Not_Physically_Disturbed"
        ElseIf Output_Channel_State1 = "Not_Physically_Disturbed" And Output_Channel_StateN = "Physically_Disturbed" Then
            p20out.SendEvent(New Msg_State_Of_Output_Channels(OutputChannelDisturbanceState.Not_Physically_Disturbed, OutputChannelDisturbanceState.Physically_Disturbed))
            Mem_Last_Reported_Output_Channel_State1 = "Not_Physically_Disturbed"
            Mem_Last_Reported_Output_Channel_StateN = "Physically_Disturbed"
        End If
    End Sub
    ''' <summary>
    ''' Same scheme as cOp1_Initial_Report_Status_Ouput_Channel_States, applied to the input pair.
    ''' All nine pairings of Switched_On, Switched_Off and Disturbed send one
    ''' Msg_State_Of_Input_Channels on p20out and store the pair in the Mem_Last_Reported_Input
    ''' fields used by the ChgFlg2 guard. A pair containing any other string sends nothing and
    ''' leaves that memory unchanged.
    ''' </summary>
    Public Sub cOp2_Initial_Report_Status_Input_Channel_States(Input_Channel_State1 As String, Input_Channel_StateN As String)
        ' Example: ("Switched_Off", "Disturbed") falls through five branches and matches the
        ' sixth, which sends (Switched_Off, Disturbed) and stores both strings.
        If Input_Channel_State1 = "Switched_On" And Input_Channel_StateN = "Switched_On" Then
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Switched_On, InputChannelState.Switched_On))
            Mem_Last_Reported_Input_Channel_State1 = "Switched_On"

            Mem_Last_Reported_Input_Channel_StateN = "Switched_On"
        ElseIf Input_Channel_State1 = "Switched_Off" And Input_Channel_StateN = "Switched_Off" Then
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Switched_Off, InputChannelState.Switched_Off))
            Mem_Last_Reported_Input_Channel_State1 = "Switched_Off"

            Mem_Last_Reported_Input_Channel_StateN = "Switched_Off"
        ElseIf Input_Channel_State1 = "Disturbed" And Input_Channel_StateN = "Disturbed" Then
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Disturbed, InputChannelState.Disturbed))
            Mem_Last_Reported_Input_Channel_State1 = "Disturbed"

            Mem_Last_Reported_Input_Channel_StateN = "Disturbed"
        ElseIf Input_Channel_State1 = "Switched_Off" And Input_Channel_StateN = "Switched_On" Then
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Switched_Off, InputChannelState.Switched_On))
            Mem_Last_Reported_Input_Channel_State1 = "Switched_Off"

            Mem_Last_Reported_Input_Channel_StateN = "Switched_On"
        ElseIf Input_Channel_State1 = "Switched_On" And Input_Channel_StateN = "Switched_Off" Then
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Switched_On, InputChannelState.Switched_Off))
            Mem_Last_Reported_Input_Channel_State1 = "Switched_On"

            Mem_Last_Reported_Input_Channel_StateN = "Switched_Off"
        ElseIf Input_Channel_State1 = "Switched_Off" And Input_Channel_StateN = "Disturbed" Then
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Switched_Off, InputChannelState.Disturbed))
            Mem_Last_Reported_Input_Channel_State1 = "Switched_Off"

            Mem_Last_Reported_Input_Channel_StateN = "Disturbed"
        ElseIf Input_Channel_State1 = "Switched_On" And Input_Channel_StateN = "Disturbed" Then
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Switched_On, InputChannelState.Disturbed))
            Mem_Last_Reported_Input_Channel_State1 = "Switched_On"

            Mem_Last_Reported_Input_Channel_StateN = "Disturbed"
        ElseIf Input_Channel_State1 = "Disturbed" And Input_Channel_StateN = "Switched_Off" Then
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Disturbed, InputChannelState.Switched_Off))
            Mem_Last_Reported_Input_Channel_State1 = "Disturbed"

            Mem_Last_Reported_Input_Channel_StateN = "Switched_Off"
        ElseIf Input_Channel_State1 = "Disturbed" And Input_Channel_StateN = "Switched_On" Then
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Disturbed, InputChannelState.Switched_On))
            Mem_Last_Reported_Input_Channel_State1 = "Disturbed"

            Mem_Last_Reported_Input_Channel_StateN = "Switched_On"
        End If
End Sub
''' <summary>
''' Tries the outgoing transitions of the current states in a fixed order and fires at most one of
''' them. After a transition it sets RetValue True and returns; if none fires, it sets RetValue
''' False. With ChangeEventsActive False every SenseTrigger call returns False, so only the
''' untriggered transition out of the NotIn state can fire. The change-triggered branches need
''' RunChangeEvents to pass True.
''' </summary>
Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
Dim ChangeEventStateName As String = Nothing
' Region transitions are considered only while the top state is REPORTING_LOGICAL_CHANNEL_STATES
' and at least one region is active. Output branches are tested before input branches, and both
' come before the top-level exit on ChgFlg1. When several flags are set, the earliest branch wins
' this call and the rest wait for a later call.
If RtsCurrent_F_SCI_IO_Report = RtsF_SCI_IO_Report_States.RtsF_SCI_IO_Report_States_REPORTING_LOGICAL_CHANNEL_STATES And (RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES <> RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_NotIn_REPORTING_LOGICAL_INPUT_CHANNEL_STATES Or RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES <> RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_NotIn_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES) Then
    ' Fires on ChgFlg16, raised when the monitored output pair turns into
    ' (Not_Physically_Disturbed, Not_Physically_Disturbed) while the connection reads ESTABLISHED.
    ' The message is sent directly, so this branch and the three after it leave the
    ' Mem_Last_Reported_Output fields untouched.
    If RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_SENDING_OUTPUT_CHANNEL_REPORTS Then
        ' This is the id that RtsEnter_SENDING_OUTPUT_CHANNEL_REPORTS records in OperatedStates.
        ' SenseTrigger refuses the trigger if that state was already entered or exited in the
        ' current change-event pass.
        ChangeEventStateName = "2f39a243-03da-42ac-bee1-156376242387"
        ' And does not short-circuit, so SenseTrigger runs even when the connection is not
        ' ESTABLISHED. SenseTrigger only reads fields, so the outcome is the plain conjunction.
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg16, ChangeEventsActive, ChangeEventStateName) Then
            ' The completion notification is raised before the message is sent, so an observer
            ' sees the transition before its effect.
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "6ff0d0d1-a42e-40a6-9994-fa95bb801541", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Output_Channels(OutputChannelDisturbanceState.Not_Physically_Disturbed, OutputChannelDisturbanceState.Not_Physically_Disturbed))
            ' Clearing the flag consumes the trigger. The transition is internal and adds nothing
            ' to OperatedStates, so without this the next repeated call in RunChangeEvents would
            ' send the same report again.
            ChgFlg16 = False
            ' Returning right after one transition limits each call to one firing. RunChangeEvents
            ' makes sixteen calls per pass, one per flag, so every set flag can still be consumed.
            RetValue = True
            Return
        End If
    End If
    ' ChgFlg15: the output pair became (Physically_Disturbed, Physically_Disturbed) while the
    ' connection reads ESTABLISHED.
    If RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_SENDING_OUTPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "2f39a243-03da-42ac-bee1-156376242387"
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg15, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "a372614f-1eb9-4993-a35d-9628bc37afdc", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Output_Channels(OutputChannelDisturbanceState.Physically_Disturbed, OutputChannelDisturbanceState.Physically_Disturbed))
            ChgFlg15 = False
            RetValue = True
            Return
        End If
    End If
    ' ChgFlg14: the output pair became (Not_Physically_Disturbed, Physically_Disturbed).
    If RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_SENDING_OUTPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "2f39a243-03da-42ac-bee1-156376242387"
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg14, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "3c15f76a-7ec7-42b9-ab25-92664e71eb21", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Output_Channels(OutputChannelDisturbanceState.Not_Physically_Disturbed, OutputChannelDisturbanceState.Physically_Disturbed))
            ChgFlg14 = False
            RetValue = True
            Return
        End If
    End If
    ' ChgFlg13: the output pair became (Physically_Disturbed, Not_Physically_Disturbed).
    If RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_SENDING_OUTPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "2f39a243-03da-42ac-bee1-156376242387"
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg13, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "f7c3f273-71a0-49a8-8275-e1960b61fee7", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Output_Channels(OutputChannelDisturbanceState.Physically_Disturbed, OutputChannelDisturbanceState.Not_Physically_Disturbed))
            ChgFlg13 = False
            RetValue = True
            Return
        End If
    End If
    ' ChgFlg12 rises when the connection reaches ESTABLISHED, not when an output changes. This
    ' branch therefore resends the output pair only when it differs from the pair last stored by
    ' cOp1_Initial_Report_Status_Ouput_Channel_States.
    If RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_SENDING_OUTPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "2f39a243-03da-42ac-bee1-156376242387"
        ' Example: memory holds (Physically_Disturbed, Physically_Disturbed), the connection just
        ' became ESTABLISHED, and the ports read (Physically_Disturbed, Not_Physically_Disturbed).
        ' The second comparison is True, so the report goes out and memory takes the new pair. If
        ' both ports equal memory, nothing fires and the flag is cleared at the end of
        ' RunChangeEvents.
        If (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() <> Mem_Last_Reported_Output_Channel_State1 Or d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() <> Mem_Last_Reported_Output_Channel_StateN) And SenseTrigger(ChgFlg12, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "3445840d-3cbd-42ca-a9ff-eb9f401fb8e6", 0, SimPrimitives.NullString)
            ' The ports are read again here, so the report carries the latched values of this
            ' moment and refreshes memory. A pair sent earlier in the same pass by ChgFlg13 to
            ' ChgFlg16 was never stored, so the comparison above uses the pair from the last cOp1
            ' call.
            cOp1_Initial_Report_Status_Ouput_Channel_States(d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue(), d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue())
            ChgFlg12 = False
            RetValue = True
            Return
        End If
    End If
    ' Input-region branches, reached only after every output branch has declined. Each of ChgFlg11
    ' down to ChgFlg3 stands for one of the nine input pairings and sends that pairing directly,
    ' gated on ESTABLISHED. None of them updates the Mem_Last_Reported_Input fields.
    If RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS Then
        ' This is the id of SENDING_INPUT_CHANNEL_REPORTS. Input triggers are therefore blocked
        ' independently of output triggers once this state has been entered or exited in the pass.
        ChangeEventStateName = "36c47ee8-749d-4067-ba54-1bb3227a6a21"
        ' ChgFlg11: the input pair became (Switched_Off, Switched_On).
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg11, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "3ba8ea89-f490-4da6-ba8f-21cd5254d458", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Switched_Off, InputChannelState.Switched_On))
            ChgFlg11 = False
            RetValue = True
            Return
        End If
    End If
    If RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "36c47ee8-749d-4067-ba54-1bb3227a6a21"
        ' ChgFlg10: the input pair became (Switched_On, Switched_Off).
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg10, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "f431775c-6977-4151-98a3-7af7d249f013", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Switched_On, InputChannelState.Switched_Off))
            ChgFlg10 = False
            RetValue = True
            Return
        End If
    End If
    If RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "36c47ee8-749d-4067-ba54-1bb3227a6a21"
        ' ChgFlg9: the input pair became (Switched_On, Switched_On).
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg9, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "d1d52fa0-b2d1-4e98-9a03-5805b658fb1f", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Switched_On, InputChannelState.Switched_On))
            ChgFlg9 = False
            RetValue = True
            Return
        End If
    End If
    If RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "36c47ee8-749d-4067-ba54-1bb3227a6a21"
        ' ChgFlg8: the input pair became (Switched_On, Disturbed).
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg8, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "c89a0567-52a7-419f-b49c-57ec9563ff47", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Switched_On, InputChannelState.Disturbed))
            ChgFlg8 = False
            RetValue = True
            Return
        End If
    End If
    If RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "36c47ee8-749d-4067-ba54-1bb3227a6a21"
        ' ChgFlg7: the input pair became (Switched_Off, Disturbed).
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg7, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "f587da20-3693-4f9c-a6fd-0819701607f9", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Switched_Off, InputChannelState.Disturbed))
            ChgFlg7 = False
            RetValue = True
            Return
        End If
    End If
    If RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "36c47ee8-749d-4067-ba54-1bb3227a6a21"
        ' ChgFlg6: the input pair became (Switched_Off, Switched_Off).
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg6, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "e1c5fac5-5c47-468c-91f1-a07181fb03e8", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Switched_Off, InputChannelState.Switched_Off))
            ChgFlg6 = False
            RetValue = True
            Return
        End If
    End If
    If RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "36c47ee8-749d-4067-ba54-1bb3227a6a21"
        ' ChgFlg5: the input pair became (Disturbed, Disturbed).
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg5, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "791e4435-3b46-4694-81be-18fb3cc9117b", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Disturbed, InputChannelState.Disturbed))
            ChgFlg5 = False
            RetValue = True
            Return
        End If
    End If
    If RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "36c47ee8-749d-4067-ba54-1bb3227a6a21"
        ' ChgFlg4: the input pair became (Disturbed, Switched_On).
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg4, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "e588e74d-014d-4a0b-9f1d-e245c5b9dc8f", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Disturbed, InputChannelState.Switched_On))
            ChgFlg4 = False
            RetValue = True
            Return
        End If
    End If
    If RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "36c47ee8-749d-4067-ba54-1bb3227a6a21"
        ' ChgFlg3: the input pair became (Disturbed, Switched_Off).
        If d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED" And SenseTrigger(ChgFlg3, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "c6ad51bd-9dfd-49e7-baa0-b4ad2e220e31", 0, SimPrimitives.NullString)
            p20out.SendEvent(New Msg_State_Of_Input_Channels(InputChannelState.Disturbed, InputChannelState.Switched_Off))
            ChgFlg3 = False
            RetValue = True
            Return
        End If
    End If
    If RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS Then
        ChangeEventStateName = "36c47ee8-749d-4067-ba54-1bb3227a6a21"
        ' ChgFlg2 rises on the same ESTABLISHED edge as ChgFlg12. The input pair is resent through
        ' cOp2_Initial_Report_Status_Input_Channel_States only if either latched input differs
        ' from the pair stored last, and that call refreshes the memory.
        If (d7in_Detected_Input_Channel_State1.GetLatchedValue() <> Mem_Last_Reported_Input_Channel_State1 Or d7in_Detected_Input_Channel_StateN.GetLatchedValue() <> Mem_Last_Reported_Input_Channel_StateN) And SenseTrigger(ChgFlg2, ChangeEventsActive, ChangeEventStateName) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "f5b3b890-7fb4-46c8-95c1-0556928c11ca", 0, SimPrimitives.NullString)
            cOp2_Initial_Report_Status_Input_Channel_States(d7in_Detected_Input_Channel_State1.GetLatchedValue(), d7in_Detected_Input_Channel_StateN.GetLatchedValue())
            ChgFlg2 = False
            RetValue = True
            Return
        End If
    End If
End If
' Fires only from the NotIn value that SMGInitialize sets, normally during the first completion
' loop in SMQueueStep. No trigger is required, so it fires even with change events inactive. The
' enter and exit notifications for the machine's own id, followed by a completion notification,
' report passage through the start step before the waiting state becomes current.
If RtsCurrent_F_SCI_IO_Report = RtsF_SCI_IO_Report_States.RtsF_SCI_IO_Report_States_NotIn_F_SCI_IO_Report Then
    ChangeEventStateName = "9ef03c1c-4a43-49c4-8bdd-b2df985eeb47"
    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "9ef03c1c-4a43-49c4-8bdd-b2df985eeb47", 0, SimPrimitives.NullString)
    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "9ef03c1c-4a43-49c4-8bdd-b2df985eeb47", 0, SimPrimitives.NullString)
    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "93fcd3f1-d792-4d93-9158-82b1543bfebd", 0, SimPrimitives.NullString)
    RtsEnter_INTERFACE_CONNECTION_NOT_ESTABLISHED()
    RetValue = True
    Return
End If
' The only top-level change transition. ChgFlg1 rises when the connection state turns into one of
' five non-established values. The region branches above are tested first, so a pending channel
' report in the same pass is sent before the machine leaves.
If RtsCurrent_F_SCI_IO_Report = RtsF_SCI_IO_Report_States.RtsF_SCI_IO_Report_States_REPORTING_LOGICAL_CHANNEL_STATES Then
    ChangeEventStateName = "331d640b-a9ef-4641-ad5f-337bb30bd920"
    If SenseTrigger(ChgFlg1, ChangeEventsActive, ChangeEventStateName) Then
        ' Exiting first tears down both regions and resets them to NotIn while the top-level field
        ' still reads REPORTING_LOGICAL_CHANNEL_STATES; the entry that follows is what changes it.
        ' The exit adds this state and both sending states to OperatedStates, so none of their
        ' triggers fires in the rest of the pass.
        RtsExit_REPORTING_LOGICAL_CHANNEL_STATES()
        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "fb319a4e-e27b-4154-b894-84649744c428", 0, SimPrimitives.NullString)
        RtsEnter_INTERFACE_CONNECTION_NOT_ESTABLISHED()
        RetValue = True
        Return
    End If
End If
' No transition fired. This is also the result in INTERFACE_CONNECTION_NOT_ESTABLISHED, which has
' no transition tested here, so loops over this method end there.
RetValue = False
Return
End Sub
''' <summary>
''' Must run before the first SMQueueStep or RtsStart_Status_Report. It creates the RtsBusy
''' semaphore those methods lock and sets all three state fields to NotIn. The explicit NotIn values
''' matter because each enum's zero value is a real state. A new instance would otherwise already
''' read INTERFACE_CONNECTION_NOT_ESTABLISHED and both sending states without any entry being
''' performed.
''' </summary>
Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
SimPrimitives.SimInitialize()
CurrentTime = Nothing
' Registers the instance together with the three shared callbacks. These let the framework inject
' events and read or write state attributes by name.
SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.SMInitialize, "0334b5d9-9a71-48fe-ae96-5fad3739c74c", 0, SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
RtsBase.RtsCreateSemaphore(RtsBusy)
' The reset happens while holding RtsBusy, the same semaphore RtsStart_Status_Report holds while
' it changes state.
RtsBase.RtsLock(RtsBusy)
RtsCurrent_F_SCI_IO_Report = RtsF_SCI_IO_Report_States.RtsF_SCI_IO_Report_States_NotIn_F_SCI_IO_Report
RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_NotIn_REPORTING_LOGICAL_INPUT_CHANNEL_STATES
RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_NotIn_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES
RtsBase.RtsUnlock(RtsBusy)
End Sub
''' <summary>
''' Removes the registration made in SMGInitialize. The state fields and the semaphore are left
''' unchanged.
''' </summary>
Public Sub SMGTerminate()
SimPrimitives.RtsUnregister(Me)
End Sub
''' <summary>
''' Entry action for the waiting state. It records the state id, raises the entry notification,
''' passes the id and path name to SimCore, and only then sets the top-level field. The state has no
''' change-triggered transitions; the only way out is RtsStart_Status_Report_In_F_SCI_IO_Report.
''' </summary>
Private Sub RtsEnter_INTERFACE_CONNECTION_NOT_ESTABLISHED()
' Ids are stored pipe-terminated, which is the form SenseTrigger searches for. The Contains check
' keeps an id from being appended twice within one pass.
If OperatedStates.Contains("71a41b50-387d-45ca-8fb3-059fa6e3a819|") = False Then
    OperatedStates = (OperatedStates & "71a41b50-387d-45ca-8fb3-059fa6e3a819|")
End If
SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "71a41b50-387d-45ca-8fb3-059fa6e3a819", 0, SimPrimitives.NullString)
SimCore.EnterState("71a41b50-387d-45ca-8fb3-059fa6e3a819", "INTERFACE_CONNECTION_NOT_ESTABLISHED")
RtsCurrent_F_SCI_IO_Report = RtsF_SCI_IO_Report_States.RtsF_SCI_IO_Report_States_INTERFACE_CONNECTION_NOT_ESTABLISHED
End Sub
''' <summary>
''' Entry action for the reporting state. It sets only the top-level field; the two regions are
''' entered afterwards by RtsDefault_REPORTING_LOGICAL_CHANNEL_STATES.
''' </summary>
Private Sub RtsEnter_REPORTING_LOGICAL_CHANNEL_STATES()
If OperatedStates.Contains("331d640b-a9ef-4641-ad5f-337bb30bd920|") = False Then
    OperatedStates = (OperatedStates & "331d640b-a9ef-4641-ad5f-337bb30bd920|")
End If
SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "331d640b-a9ef-4641-ad5f-337bb30bd920", 0, SimPrimitives.NullString)
SimCore.EnterState("331d640b-a9ef-4641-ad5f-337bb30bd920", "REPORTING_LOGICAL_CHANNEL_STATES")
RtsCurrent_F_SCI_IO_Report = RtsF_SCI_IO_Report_States.RtsF_SCI_IO_Report_States_REPORTING_LOGICAL_CHANNEL_STATES
' Sending Status_Report_Completed on p3inout is the entry effect. In the Start_Status_Report
' handling it follows both channel reports on p20out and comes before the regions are entered.
p3inout.SendEvent(New Status_Report_Completed)
End Sub
''' <summary>
''' Enters the only state of the input region. Its id is the one the input branches of
''' RtsRunToCompletion pass to SenseTrigger.
''' </summary>
Private Sub RtsEnter_SENDING_INPUT_CHANNEL_REPORTS()
If OperatedStates.Contains("36c47ee8-749d-4067-ba54-1bb3227a6a21|") = False Then
    OperatedStates = (OperatedStates & "36c47ee8-749d-4067-ba54-1bb3227a6a21|")
End If
SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "36c47ee8-749d-4067-ba54-1bb3227a6a21", 0, SimPrimitives.NullString)
SimCore.EnterState("36c47ee8-749d-4067-ba54-1bb3227a6a21", "REPORTING_LOGICAL_CHANNEL_STATES::REPORTING_LOGICAL_INPUT_CHANNEL_STATES::SENDING_INPUT_CHANNEL_REPORTS")
RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS
End Sub
''' <summary>
''' Enters the only state of the output region. Its id is the one the output branches of
''' RtsRunToCompletion pass to SenseTrigger.
''' </summary>
Private Sub RtsEnter_SENDING_OUTPUT_CHANNEL_REPORTS()
If OperatedStates.Contains("2f39a243-03da-42ac-bee1-156376242387|") = False Then
    OperatedStates = (OperatedStates & "2f39a243-03da-42ac-bee1-156376242387|")
End If
SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "2f39a243-03da-42ac-bee1-156376242387", 0, SimPrimitives.NullString)
SimCore.EnterState("2f39a243-03da-42ac-bee1-156376242387", "REPORTING_LOGICAL_CHANNEL_STATES::REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES::SENDING_OUTPUT_CHANNEL_REPORTS")
RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_SENDING_OUTPUT_CHANNEL_REPORTS
End Sub
''' <summary>
''' Acts only if the top-level field holds this state, so a call in any other state does nothing.
''' The field itself is left for the caller's following entry to set.
''' </summary>
Private Sub RtsExit_INTERFACE_CONNECTION_NOT_ESTABLISHED()
If RtsCurrent_F_SCI_IO_Report = RtsF_SCI_IO_Report_States.RtsF_SCI_IO_Report_States_INTERFACE_CONNECTION_NOT_ESTABLISHED Then
    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "71a41b50-387d-45ca-8fb3-059fa6e3a819", 0, SimPrimitives.NullString)
    RtsExitSSOf_INTERFACE_CONNECTION_NOT_ESTABLISHED()
End If
End Sub
''' <summary>
''' Guarded the same way. The teardown of both regions happens in
''' RtsExitSSOf_REPORTING_LOGICAL_CHANNEL_STATES.
''' </summary>
Private Sub RtsExit_REPORTING_LOGICAL_CHANNEL_STATES()
If RtsCurrent_F_SCI_IO_Report = RtsF_SCI_IO_Report_States.RtsF_SCI_IO_Report_States_REPORTING_LOGICAL_CHANNEL_STATES Then
    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "331d640b-a9ef-4641-ad5f-337bb30bd920", 0, SimPrimitives.NullString)
    RtsExitSSOf_REPORTING_LOGICAL_CHANNEL_STATES()
End If
End Sub
''' <summary>
''' Acts only when the input region is in its sending state. Resetting the region field to NotIn is
''' left to RtsExitSSOf_REPORTING_LOGICAL_CHANNEL_STATES.
''' </summary>
Private Sub RtsExit_SENDING_INPUT_CHANNEL_REPORTS()
If RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS Then
    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "36c47ee8-749d-4067-ba54-1bb3227a6a21", 0, SimPrimitives.NullString)
    RtsExitSSOf_SENDING_INPUT_CHANNEL_REPORTS()
End If
End Sub
''' <summary>
''' Output-region counterpart; it likewise leaves the region field for its caller to reset.
''' </summary>
Private Sub RtsExit_SENDING_OUTPUT_CHANNEL_REPORTS()
If RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_SENDING_OUTPUT_CHANNEL_REPORTS Then
    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "2f39a243-03da-42ac-bee1-156376242387", 0, SimPrimitives.NullString)
    RtsExitSSOf_SENDING_OUTPUT_CHANNEL_REPORTS()
End If
End Sub
''' <summary>
''' Default entry of the input region. Enter and exit notifications for a separate id are raised
''' back to back, then a completion notification, before the sending state is entered. Observers
''' thus see the region's start step even though no code runs there.
''' </summary>
Private Sub RtsDefault_REPORTING_LOGICAL_INPUT_CHANNEL_STATES()
SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "e15a907e-7eca-40db-9f3a-d3ab6c88ae8d", 0, SimPrimitives.NullString)
SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "e15a907e-7eca-40db-9f3a-d3ab6c88ae8d", 0, SimPrimitives.NullString)
SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "7a35b84d-8c09-4f42-8175-1778ffd014eb", 0, SimPrimitives.NullString)
RtsEnter_SENDING_INPUT_CHANNEL_REPORTS()
End Sub
''' <summary>
''' The order matters. The top state is entered first, which sends Status_Report_Completed, then the
''' input region, then the output region, and observers receive the enter notifications in that
''' order.
''' </summary>
Private Sub RtsDefault_REPORTING_LOGICAL_CHANNEL_STATES()
RtsEnter_REPORTING_LOGICAL_CHANNEL_STATES()
RtsDefault_REPORTING_LOGICAL_INPUT_CHANNEL_STATES()
RtsDefault_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES()
End Sub
''' <summary>
''' Output-region counterpart of the input default entry; it ends in SENDING_OUTPUT_CHANNEL_REPORTS.
''' </summary>
Private Sub RtsDefault_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES()
SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "bfb8c583-1c61-4212-b4a2-08c9ea99576e", 0, SimPrimitives.NullString)
SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "bfb8c583-1c61-4212-b4a2-08c9ea99576e", 0, SimPrimitives.NullString)
SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "47f3df05-c51d-438a-91fb-e973f93b906d", 0, SimPrimitives.NullString)
RtsEnter_SENDING_OUTPUT_CHANNEL_REPORTS()
End Sub
Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef [TheEvent] As String, ByRef Params As SimStringArray, ByRef pInstance As F_SCI_IO_Report)
End Sub
''' <summary>
''' Attribute read callback registered in SMGInitialize. Names are compared exactly. A matching
''' state field is converted to text into the ByRef Value, and the converter's result becomes
''' RetValue. An unknown name leaves Value untouched and returns 0.
''' </summary>
Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_IO_Report)
Dim RtsRetVal As Integer = 0
If Name = "RtsCurrent_F_SCI_IO_Report" Then
    RtsRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_IO_Report, "RtsF_SCI_IO_Report_States")
End If
If Name = "RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES" Then
    RtsRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES, "RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States")
End If
If Name = "RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES" Then
    RtsRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES, "RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States")
End If
If Name = "RtsBusy" Then
    RtsRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
End If
If Name = "RtsCurrent_F_SCI_IO_Report" Then
    RtsRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_IO_Report, "RtsF_SCI_IO_Report_States")
End If
If Name = "RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES" Then
    RtsRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES, "RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States")
End If
If Name = "RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES" Then
    RtsRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES, "RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States")
End If
If Name = "RtsBusy" Then
    RtsRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
End If
' These special names return the class id and model id that SMGInitialize passes at registration.
' RetValue stays 0 for them.
If Name = "$ClassID" Then
    Value = "0334b5d9-9a71-48fe-ae96-5fad3739c74c"
End If
If Name = "$Model" Then
    Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
End If
' Produces the count of names first, then each name after a pipe, e.g.
' "8|RtsCurrent_F_SCI_IO_Report|RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES|...". The
' leading count equals the eight names appended after it.
If Name = "$AttributeNames" Then
    Value = "8"
    Value = Value & "|" & "RtsCurrent_F_SCI_IO_Report"
    Value = Value & "|" & "RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES"
    Value = Value & "|" & "RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES"
    Value = Value & "|" & "RtsBusy"
    Value = Value & "|" & "RtsCurrent_F_SCI_IO_Report"
    Value = Value & "|" & "RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES"
    Value = Value & "|" & "RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES"
    Value = Value & "|" & "RtsBusy"
End If
RetValue = RtsRetVal
End Sub
''' <summary>
''' Attribute write callback. It passes the named field, the text, the type name and the Type to
''' TypeConverter.ConvertFromString and returns the converter's code. Any state change made this way
''' runs no entry or exit action, so no notification or report accompanies it. An unknown name
''' returns 0.
''' </summary>
Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_IO_Report)
Dim RtsRetVal As Integer = 0
If Name = "RtsCurrent_F_SCI_IO_Report" Then
    RtsRetVal = TypeConverter.ConvertFromString(pInstance.RtsCurrent_F_SCI_IO_Report, Value, "RtsF_SCI_IO_Report_States", GetType(RtsF_SCI_IO_Report_States))
End If
If Name = "RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES" Then
    RtsRetVal = TypeConverter.ConvertFromString(pInstance.RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES, Value, "RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States", GetType(RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States))
End If
If Name = "RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES" Then
    RtsRetVal = TypeConverter.ConvertFromString(pInstance.RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES, Value, "RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States", GetType(RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States))
End If
If Name = "RtsBusy" Then
    RtsRetVal = TypeConverter.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
End If
RetValue = RtsRetVal
End Sub
''' <summary>
''' Handler for Start_Status_Report, called from DispatchOne. It holds RtsBusy for the whole step:
''' the event transition, then RtsRunToCompletion repeated until it reports that nothing fired.
''' </summary>
Public Sub RtsStart_Status_Report()
Dim RtsRetVal As Boolean = False
RtsBase.RtsLock(RtsBusy)
RtsStart_Status_Report_In_F_SCI_IO_Report(RtsRetVal)
' Forced to True so the completion loop runs at least once, whether or not the event was accepted.
' The loop runs with change events inactive, so only untriggered transitions can fire in it.
RtsRetVal = True
While (RtsRetVal = True)
    RtsRunToCompletion(RtsRetVal)
End While
RtsBase.RtsUnlock(RtsBusy)
End Sub
''' <summary>
''' Accepts the event only in INTERFACE_CONNECTION_NOT_ESTABLISHED; in the reporting state or NotIn
''' it is dropped with RetValue False. On acceptance the order is exit, completion notification,
''' output report, input report, then default entry of the reporting state.
''' </summary>
Private Sub RtsStart_Status_Report_In_F_SCI_IO_Report(ByRef RetValue As Boolean)
If RtsCurrent_F_SCI_IO_Report = RtsF_SCI_IO_Report_States.RtsF_SCI_IO_Report_States_INTERFACE_CONNECTION_NOT_ESTABLISHED Then
    RtsExit_INTERFACE_CONNECTION_NOT_ESTABLISHED()
    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RunToCompletion, "a22d1fc1-54e2-4c0f-813c-df3470457292", 0, SimPrimitives.NullString)
    ' Both reports read the latched ports now and refresh the Mem_Last_Reported fields that later
    ' guard ChgFlg12 and ChgFlg2. Example: if the ports read (Physically_Disturbed,
    ' Physically_Disturbed) and (Switched_On, Switched_On), one output message and one input
    ' message with those pairs go out on p20out.
    cOp1_Initial_Report_Status_Ouput_Channel_States(d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue(), d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue())
    cOp2_Initial_Report_Status_Input_Channel_States(d7in_Detected_Input_Channel_State1.GetLatchedValue(), d7in_Detected_Input_Channel_StateN.GetLatchedValue())
    ' Entering last means Status_Report_Completed always follows the two reports. It also
    ' activates both regions, so the change branches of RtsRunToCompletion apply from the next
    ' change-event pass.
    RtsDefault_REPORTING_LOGICAL_CHANNEL_STATES()
    RetValue = True
Else
    RetValue = False
End If
End Sub
''' <summary>
''' Adding the id blocks change triggers that name this state for the rest of the current pass.
''' </summary>
Private Sub RtsExitSSOf_INTERFACE_CONNECTION_NOT_ESTABLISHED()
If OperatedStates.Contains("71a41b50-387d-45ca-8fb3-059fa6e3a819|") = False Then
    OperatedStates = (OperatedStates & "71a41b50-387d-45ca-8fb3-059fa6e3a819|")
End If
End Sub
''' <summary>
''' Exits whichever region states are active, input region first and output second. It then forces
''' both region fields to NotIn, even if they already were. This makes the region branches of
''' RtsRunToCompletion unreachable until the next default entry.
''' </summary>
Private Sub RtsExitSSOf_REPORTING_LOGICAL_CHANNEL_STATES()
If OperatedStates.Contains("331d640b-a9ef-4641-ad5f-337bb30bd920|") = False Then
    OperatedStates = (OperatedStates & "331d640b-a9ef-4641-ad5f-337bb30bd920|")
End If
Select Case RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES
Case RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS
    RtsExit_SENDING_INPUT_CHANNEL_REPORTS()
Case RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_NotIn_REPORTING_LOGICAL_INPUT_CHANNEL_STATES
' Avoid empty Case warning
End Select
RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_NotIn_REPORTING_LOGICAL_INPUT_CHANNEL_STATES
Select Case RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES
Case RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_SENDING_OUTPUT_CHANNEL_REPORTS
    RtsExit_SENDING_OUTPUT_CHANNEL_REPORTS()
Case RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_NotIn_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES
' Avoid empty Case warning
End Select
RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES = RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States.RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_NotIn_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES
End Sub
''' <summary>
''' Marks the input sending state as operated, so the input branches skip their triggers for the
''' rest of the pass.
''' </summary>
Private Sub RtsExitSSOf_SENDING_INPUT_CHANNEL_REPORTS()
If OperatedStates.Contains("36c47ee8-749d-4067-ba54-1bb3227a6a21|") = False Then
    OperatedStates = (OperatedStates & "36c47ee8-749d-4067-ba54-1bb3227a6a21|")
End If
End Sub
''' <summary>
''' Marks the output sending state as operated, so the output branches skip their triggers for the
''' rest of the pass.
''' </summary>
Private Sub RtsExitSSOf_SENDING_OUTPUT_CHANNEL_REPORTS()
If OperatedStates.Contains("2f39a243-03da-42ac-bee1-156376242387|") = False Then
    OperatedStates = (OperatedStates & "2f39a243-03da-42ac-bee1-156376242387|")
End If
End Sub
''' <summary>
''' Copies the framework's time into the field and always returns the same time-to-live, 10000.
''' </summary>
Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
Dim ComputedTTL As Duration = 10000
CurrentTime = NewCurrentTime
TTL = ComputedTTL
Return
End Sub
''' <summary>
''' One framework step in a fixed order: one-time initial completion, queued messages, time update,
''' change events. Because messages come first, a Start_Status_Report in this step has already
''' refreshed the Mem_Last_Reported fields when this step's ChgFlg12 and ChgFlg2 guards run. The
''' parameter CurrentTime shadows the field of the same name; SMStep copies it into the field.
''' </summary>
Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
Dim RtsRetVal As Boolean

' Runs on the first step only. From NotIn, the first call enters
' INTERFACE_CONNECTION_NOT_ESTABLISHED and returns True; the second finds nothing to fire and
' returns False.
If SMStarted = False Then
    RtsRetVal = True
    While RtsRetVal
        RtsRunToCompletion(RtsRetVal)
    End While
    ' Set after the loop, so later steps never repeat the initial transition.
    SMStarted = True
End If

' Hands the queued messages to F_SCI_IO_ReportSMQueue.DispatchOne for this instance.
Me.GetQueue.DispatchAllExisting(Me)
SMStep(CurrentTime, TTL)
RunChangeEvents()
End Sub
''' <summary>
''' Edge-detects sixteen conditions over the latched port strings and lets RtsRunToCompletion act on
''' them. A flag is set only when its condition went from False at the previous call to True now. A
''' first pass allows up to sixteen transitions. A loop then re-runs isolated triggers while the
''' ports report further latched signals. Finally every flag is cleared.
''' </summary>
Public Sub RunChangeEvents()
Dim RtsRetVal As Boolean = False
' ChgFlg12 and ChgFlg2 use the same ESTABLISHED test with separate history, so one connection edge
' arms both the output resend and the input resend. Example: SUSPENDED last step and ESTABLISHED
' now sets ChgFlg12. On the following step both values are True, so it stays False.
Dim tmp_ChgExpr2 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED")
ChgFlg12 = EvalTrigger(tmp_ChgExpr2, ChgFlgLast12)
Dim tmp_ChgExpr7 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_Off" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_On")
ChgFlg11 = EvalTrigger(tmp_ChgExpr7, ChgFlgLast11)
Dim tmp_ChgExpr11 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed" And d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed")
ChgFlg14 = EvalTrigger(tmp_ChgExpr11, ChgFlgLast14)
Dim tmp_ChgExpr21 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed" And d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed")
ChgFlg16 = EvalTrigger(tmp_ChgExpr21, ChgFlgLast16)
Dim tmp_ChgExpr16 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Disturbed" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Disturbed")
ChgFlg5 = EvalTrigger(tmp_ChgExpr16, ChgFlgLast5)
' Moving between two of the five listed values, e.g. READY_FOR_PDI to SUSPENDED, keeps this
' condition True and raises no new edge. Any value outside the list, ESTABLISHED included, makes
' it False.
Dim tmp_ChgExpr49 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "NOT_READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "NOT_READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED")
ChgFlg1 = EvalTrigger(tmp_ChgExpr49, ChgFlgLast1)
Dim tmp_ChgExpr2_2 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed" And d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed")
ChgFlg15 = EvalTrigger(tmp_ChgExpr2_2, ChgFlgLast15)
Dim tmp_ChgExpr5_2 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Disturbed" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_Off")
ChgFlg3 = EvalTrigger(tmp_ChgExpr5_2, ChgFlgLast3)
Dim tmp_ChgExpr10 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_On" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Disturbed")
ChgFlg8 = EvalTrigger(tmp_ChgExpr10, ChgFlgLast8)
Dim tmp_ChgExpr11_2 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_On" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_On")
ChgFlg9 = EvalTrigger(tmp_ChgExpr11_2, ChgFlgLast9)
Dim tmp_ChgExpr12 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_Off" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_Off")
ChgFlg6 = EvalTrigger(tmp_ChgExpr12, ChgFlgLast6)
Dim tmp_ChgExpr13 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Disturbed" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_On")
ChgFlg4 = EvalTrigger(tmp_ChgExpr13, ChgFlgLast4)
Dim tmp_ChgExpr14 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_On" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_Off")
ChgFlg10 = EvalTrigger(tmp_ChgExpr14, ChgFlgLast10)
Dim tmp_ChgExpr15 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_Off" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Disturbed")
ChgFlg7 = EvalTrigger(tmp_ChgExpr15, ChgFlgLast7)
Dim tmp_ChgExpr16_2 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED")
ChgFlg2 = EvalTrigger(tmp_ChgExpr16_2, ChgFlgLast2)
Dim tmp_ChgExpr17 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed" And d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed")
ChgFlg13 = EvalTrigger(tmp_ChgExpr17, ChgFlgLast13)
' Cleared before the pass, so states entered earlier in the step, for example by
' Start_Status_Report, do not block triggers. Only entries and exits made during this pass count
' from here on.
OperatedStates = ""
' Sixteen calls, one per flag, so every flag set above can be consumed even though each call fires
' at most one transition. Example: with ChgFlg14 and ChgFlg11 set and the connection ESTABLISHED,
' call one sends the output report, call two the input report, and the remaining fourteen find
' nothing.
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
RtsRunToCompletion(RtsRetVal, True)
' History is updated only after the pass, so every edge above was measured against the previous
' step. A condition that stays True cannot fire again until it has gone False in some step.
ChgFlgLast12 = tmp_ChgExpr2
ChgFlgLast11 = tmp_ChgExpr7
ChgFlgLast14 = tmp_ChgExpr11
ChgFlgLast16 = tmp_ChgExpr21
ChgFlgLast5 = tmp_ChgExpr16
ChgFlgLast1 = tmp_ChgExpr49
ChgFlgLast15 = tmp_ChgExpr2_2
ChgFlgLast3 = tmp_ChgExpr5_2
ChgFlgLast8 = tmp_ChgExpr10
ChgFlgLast9 = tmp_ChgExpr11_2
ChgFlgLast6 = tmp_ChgExpr12
ChgFlgLast4 = tmp_ChgExpr13
ChgFlgLast10 = tmp_ChgExpr14
ChgFlgLast7 = tmp_ChgExpr15
ChgFlgLast2 = tmp_ChgExpr16_2
ChgFlgLast13 = tmp_ChgExpr17

' Repeats while any of the five ports reports a further latched signal.
While (DecrementInPorts())
' The IP_ readings are taken with the ports masked and the tmp_ readings after unmasking. A
' trigger fires in this round only where the condition is True unmasked and False masked.
MaskInPorts(True)
Dim IP_d50in_PDI_Connection_State_val As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED")
Dim IP_d7in_Detected_Input_Channel_State1_val As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_Off" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_On")
Dim IP_d9in_Monitored_Output_Channel_Disturbance_State1_val As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed" And d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed")
Dim IP_d9in_Monitored_Output_Channel_Disturbance_StateN_val As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed" And d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed")
Dim IP_d7in_Detected_Input_Channel_State1_val_3 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Disturbed" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Disturbed")
Dim IP_d50in_PDI_Connection_State_val_9 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "NOT_READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "NOT_READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED")
Dim IP_d9in_Monitored_Output_Channel_Disturbance_State1_val_3 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed" And d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed")
Dim IP_d7in_Detected_Input_Channel_State1_val_7 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Disturbed" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_Off")
Dim IP_d7in_Detected_Input_Channel_State1_val_8 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_On" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Disturbed")
Dim IP_d7in_Detected_Input_Channel_State1_val_11 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_On" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_On")
Dim IP_d7in_Detected_Input_Channel_State1_val_12 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_Off" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_Off")
Dim IP_d7in_Detected_Input_Channel_State1_val_13 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Disturbed" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_On")
Dim IP_d7in_Detected_Input_Channel_State1_val_14 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_On" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_Off")
Dim IP_d7in_Detected_Input_Channel_State1_val_15 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_Off" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Disturbed")
Dim IP_d50in_PDI_Connection_State_val_16 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED")
Dim IP_d9in_Monitored_Output_Channel_Disturbance_State1_val_17 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed" And d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed")
MaskInPorts(False)
Dim tmp_d50in_PDI_Connection_State_val As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED")
Dim tmp_d7in_Detected_Input_Channel_State1_val As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_Off" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_On")
Dim tmp_d9in_Monitored_Output_Channel_Disturbance_State1_val As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed" And d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed")
Dim tmp_d9in_Monitored_Output_Channel_Disturbance_StateN_val As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed" And d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed")
Dim tmp_d7in_Detected_Input_Channel_State1_val_3 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Disturbed" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Disturbed")
Dim tmp_d50in_PDI_Connection_State_val_9 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "NOT_READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "NOT_READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED")
Dim tmp_d9in_Monitored_Output_Channel_Disturbance_State1_val_3 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed" And d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed")
Dim tmp_d7in_Detected_Input_Channel_State1_val_7 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Disturbed" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_Off")
Dim tmp_d7in_Detected_Input_Channel_State1_val_8 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_On" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Disturbed")
Dim tmp_d7in_Detected_Input_Channel_State1_val_11 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_On" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_On")
Dim tmp_d7in_Detected_Input_Channel_State1_val_12 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_Off" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_Off")
Dim tmp_d7in_Detected_Input_Channel_State1_val_13 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Disturbed" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_On")
Dim tmp_d7in_Detected_Input_Channel_State1_val_14 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_On" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Switched_Off")
Dim tmp_d7in_Detected_Input_Channel_State1_val_15 As Boolean = (d7in_Detected_Input_Channel_State1.GetLatchedValue() = "Switched_Off" And d7in_Detected_Input_Channel_StateN.GetLatchedValue() = "Disturbed")
Dim tmp_d50in_PDI_Connection_State_val_16 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED")
Dim tmp_d9in_Monitored_Output_Channel_Disturbance_State1_val_17 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed" And d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed")
' Snapshot of the flags at the start of the round. The blocks below rewrite the live fields, so
' each test uses the snapshot instead.
Dim tmp_ChgFlg12 As Boolean = ChgFlg12
Dim tmp_ChgFlg11 As Boolean = ChgFlg11
Dim tmp_ChgFlg14 As Boolean = ChgFlg14
Dim tmp_ChgFlg16 As Boolean = ChgFlg16
Dim tmp_ChgFlg5 As Boolean = ChgFlg5
Dim tmp_ChgFlg1 As Boolean = ChgFlg1
Dim tmp_ChgFlg15 As Boolean = ChgFlg15
Dim tmp_ChgFlg3 As Boolean = ChgFlg3
Dim tmp_ChgFlg8 As Boolean = ChgFlg8
Dim tmp_ChgFlg9 As Boolean = ChgFlg9
Dim tmp_ChgFlg6 As Boolean = ChgFlg6
Dim tmp_ChgFlg4 As Boolean = ChgFlg4
Dim tmp_ChgFlg10 As Boolean = ChgFlg10
Dim tmp_ChgFlg7 As Boolean = ChgFlg7
Dim tmp_ChgFlg2 As Boolean = ChgFlg2
Dim tmp_ChgFlg13 As Boolean = ChgFlg13
' The same pattern repeats for each of the sixteen flags. The flag must still be set and its
' condition must differ as described. All other flags are then cleared and OperatedStates is
' reset, so the single RtsRunToCompletion call can act only on this trigger.
If tmp_ChgFlg12 And tmp_d50in_PDI_Connection_State_val And Not IP_d50in_PDI_Connection_State_val Then
    ChgFlg12 = True
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    ' One call only. A firing clears the flag; otherwise it stays set until the next block clears
    ' it.
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg11 And tmp_d7in_Detected_Input_Channel_State1_val And Not IP_d7in_Detected_Input_Channel_State1_val Then
    ChgFlg12 = False
    ' Set explicitly because an earlier block in this round may have cleared it while isolating
    ' its own flag.
    ChgFlg11 = True
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg14 And tmp_d9in_Monitored_Output_Channel_Disturbance_State1_val And Not IP_d9in_Monitored_Output_Channel_Disturbance_State1_val Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = True
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg16 And tmp_d9in_Monitored_Output_Channel_Disturbance_StateN_val And Not IP_d9in_Monitored_Output_Channel_Disturbance_StateN_val Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = True
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg5 And tmp_d7in_Detected_Input_Channel_State1_val_3 And Not IP_d7in_Detected_Input_Channel_State1_val_3 Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = True
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
' The top-level exit is isolated the same way. In this loop the reporting state can be left only
' when ChgFlg1 is the single flag set.
If tmp_ChgFlg1 And tmp_d50in_PDI_Connection_State_val_9 And Not IP_d50in_PDI_Connection_State_val_9 Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = True
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg15 And tmp_d9in_Monitored_Output_Channel_Disturbance_State1_val_3 And Not IP_d9in_Monitored_Output_Channel_Disturbance_State1_val_3 Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = True
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg3 And tmp_d7in_Detected_Input_Channel_State1_val_7 And Not IP_d7in_Detected_Input_Channel_State1_val_7 Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = True
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg8 And tmp_d7in_Detected_Input_Channel_State1_val_8 And Not IP_d7in_Detected_Input_Channel_State1_val_8 Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = True
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg9 And tmp_d7in_Detected_Input_Channel_State1_val_11 And Not IP_d7in_Detected_Input_Channel_State1_val_11 Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = True
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg6 And tmp_d7in_Detected_Input_Channel_State1_val_12 And Not IP_d7in_Detected_Input_Channel_State1_val_12 Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = True
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg4 And tmp_d7in_Detected_Input_Channel_State1_val_13 And Not IP_d7in_Detected_Input_Channel_State1_val_13 Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = True
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg10 And tmp_d7in_Detected_Input_Channel_State1_val_14 And Not IP_d7in_Detected_Input_Channel_State1_val_14 Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = True
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg7 And tmp_d7in_Detected_Input_Channel_State1_val_15 And Not IP_d7in_Detected_Input_Channel_State1_val_15 Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = True
    ChgFlg2 = False
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg2 And tmp_d50in_PDI_Connection_State_val_16 And Not IP_d50in_PDI_Connection_State_val_16 Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = True
    ChgFlg13 = False
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
If tmp_ChgFlg13 And tmp_d9in_Monitored_Output_Channel_Disturbance_State1_val_17 And Not IP_d9in_Monitored_Output_Channel_Disturbance_State1_val_17 Then
    ChgFlg12 = False
    ChgFlg11 = False
    ChgFlg14 = False
    ChgFlg16 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg3 = False
    ChgFlg8 = False
    ChgFlg9 = False
    ChgFlg6 = False
    ChgFlg4 = False
    ChgFlg10 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg13 = True
    OperatedStates = ""
    RtsRunToCompletion(RtsRetVal, True)
End If
End While

' Every flag is cleared whether or not its transition fired. A guard that was False this step
' therefore cannot let the old edge fire in a later step.
ChgFlg12 = False
ChgFlg11 = False
ChgFlg14 = False
ChgFlg16 = False
ChgFlg5 = False
ChgFlg1 = False
ChgFlg15 = False
ChgFlg3 = False
ChgFlg8 = False
ChgFlg9 = False
ChgFlg6 = False
ChgFlg4 = False
ChgFlg10 = False
ChgFlg7 = False
ChgFlg2 = False
ChgFlg13 = False
End Sub
''' <summary>
''' Gate for a change-triggered transition; ExprValue receives the ChgFlg field, not the condition.
''' It returns True only when change events are active, ThisState's pipe-terminated id is absent
''' from OperatedStates, and the flag is set. For example, (True, True, id absent) gives True, while
''' (True, False, anything) gives False.
''' </summary>
Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
Dim RisingTriggerDetected As Boolean = False
If ChangeEventActive Then
    If OperatedStates.Contains(ThisState & "|") = False Then
        If ExprValue Then
            RisingTriggerDetected = True
        End If
    End If
End If
SenseTrigger = RisingTriggerDetected
End Function
''' <summary>
''' Rising-edge test: True only for ExprValue True with LastExprValue False. The other three
''' combinations give False, so a condition that stays True across steps fires once.
''' </summary>
Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
Dim RisingTriggerDetected As Boolean = False
If ExprValue = True And LastExprValue = False Then
    RisingTriggerDetected = True
End If
EvalTrigger = RisingTriggerDetected
End Function
''' <summary>
''' Or here does not short-circuit, so Decrement runs on all five ports every time, even after one
''' returned True; OrElse would skip the later ports. The result is True if any port returned True.
''' </summary>
Public Function DecrementInPorts() As Boolean
Dim PortHasLatchedSignal As Boolean = False
PortHasLatchedSignal = PortHasLatchedSignal Or d50in_PDI_Connection_State.Decrement()
PortHasLatchedSignal = PortHasLatchedSignal Or d7in_Detected_Input_Channel_State1.Decrement()
PortHasLatchedSignal = PortHasLatchedSignal Or d7in_Detected_Input_Channel_StateN.Decrement()
PortHasLatchedSignal = PortHasLatchedSignal Or d9in_Monitored_Output_Channel_Disturbance_State1.Decrement()
PortHasLatchedSignal = PortHasLatchedSignal Or d9in_Monitored_Output_Channel_Disturbance_StateN.Decrement()
DecrementInPorts = PortHasLatchedSignal
End Function
''' <summary>
''' Applies one mask setting to all five input ports. RunChangeEvents turns it on for the IP_
''' readings and off again before the tmp_ readings.
''' </summary>
Public Sub MaskInPorts(ByVal What As Boolean)
d50in_PDI_Connection_State.Mask(What)
d7in_Detected_Input_Channel_State1.Mask(What)
d7in_Detected_Input_Channel_StateN.Mask(What)
d9in_Monitored_Output_Channel_Disturbance_State1.Mask(What)
d9in_Monitored_Output_Channel_Disturbance_StateN.Mask(What)
End Sub
''' <summary>
''' Returns the per-instance queue. The method is Overridable, so a derived class can supply another
''' queue.
''' </summary>
Public Overridable Function GetQueue() As SMQueue Implements SMSupport.SMQueued.GetQueue
GetQueue = TheQueue
End Function
''' <summary>
''' Turns queued messages into calls on the machine. Only id 48 is handled; every other id is
''' ignored without error.
''' </summary>
Protected Class F_SCI_IO_ReportSMQueue
    Inherits SMQueue
    Public Overrides Sub DispatchOne(Target As SMQueued, Msg As SMMessage)
' DirectCast throws InvalidCastException if the queue is used with any other target type.
Dim The_F_SCI_IO_Report As F_SCI_IO_Report = DirectCast(Target, F_SCI_IO_Report)
' Each dispatched message overwrites Sender before it is handled.
The_F_SCI_IO_Report.Sender = Msg.GetSender
Select Case Msg.GetId
Case 48 'Start_Status_Report
' A message with id 48 that is not a Start_Status_Report makes this DirectCast throw.
Dim Msg_Start_Status_Report As Start_Status_Report = DirectCast(Msg, Start_Status_Report)
' The whole event handling, including its completion loop, finishes before the next message is
' dispatched.
The_F_SCI_IO_Report.RtsStart_Status_Report()
Case Else
End Select
End Sub
End Class
''' <summary>
''' The zero value is the sending state, which is why SMGInitialize sets NotIn explicitly. The
''' attribute callbacks refer to this enum by its type name string, so a rename must update those
''' strings too.
''' </summary>
Public Enum RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States
    RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_SENDING_INPUT_CHANNEL_REPORTS = 0
    RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States_NotIn_REPORTING_LOGICAL_INPUT_CHANNEL_STATES = 1
End Enum
''' <summary>
''' Same layout for the output region: 0 is the sending state and 1 is NotIn.
''' </summary>
Public Enum RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States
    RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_SENDING_OUTPUT_CHANNEL_REPORTS = 0
    RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States_NotIn_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES = 1
End Enum
''' <summary>
''' NotIn is 2 and is the value SMGInitialize starts from; 0 is the waiting state.
''' </summary>
Public Enum RtsF_SCI_IO_Report_States
    RtsF_SCI_IO_Report_States_INTERFACE_CONNECTION_NOT_ESTABLISHED = 0
    RtsF_SCI_IO_Report_States_REPORTING_LOGICAL_CHANNEL_STATES = 1
    RtsF_SCI_IO_Report_States_NotIn_F_SCI_IO_Report = 2
End Enum
''' <summary>
''' Converter used by the attribute callbacks; all its conversion code comes from TypeConverterBase.
''' </summary>
Public Class TypeConverter
    Inherits TypeConverterBase
End Class
''' <summary>
''' The region fields below have meaning only while this holds REPORTING_LOGICAL_CHANNEL_STATES.
''' They are reset to NotIn whenever that state is exited.
''' </summary>
Private RtsCurrent_F_SCI_IO_Report As RtsF_SCI_IO_Report_States
Private RtsCurrent_REPORTING_LOGICAL_INPUT_CHANNEL_STATES As RtsF_SCI_IO_ReportREPORTING_LOGICAL_INPUT_CHANNEL_STATES_States
Private RtsCurrent_REPORTING_LOGICAL_OUTPUT_CHANNEL_STATES As RtsF_SCI_IO_ReportREPORTING_LOGICAL_OUTPUT_CHANNEL_STATES_States
''' <summary>
''' Held across SMGInitialize's state reset and across each RtsStart_Status_Report.
''' </summary>
Private RtsBusy As RtsSemaphore
''' <summary>
''' Each ChgFlgN is an edge flag consumed by RtsRunToCompletion, and ChgFlgLastN holds its
''' condition's value from the previous RunChangeEvents call. The numbers pair a ChgFlg with its
''' ChgFlgLast only, not with tmp_ or IP_ variable names.
''' </summary>
Private ChgFlgLast12 As Boolean
Private ChgFlg12 As Boolean
Private ChgFlgLast11 As Boolean
Private ChgFlg11 As Boolean
Private ChgFlgLast14 As Boolean
Private ChgFlg14 As Boolean
Private ChgFlgLast16 As Boolean
Private ChgFlg16 As Boolean
Private ChgFlgLast5 As Boolean
Private ChgFlg5 As Boolean
Private ChgFlgLast1 As Boolean
Private ChgFlg1 As Boolean
Private ChgFlgLast15 As Boolean
Private ChgFlg15 As Boolean
Private ChgFlgLast3 As Boolean
Private ChgFlg3 As Boolean
Private ChgFlgLast8 As Boolean
Private ChgFlg8 As Boolean
Private ChgFlgLast9 As Boolean
Private ChgFlg9 As Boolean
Private ChgFlgLast6 As Boolean
Private ChgFlg6 As Boolean
Private ChgFlgLast4 As Boolean
Private ChgFlg4 As Boolean
Private ChgFlgLast10 As Boolean
Private ChgFlg10 As Boolean
Private ChgFlgLast7 As Boolean
Private ChgFlg7 As Boolean
Private ChgFlgLast2 As Boolean
Private ChgFlg2 As Boolean
Private ChgFlgLast13 As Boolean
Private ChgFlg13 As Boolean
Private Const TickDivider As Single = 50E-03
''' <summary>
''' Receives EnterState calls from the Rts entry methods, each with a state id and its path name.
''' </summary>
Private WithEvents SimCore As SySimFWK.OSimDeviceCore
Private CurrentTime As Time
''' <summary>
''' Pipe-terminated ids of states entered or exited during the current change-event pass.
''' RunChangeEvents clears it before each pass and each isolated trigger, and SenseTrigger reads it.
''' </summary>
Private OperatedStates As String = ""
''' <summary>
''' False until the first SMQueueStep has run the initial completion loop.
''' </summary>
Private SMStarted As Boolean
''' <summary>
''' Sender of the message being dispatched, set by DispatchOne.
''' </summary>
Protected Sender As Object
''' <summary>
''' Created with the instance, not in SMGInitialize.
''' </summary>
Private TheQueue As F_SCI_IO_ReportSMQueue = New F_SCI_IO_ReportSMQueue
''' <summary>
''' Latched input ports carrying state names as strings. The ports ending in 1 and N form each pair,
''' and the report messages carry them in that order.
''' </summary>
Protected d7in_Detected_Input_Channel_State1 As OInputPort(Of String)
Protected d9in_Monitored_Output_Channel_Disturbance_State1 As OInputPort(Of String)
Protected d50in_PDI_Connection_State As OInputPort(Of String)
''' <summary>
''' Carries every input and output channel report.
''' </summary>
Protected p20out As OInputOutputPort(Of SCI_IO_2)
Protected d7in_Detected_Input_Channel_StateN As OInputPort(Of String)
Protected d9in_Monitored_Output_Channel_Disturbance_StateN As OInputPort(Of String)
''' <summary>
''' Carries Status_Report_Completed when the reporting state is entered.
''' </summary>
Protected p3inout As OInputOutputPort(Of F_SCI_Specific)
''' <summary>
''' Last pairs stored by cOp1 and cOp2; the direct sends of the ChgFlg3 to ChgFlg11 and ChgFlg13 to
''' ChgFlg16 branches do not update them. They hold Nothing until the first report.
''' </summary>
Private Mem_Last_Reported_Output_Channel_State1 As String
Private Mem_Last_Reported_Output_Channel_StateN As String
Private Mem_Last_Reported_Input_Channel_State1 As String
Private Mem_Last_Reported_Input_Channel_StateN As String
End Class
End Namespace

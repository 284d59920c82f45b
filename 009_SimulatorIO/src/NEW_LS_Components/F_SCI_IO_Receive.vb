' Runs a hierarchical state machine that receives output-channel commands. A top region moves
' between INTERFACE_CONNCETION_CLOSED and RECEIVING_COMMANDS according to the connection-state
' input. Inside RECEIVING_COMMANDS, two parallel regions (channel 1 and channel N) each move
' between accepting commands and a can-not-be-set state, driven by the switch-off flag and the
' disturbance inputs. Queued Cd_Set_Output_Channels messages reach RtsCd_Set_Output_Channels
' through the nested queue class; it writes required-state strings to output ports and then loops
' RtsRunToCompletion until no transition fires. Each simulation step first runs the initial
' transitions once, then dispatches queued messages, records the time, and lets RunChangeEvents
' turn rising edges of input conditions into one-shot flags. Those flags guard transitions, and
' OperatedStates keeps a state already entered or exited in a pass from firing another
' change-triggered transition in that pass.
Imports SMSupport
Imports SimSupport



Namespace NEW_LS_Components
''' <summary>
''' The class is hidden from the designer toolbox. It implements SMQueued so the simulation can hand
''' it a message queue, which SMQueueStep drains through GetQueue.
''' </summary>
<System.ComponentModel.ToolboxItem(false)> _
Public Class F_SCI_IO_Receive
    Implements SMQueued

#Region "Declarations"
    ''' <summary>
    ''' Active state of each region. The NotIn_ members mean the region is inactive. Before
    ''' SMGInitialize runs, these fields hold enum value 0, which is the first listed member of each
    ''' enum, not NotIn.
    ''' </summary>
    Private RtsCurrent_F_SCI_IO_Receive As RtsF_SCI_IO_Receive_States
    Private RtsCurrent_OUTPUT_CHANNEL_STATE_1 As RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States
    Private RtsCurrent_OUTPUT_CHANNEL_STATE_N As RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States
    ''' <summary>
    ''' Semaphore that serializes SMGInitialize and RtsCd_Set_Output_Channels. It is created inside
    ''' SMGInitialize, so no command may arrive before initialization.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore
    ''' <summary>
    ''' Each ChgFlgLastN/ChgFlgN pair belongs to one watched input condition. ChgFlgLastN holds the
    ''' condition's value at the end of the previous RunChangeEvents pass. ChgFlgN is the one-shot
    ''' rising-edge flag for the current pass, and RunChangeEvents clears all of them again on its
    ''' way out.
    ''' </summary>
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private Const TickDivider As Single = 0.05F
    ''' <summary>
    ''' Overwritten by SMStep on every queue step. It starts as a new Time in SMGInitialize.
    ''' </summary>
    Private CurrentTime As Time
    ''' <summary>
    ''' Pipe-terminated list of state ids that were entered or exited since the last reset.
    ''' SenseTrigger searches it for "id|", so the trailing pipe on each entry keeps one id from
    ''' matching another as a prefix.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' Becomes True after the first SMQueueStep has driven the initial transitions, so those run
    ''' only once.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Set by DispatchOne to the sender of the message being handled, before the command method
    ''' runs.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' Per-instance message queue. GetQueue returns it and SMQueueStep drains it.
    ''' </summary>
    Private TheQueue As New F_SCI_IO_ReceiveSMQueue
#End Region

#Region "State Machine execution code"


''' <summary>
''' SimCore.EnterState is called on every state entry with the state id and its nested path name.
''' </summary>
Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' The d3out output ports publish the required channel states as the strings "Unknown",
    ''' "Switched_On", "Flashing" or "Switched_Off". Every input port is read through
    ''' GetLatchedValue, and DecrementInPorts and MaskInPorts act on the five input ports used
    ''' below.
    ''' </summary>
    Protected d3out_Required_Output_Channel_State1 As SySimFWK.OOutputPort(Of String)
    Protected d50in_PDI_Connection_State As SySimFWK.OInputPort(Of String)
    Protected p10in As SySimFWK.OInputOutputPort(Of SCI_IO_1)
    Protected d3out_Required_Output_Channel_StateN As SySimFWK.OOutputPort(Of String)
    Protected d9in_Monitored_Output_Channel_Disturbance_StateN As SySimFWK.OInputPort(Of String)
    Protected d9in_Monitored_Output_Channel_Disturbance_State1 As SySimFWK.OInputPort(Of String)
    Protected d13out_Switch_Off_Each_Physical_Ouput_Channel As SySimFWK.OInputPort(Of Boolean)
    Protected D24in_Con_Flashing As SySimFWK.OInputPort(Of Boolean)

    ''' <summary>
    ''' Fires at most one transition per call and sets RetValue to True if one fired. Callers loop
    ''' while RetValue is True to reach a stable configuration. Sub-region transitions are checked
    ''' before top-level ones. With ChangeEventsActive False (the default), every SenseTrigger guard
    ''' is False. Only the level-triggered disturbance/switch-off transitions and the initial
    ''' transition can then fire.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim thisstate As String
        ' The sub-region checks apply only while the top region is in RECEIVING_COMMANDS and at
        ' least one channel region is active. After RtsExitSSOf_RECEIVING_COMMANDS has set both
        ' regions to NotIn, control falls through to the top-level checks.
        If ((RtsCurrent_F_SCI_IO_Receive = RtsF_SCI_IO_Receive_States.RtsF_SCI_IO_Receive_States_RECEIVING_COMMANDS) And ((RtsCurrent_OUTPUT_CHANNEL_STATE_1 <> RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_NotIn_OUTPUT_CHANNEL_STATE_1) Or (RtsCurrent_OUTPUT_CHANNEL_STATE_N <> RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_NotIn_OUTPUT_CHANNEL_STATE_N))) Then
            If ((RtsCurrent_OUTPUT_CHANNEL_STATE_1 = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET)) Then
                ' thisstate is the id that the matching Enter/Exit methods record in
                ' OperatedStates. Passing it to SenseTrigger blocks a second change-triggered
                ' transition out of a state already touched in this pass.
                thisstate = "c10d51ca-be27-42d2-82b4-5a21aeb47dec"
                ' Fires when the switch-off input currently reads False and ChgFlg3 is set.
                ' RunChangeEvents raises ChgFlg3 on a rising edge of the channel-1 disturbance
                ' input reading "Not_Physically_Disturbed".
                If ((Not (d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue())) And SenseTrigger(ChgFlg3, ChangeEventsActive, thisstate)) Then
                    RtsExit_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "578408d9-7e6c-40ee-a514-ed94711d49c8", 0, SimSupport.SimPrimitives.NullString)
                    RtsEnter_RECEIVING_COMMANDS_CHANNEL_1()
                    RetValue = True
                    Exit Sub
                End If
            End If
            If ((RtsCurrent_OUTPUT_CHANNEL_STATE_1 = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET)) Then
                thisstate = "c10d51ca-be27-42d2-82b4-5a21aeb47dec"
                ' Fires when the channel-1 disturbance input currently reads
                ' "Not_Physically_Disturbed" and ChgFlg4 is set. ChgFlg4 is raised on a rising
                ' edge of the switch-off input turning False.
                If ((d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed") And SenseTrigger(ChgFlg4, ChangeEventsActive, thisstate)) Then
                    RtsExit_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "5da4e120-69a3-4b2a-ad34-6029c2232050", 0, SimSupport.SimPrimitives.NullString)
                    RtsEnter_RECEIVING_COMMANDS_CHANNEL_1()
                    RetValue = True
                    Exit Sub
                End If
            End If
            If (RtsCurrent_OUTPUT_CHANNEL_STATE_1 = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_RECEIVING_COMMANDS_CHANNEL_1) Then
                thisstate = "2a660654-fb65-47bd-82bb-411fad31e350"
                ' This check is level-triggered and has no SenseTrigger, so it can fire in any
                ' run-to-completion loop, including the one after a command. The switch-off input
                ' being True, or channel 1 reading "Physically_Disturbed", moves the channel into
                ' the can-not-be-set state.
                If (d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue() Or (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed")) Then
                    RtsExit_RECEIVING_COMMANDS_CHANNEL_1()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "360dcf76-0a1f-4ac4-80fa-0a0fe40209f9", 0, SimSupport.SimPrimitives.NullString)
                    ' The transition action writes "Unknown" between the exit and the entry. The
                    ' output therefore no longer carries the last commanded value while the
                    ' channel cannot be set.
                    d3out_Required_Output_Channel_State1.SetValue("Unknown")
                    RtsEnter_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' Same target as the level check above, but triggered by ChgFlg5. ChgFlg5 is the
            ' rising edge of the same condition, so it is reached only when that level check did
            ' not fire in this call.
            If (RtsCurrent_OUTPUT_CHANNEL_STATE_1 = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_RECEIVING_COMMANDS_CHANNEL_1) Then
                thisstate = "2a660654-fb65-47bd-82bb-411fad31e350"
                If (SenseTrigger(ChgFlg5, ChangeEventsActive, thisstate)) Then
                    RtsExit_RECEIVING_COMMANDS_CHANNEL_1()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "4c47f083-c359-495f-bbc7-e6baf9ec742a", 0, SimSupport.SimPrimitives.NullString)
                    d3out_Required_Output_Channel_State1.SetValue("Unknown")
                    RtsEnter_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' Channel N mirror of the channel-1 recovery above. It pairs the switch-off input
            ' being False with ChgFlg6, the rising edge of the channel-N disturbance input reading
            ' "Not_Physically_Disturbed".
            If ((RtsCurrent_OUTPUT_CHANNEL_STATE_N = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET)) Then
                thisstate = "f40bff27-cd1f-42d2-8cec-8f9bc0e19d11"
                If ((Not (d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue())) And SenseTrigger(ChgFlg6, ChangeEventsActive, thisstate)) Then
                    RtsExit_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "395d8f53-735b-48bb-aa0f-3c67a86e39ff", 0, SimSupport.SimPrimitives.NullString)
                    RtsEnter_RECEIVING_COMMANDS_CHANNEL_N()
                    RetValue = True
                    Exit Sub
                End If
            End If
            If ((RtsCurrent_OUTPUT_CHANNEL_STATE_N = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET)) Then
                thisstate = "f40bff27-cd1f-42d2-8cec-8f9bc0e19d11"
                ' Pairs channel N currently reading "Not_Physically_Disturbed" with ChgFlg7, the
                ' rising edge of the switch-off input turning False.
                If ((d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed") And SenseTrigger(ChgFlg7, ChangeEventsActive, thisstate)) Then
                    RtsExit_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "a6da729b-38e1-4523-a4bc-5980aaa839ad", 0, SimSupport.SimPrimitives.NullString)
                    RtsEnter_RECEIVING_COMMANDS_CHANNEL_N()
                    RetValue = True
                    Exit Sub
                End If
            End If
            If (RtsCurrent_OUTPUT_CHANNEL_STATE_N = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_RECEIVING_COMMANDS_CHANNEL_N) Then
                thisstate = "a2ba4365-ef4b-4d70-a16c-9c33cedbe466"
                ' Level-triggered like the channel-1 case: switch-off True, or channel N reading
                ' "Physically_Disturbed", sets the channel-N output to "Unknown" and leaves the
                ' command state.
                If (d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue() Or (d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed")) Then
                    RtsExit_RECEIVING_COMMANDS_CHANNEL_N()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "3b95f120-07de-4440-9937-80452c14f94f", 0, SimSupport.SimPrimitives.NullString)
                    d3out_Required_Output_Channel_StateN.SetValue("Unknown")
                    RtsEnter_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET()
                    RetValue = True
                    Exit Sub
                End If
            End If
            If (RtsCurrent_OUTPUT_CHANNEL_STATE_N = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_RECEIVING_COMMANDS_CHANNEL_N) Then
                thisstate = "a2ba4365-ef4b-4d70-a16c-9c33cedbe466"
                ' ChgFlg8 is the rising edge of the same condition as the level check above.
                If (SenseTrigger(ChgFlg8, ChangeEventsActive, thisstate)) Then
                    RtsExit_RECEIVING_COMMANDS_CHANNEL_N()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "9908a636-7ca5-4520-92c4-ec049a69e375", 0, SimSupport.SimPrimitives.NullString)
                    d3out_Required_Output_Channel_StateN.SetValue("Unknown")
                    RtsEnter_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET()
                    RetValue = True
                    Exit Sub
                End If
            End If
        End If
        ' Initial transition, taken on the first run after SMGInitialize. It reports entry, exit
        ' and transition for the initial pseudostate, then enters INTERFACE_CONNCETION_CLOSED.
        ' RetValue is True, so the caller loops once more. With change events inactive, that next
        ' pass finds nothing and returns False.
        If (RtsCurrent_F_SCI_IO_Receive = RtsF_SCI_IO_Receive_States.RtsF_SCI_IO_Receive_States_NotIn_F_SCI_IO_Receive) Then
            thisstate = "60216041-d5fe-4114-916c-3e7615b21de5"
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Entry, "60216041-d5fe-4114-916c-3e7615b21de5", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Exit, "60216041-d5fe-4114-916c-3e7615b21de5", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "ed84882f-e3f9-4a66-a783-6b35825b3610", 0, SimSupport.SimPrimitives.NullString)
            RtsEnter_INTERFACE_CONNCETION_CLOSED()
            RetValue = True
        Else
            If (RtsCurrent_F_SCI_IO_Receive = RtsF_SCI_IO_Receive_States.RtsF_SCI_IO_Receive_States_INTERFACE_CONNCETION_CLOSED) Then
                thisstate = "069bc008-6694-4223-802f-ffbc418ac8ad"
                ' ChgFlg1 is the rising edge of the connection-state input reading "ESTABLISHED".
                ' The target is the default entry of RECEIVING_COMMANDS, which also enters both
                ' channel regions at their command-accepting states.
                If (SenseTrigger(ChgFlg1, ChangeEventsActive, thisstate)) Then
                    RtsExit_INTERFACE_CONNCETION_CLOSED()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "b5897bb7-b053-4c0f-8295-5323daa5c7ee", 0, SimSupport.SimPrimitives.NullString)
                    RtsDefault_RECEIVING_COMMANDS()
                    RetValue = True
                    Exit Sub
                End If
            End If
            If (RtsCurrent_F_SCI_IO_Receive = RtsF_SCI_IO_Receive_States.RtsF_SCI_IO_Receive_States_RECEIVING_COMMANDS) Then
                thisstate = "91232790-c34f-4c94-ae7e-4d92752ea299"
                ' ChgFlg2 is the rising edge of the connection state being any one of the five
                ' listed non-established values. RtsExit_RECEIVING_COMMANDS exits the active
                ' channel states first, and entering INTERFACE_CONNCETION_CLOSED then resets both
                ' outputs to "Unknown".
                If (SenseTrigger(ChgFlg2, ChangeEventsActive, thisstate)) Then
                    RtsExit_RECEIVING_COMMANDS()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "66f58ff0-bf56-4653-a86d-5c8412388da7", 0, SimSupport.SimPrimitives.NullString)
                    RtsEnter_INTERFACE_CONNCETION_CLOSED()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' Reached only when no top-level transition fired. This stops the callers' Do While
            ' loops.
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' Registers the instance and its inject/get/set callbacks with the simulation under the class
    ''' id, which is the same id GetAttributeValue returns for "$ClassID". It then resets all three
    ''' regions to NotIn while holding the semaphore. No state is entered here: the first
    ''' SMQueueStep performs the initial transition.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean=False)
        SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimSupport.SimPrimitives.SimInitialize()
        CurrentTime = New Time
        SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_QueueCreate, "61e4b504-57f5-4f34-9f1b-3f0a55c017b0", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        ' The semaphore must exist before the lock just below and before any command calls
        ' RtsCd_Set_Output_Channels.
        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        SMSupport.RtsBase.RtsLock(RtsBusy)

        RtsCurrent_F_SCI_IO_Receive = RtsF_SCI_IO_Receive_States.RtsF_SCI_IO_Receive_States_NotIn_F_SCI_IO_Receive
        RtsCurrent_OUTPUT_CHANNEL_STATE_1 = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_NotIn_OUTPUT_CHANNEL_STATE_1
        RtsCurrent_OUTPUT_CHANNEL_STATE_N = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_NotIn_OUTPUT_CHANNEL_STATE_N
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' Only unregisters from the simulation. State fields and the queue stay as they are.
    ''' </summary>
    Public Sub SMGTerminate()
        SimSupport.SimPrimitives.RtsUnregister(Me)
    End Sub

    ' Enter INTERFACE_CONNCETION_CLOSED

    Private Sub RtsEnter_INTERFACE_CONNCETION_CLOSED()
        ' Recording the id before notifying means SenseTrigger ignores this state for the rest of
        ' the current change-event pass. A state just entered by one edge cannot be left by
        ' another edge in the same pass.
        If Not OperatedStates.Contains("069bc008-6694-4223-802f-ffbc418ac8ad|") Then
            OperatedStates = OperatedStates + "069bc008-6694-4223-802f-ffbc418ac8ad|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Entry, "069bc008-6694-4223-802f-ffbc418ac8ad", 0, SimSupport.SimPrimitives.NullString)
        ' The second argument is the state's path name. Nested states below use
        ' "parent::region::state" paths.
        Me.SimCore.EnterState("069bc008-6694-4223-802f-ffbc418ac8ad", "INTERFACE_CONNCETION_CLOSED")
        RtsCurrent_F_SCI_IO_Receive = RtsF_SCI_IO_Receive_States.RtsF_SCI_IO_Receive_States_INTERFACE_CONNCETION_CLOSED
        ' Both required outputs read "Unknown" whenever the interface is closed, whichever state
        ' each channel was in before.
        d3out_Required_Output_Channel_State1.SetValue("Unknown")
        d3out_Required_Output_Channel_StateN.SetValue("Unknown")
    End Sub

    ' Enter RECEIVING_COMMANDS

    Private Sub RtsEnter_RECEIVING_COMMANDS()
        If Not OperatedStates.Contains("91232790-c34f-4c94-ae7e-4d92752ea299|") Then
            OperatedStates = OperatedStates + "91232790-c34f-4c94-ae7e-4d92752ea299|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Entry, "91232790-c34f-4c94-ae7e-4d92752ea299", 0, SimSupport.SimPrimitives.NullString)
        Me.SimCore.EnterState("91232790-c34f-4c94-ae7e-4d92752ea299", "RECEIVING_COMMANDS")
        ' Only the top region is set here. The channel regions stay as they were until
        ' RtsDefault_RECEIVING_COMMANDS enters them.
        RtsCurrent_F_SCI_IO_Receive = RtsF_SCI_IO_Receive_States.RtsF_SCI_IO_Receive_States_RECEIVING_COMMANDS
    End Sub


    ' Enter REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET

    Private Sub RtsEnter_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET()
        If Not OperatedStates.Contains("c10d51ca-be27-42d2-82b4-5a21aeb47dec|") Then
            OperatedStates = OperatedStates + "c10d51ca-be27-42d2-82b4-5a21aeb47dec|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Entry, "c10d51ca-be27-42d2-82b4-5a21aeb47dec", 0, SimSupport.SimPrimitives.NullString)
        Me.SimCore.EnterState("c10d51ca-be27-42d2-82b4-5a21aeb47dec", "RECEIVING_COMMANDS::OUTPUT_CHANNEL_STATE_1::REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET")
        ' Writing this field after the notifications leaves the region value still showing the
        ' previous state, which is NotIn or the state just exited, during SimCore.EnterState.
        RtsCurrent_OUTPUT_CHANNEL_STATE_1 = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET
    End Sub


    ' Enter RECEIVING_COMMANDS_CHANNEL_1

    Private Sub RtsEnter_RECEIVING_COMMANDS_CHANNEL_1()
        If Not OperatedStates.Contains("2a660654-fb65-47bd-82bb-411fad31e350|") Then
            OperatedStates = OperatedStates + "2a660654-fb65-47bd-82bb-411fad31e350|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Entry, "2a660654-fb65-47bd-82bb-411fad31e350", 0, SimSupport.SimPrimitives.NullString)
        Me.SimCore.EnterState("2a660654-fb65-47bd-82bb-411fad31e350", "RECEIVING_COMMANDS::OUTPUT_CHANNEL_STATE_1::RECEIVING_COMMANDS_CHANNEL_1")
        ' Once this is set, RtsCd_Set_Output_Channels_In_OUTPUT_CHANNEL_STATE_1 accepts channel-1
        ' commands.
        RtsCurrent_OUTPUT_CHANNEL_STATE_1 = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_RECEIVING_COMMANDS_CHANNEL_1
    End Sub


    ' Enter REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET

    Private Sub RtsEnter_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET()
        If Not OperatedStates.Contains("f40bff27-cd1f-42d2-8cec-8f9bc0e19d11|") Then
            OperatedStates = OperatedStates + "f40bff27-cd1f-42d2-8cec-8f9bc0e19d11|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Entry, "f40bff27-cd1f-42d2-8cec-8f9bc0e19d11", 0, SimSupport.SimPrimitives.NullString)
        Me.SimCore.EnterState("f40bff27-cd1f-42d2-8cec-8f9bc0e19d11", "RECEIVING_COMMANDS::OUTPUT_CHANNEL_STATE_N::REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET")
        RtsCurrent_OUTPUT_CHANNEL_STATE_N = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET
    End Sub


    ' Enter RECEIVING_COMMANDS_CHANNEL_N

    Private Sub RtsEnter_RECEIVING_COMMANDS_CHANNEL_N()
        If Not OperatedStates.Contains("a2ba4365-ef4b-4d70-a16c-9c33cedbe466|") Then
            OperatedStates = OperatedStates + "a2ba4365-ef4b-4d70-a16c-9c33cedbe466|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Entry, "a2ba4365-ef4b-4d70-a16c-9c33cedbe466", 0, SimSupport.SimPrimitives.NullString)
        Me.SimCore.EnterState("a2ba4365-ef4b-4d70-a16c-9c33cedbe466", "RECEIVING_COMMANDS::OUTPUT_CHANNEL_STATE_N::RECEIVING_COMMANDS_CHANNEL_N")
        ' Once this is set, RtsCd_Set_Output_Channels_In_OUTPUT_CHANNEL_STATE_N accepts channel-N
        ' commands.
        RtsCurrent_OUTPUT_CHANNEL_STATE_N = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_RECEIVING_COMMANDS_CHANNEL_N
    End Sub


    ' Exit INTERFACE_CONNCETION_CLOSED

    Private Sub RtsExit_INTERFACE_CONNCETION_CLOSED()
        ' Acts only if the region really is in this state, so calling it from elsewhere does
        ' nothing. The region field is not cleared here; the following Enter call overwrites it.
        If (RtsCurrent_F_SCI_IO_Receive = RtsF_SCI_IO_Receive_States.RtsF_SCI_IO_Receive_States_INTERFACE_CONNCETION_CLOSED) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Exit, "069bc008-6694-4223-802f-ffbc418ac8ad", 0, SimSupport.SimPrimitives.NullString)

            RtsExitSSOf_INTERFACE_CONNCETION_CLOSED()
        End If

    End Sub

    ' Exit RECEIVING_COMMANDS

    Private Sub RtsExit_RECEIVING_COMMANDS()
        ' The exit notification for the parent goes out before the channel states are exited
        ' inside RtsExitSSOf_RECEIVING_COMMANDS, so reported exits run parent first, then
        ' children.
        If (RtsCurrent_F_SCI_IO_Receive = RtsF_SCI_IO_Receive_States.RtsF_SCI_IO_Receive_States_RECEIVING_COMMANDS) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Exit, "91232790-c34f-4c94-ae7e-4d92752ea299", 0, SimSupport.SimPrimitives.NullString)

            RtsExitSSOf_RECEIVING_COMMANDS()
        End If

    End Sub

    ' Exit REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET

    Private Sub RtsExit_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET()
        ' Guarded like the other exits. If the channel-1 region is in another state, nothing is
        ' reported or recorded.
        If (RtsCurrent_OUTPUT_CHANNEL_STATE_1 = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Exit, "c10d51ca-be27-42d2-82b4-5a21aeb47dec", 0, SimSupport.SimPrimitives.NullString)

            RtsExitSSOf_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET()
        End If

    End Sub

    ' Exit RECEIVING_COMMANDS_CHANNEL_1

    Private Sub RtsExit_RECEIVING_COMMANDS_CHANNEL_1()
        If (RtsCurrent_OUTPUT_CHANNEL_STATE_1 = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_RECEIVING_COMMANDS_CHANNEL_1) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Exit, "2a660654-fb65-47bd-82bb-411fad31e350", 0, SimSupport.SimPrimitives.NullString)

            RtsExitSSOf_RECEIVING_COMMANDS_CHANNEL_1()
        End If

    End Sub

    ' Exit REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET

    Private Sub RtsExit_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET()
        ' Channel-N counterpart of the channel-1 exit guard above.
        If (RtsCurrent_OUTPUT_CHANNEL_STATE_N = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Exit, "f40bff27-cd1f-42d2-8cec-8f9bc0e19d11", 0, SimSupport.SimPrimitives.NullString)

            RtsExitSSOf_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET()
        End If

    End Sub

    ' Exit RECEIVING_COMMANDS_CHANNEL_N

    Private Sub RtsExit_RECEIVING_COMMANDS_CHANNEL_N()
        If (RtsCurrent_OUTPUT_CHANNEL_STATE_N = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_RECEIVING_COMMANDS_CHANNEL_N) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Exit, "a2ba4365-ef4b-4d70-a16c-9c33cedbe466", 0, SimSupport.SimPrimitives.NullString)

            RtsExitSSOf_RECEIVING_COMMANDS_CHANNEL_N()
        End If

    End Sub

    ' Default OUTPUT_CHANNEL_STATE_1

    Private Sub RtsDefault_OUTPUT_CHANNEL_STATE_1()
        ' Default entry of the channel-1 region. It reports the initial pseudostate and its
        ' transition, then enters RECEIVING_COMMANDS_CHANNEL_1, so every fresh entry starts by
        ' accepting commands.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Entry, "0d1729d1-c722-456b-8de1-349dfc0c26af", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Exit, "0d1729d1-c722-456b-8de1-349dfc0c26af", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "65b8bfaa-2658-4cec-83e7-faff0f50fc7d", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_RECEIVING_COMMANDS_CHANNEL_1()
    End Sub

    ' Default RECEIVING_COMMANDS

    Private Sub RtsDefault_RECEIVING_COMMANDS()
        ' Order matters: the parent is entered and recorded first, then channel 1, then channel N.
        ' Both regions are active before RtsRunToCompletion next examines them.
        RtsEnter_RECEIVING_COMMANDS()
        RtsDefault_OUTPUT_CHANNEL_STATE_1()
        RtsDefault_OUTPUT_CHANNEL_STATE_N()
    End Sub

    ' Default OUTPUT_CHANNEL_STATE_N

    Private Sub RtsDefault_OUTPUT_CHANNEL_STATE_N()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Entry, "d2ac4402-53f8-484e-b8f0-9fac81daad78", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Exit, "d2ac4402-53f8-484e-b8f0-9fac81daad78", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "2b345c18-e546-47ef-bc9b-aedbf2b56bce", 0, SimSupport.SimPrimitives.NullString)
        ' Channel-N regions always start in RECEIVING_COMMANDS_CHANNEL_N on a default entry.
        RtsEnter_RECEIVING_COMMANDS_CHANNEL_N()
    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef [TheEvent] As String, ByRef Params As SimStringArray, ByRef pInstance As F_SCI_IO_Receive)


    End Sub

#Region "Get/set attribute"
    ''' <summary>
    ''' Simulation callback that reads a field as text into Value. RetValue starts at 0 and is
    ''' replaced by the converter's result when Name matches. For an unknown name, RetValue stays 0
    ''' and Value is left untouched. The "$" names return fixed ids or the attribute list instead of
    ''' field values.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_IO_Receive)
        RetValue = 0

        If (Name = "RtsCurrent_F_SCI_IO_Receive") Then
            RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_IO_Receive, "RtsF_SCI_IO_Receive_States")
        End If
        If (Name = "RtsCurrent_OUTPUT_CHANNEL_STATE_1") Then
            RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OUTPUT_CHANNEL_STATE_1, "RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States")
        End If
        If (Name = "RtsCurrent_OUTPUT_CHANNEL_STATE_N") Then
            RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OUTPUT_CHANNEL_STATE_N, "RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States")
        End If
        If (Name = "RtsBusy") Then
            RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "RtsCurrent_F_SCI_IO_Receive") Then
            RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_IO_Receive, "RtsF_SCI_IO_Receive_States")
        End If
        If (Name = "RtsCurrent_OUTPUT_CHANNEL_STATE_1") Then
            RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OUTPUT_CHANNEL_STATE_1, "RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States")
        End If
        If (Name = "RtsCurrent_OUTPUT_CHANNEL_STATE_N") Then
            RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OUTPUT_CHANNEL_STATE_N, "RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States")
        End If
        If (Name = "RtsBusy") Then
            RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "$ClassID") Then
            Value = "61e4b504-57f5-4f34-9f1b-3f0a55c017b0"
        End If
        If (Name = "$Model") Then
            ' The same model id that SMGInitialize passes to SimSetModelId.
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        If (Name = "$AttributeNames") Then
            ' Format is the count "8", then eight "|"-prefixed names, in the order the checks
            ' above appear.
            Value = "8"
            Value = Value + "|RtsCurrent_F_SCI_IO_Receive"
            Value = Value + "|RtsCurrent_OUTPUT_CHANNEL_STATE_1"
            Value = Value + "|RtsCurrent_OUTPUT_CHANNEL_STATE_N"
            Value = Value + "|RtsBusy"
            Value = Value + "|RtsCurrent_F_SCI_IO_Receive"
            Value = Value + "|RtsCurrent_OUTPUT_CHANNEL_STATE_1"
            Value = Value + "|RtsCurrent_OUTPUT_CHANNEL_STATE_N"
            Value = Value + "|RtsBusy"
        End If
    End Sub

    ''' <summary>
    ''' Writes a field parsed from text. It assigns the state field directly, with no entry/exit
    ''' actions, notifications or OperatedStates updates. Setting a region this way also leaves the
    ''' output ports as they were. Unknown names leave RetValue 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_IO_Receive)
        RetValue = 0

        If (Name = "RtsCurrent_F_SCI_IO_Receive") Then
            RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_IO_Receive, Value, "RtsF_SCI_IO_Receive_States", GetType(F_SCI_IO_Receive.RtsF_SCI_IO_Receive_States))
        End If
        If (Name = "RtsCurrent_OUTPUT_CHANNEL_STATE_1") Then
            RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OUTPUT_CHANNEL_STATE_1, Value, "RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States", GetType(F_SCI_IO_Receive.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States))
        End If
        If (Name = "RtsCurrent_OUTPUT_CHANNEL_STATE_N") Then
            RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OUTPUT_CHANNEL_STATE_N, Value, "RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States", GetType(F_SCI_IO_Receive.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States))
        End If
        If (Name = "RtsBusy") Then
            RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Entry point for a Cd_Set_Output_Channels message, holding RtsBusy throughout. The command is
    ''' offered to the active states, and then the machine runs to completion with change events
    ''' inactive. Only the level-triggered switch-off/disturbance transitions can fire afterwards.
    ''' </summary>
    Public Sub RtsCd_Set_Output_Channels(ByVal CommandedOutputState1 As OutputChannelControllableState, ByVal CommandedOutputStateN As OutputChannelControllableState)
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsCd_Set_Output_Channels_In_F_SCI_IO_Receive(RetValue, CommandedOutputState1, CommandedOutputStateN)
        ' Forced to True so the loop below runs at least once, whether or not the command was
        ' accepted.
        RetValue = True
        Do While RetValue : RtsRunToCompletion(RetValue) : Loop
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    'Cd_Set_Output_Channels
    Private Sub RtsCd_Set_Output_Channels_In_F_SCI_IO_Receive(ByRef RetValue As Boolean, ByVal CommandedOutputState1 As OutputChannelControllableState, ByVal CommandedOutputStateN As OutputChannelControllableState)
        ' Commands count only while RECEIVING_COMMANDS is active. In INTERFACE_CONNCETION_CLOSED
        ' or before the initial transition, they are dropped and RetValue is False.
        If (RtsCurrent_F_SCI_IO_Receive = RtsF_SCI_IO_Receive_States.RtsF_SCI_IO_Receive_States_RECEIVING_COMMANDS) Then
            RtsCd_Set_Output_Channels_In_RECEIVING_COMMANDS(RetValue, CommandedOutputState1, CommandedOutputStateN)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    'Cd_Set_Output_Channels
    Private Sub RtsCd_Set_Output_Channels_In_RECEIVING_COMMANDS(ByRef RetValue As Boolean, ByVal CommandedOutputState1 As OutputChannelControllableState, ByVal CommandedOutputStateN As OutputChannelControllableState)
        ' hasTransition starts False by language default and is reassigned by each region handler.
        ' Both regions always see the command, even when the first one accepted it, so one message
        ' can update both channels.
        Dim hasTransition As Boolean

        RtsCd_Set_Output_Channels_In_OUTPUT_CHANNEL_STATE_1(hasTransition, CommandedOutputState1, CommandedOutputStateN)
        ' RetValue arrives False from the caller, so the result is True if either region accepted
        ' its part.
        RetValue = RetValue Or hasTransition
        RtsCd_Set_Output_Channels_In_OUTPUT_CHANNEL_STATE_N(hasTransition, CommandedOutputState1, CommandedOutputStateN)
        RetValue = RetValue Or hasTransition

        If RetValue Then Exit Sub

        RetValue = False
    End Sub
    'Cd_Set_Output_Channels
    Private Sub RtsCd_Set_Output_Channels_In_OUTPUT_CHANNEL_STATE_N(ByRef RetValue As Boolean, ByVal CommandedOutputState1 As OutputChannelControllableState, ByVal CommandedOutputStateN As OutputChannelControllableState)
        ' Handles only channel N, and only in RECEIVING_COMMANDS_CHANNEL_N. These are internal
        ' transitions: no exit or entry, only a new output value. Example: CommandedOutputStateN =
        ' Flashing while D24in_Con_Flashing reads False matches no branch, leaves the output
        ' unchanged and returns False. Any value other than these three also falls through.
        If (RtsCurrent_OUTPUT_CHANNEL_STATE_N = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_RECEIVING_COMMANDS_CHANNEL_N) Then
            If (CommandedOutputStateN = OutputChannelControllableState.Switched_On) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "3bb09868-73ed-4d3f-8bd2-37bce53fee01", 0, SimSupport.SimPrimitives.NullString)
                d3out_Required_Output_Channel_StateN.SetValue("Switched_On")
                RetValue = True
                Exit Sub
            End If
            ' Flashing is accepted only when the latched flashing input is True. VB's And
            ' evaluates both sides here.
            If ((CommandedOutputStateN = OutputChannelControllableState.Flashing) And (D24in_Con_Flashing.GetLatchedValue())) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "aa0dcb3c-acbd-4d1a-b569-1d19908179ce", 0, SimSupport.SimPrimitives.NullString)
                d3out_Required_Output_Channel_StateN.SetValue("Flashing")
                RetValue = True
                Exit Sub
            End If
            If (CommandedOutputStateN = OutputChannelControllableState.Switched_Off) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "64316b20-de0a-489d-8896-2dca85c90614", 0, SimSupport.SimPrimitives.NullString)
                d3out_Required_Output_Channel_StateN.SetValue("Switched_Off")
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    'Cd_Set_Output_Channels
    Private Sub RtsCd_Set_Output_Channels_In_OUTPUT_CHANNEL_STATE_1(ByRef RetValue As Boolean, ByVal CommandedOutputState1 As OutputChannelControllableState, ByVal CommandedOutputStateN As OutputChannelControllableState)
        ' Channel-1 handler with the same rules as channel N. It reads only CommandedOutputState1
        ' and ignores the channel-N argument.
        If (RtsCurrent_OUTPUT_CHANNEL_STATE_1 = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_RECEIVING_COMMANDS_CHANNEL_1) Then
            If (CommandedOutputState1 = OutputChannelControllableState.Switched_On) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "dbc7160a-ce9e-4f32-b3a8-8c9d223f24bf", 0, SimSupport.SimPrimitives.NullString)
                d3out_Required_Output_Channel_State1.SetValue("Switched_On")
                RetValue = True
                Exit Sub
            End If
            ' As for channel N, Flashing needs the latched flashing input to be True; otherwise
            ' the output keeps its previous value.
            If ((CommandedOutputState1 = OutputChannelControllableState.Flashing) And (D24in_Con_Flashing.GetLatchedValue())) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "18ba6e31-7c7a-46d4-9b90-525e6c96efe3", 0, SimSupport.SimPrimitives.NullString)
                d3out_Required_Output_Channel_State1.SetValue("Flashing")
                RetValue = True
                Exit Sub
            End If
            If (CommandedOutputState1 = OutputChannelControllableState.Switched_Off) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEnum_Transition, "6dbf5705-34b1-46c2-a575-21ec7cd752f0", 0, SimSupport.SimPrimitives.NullString)
                d3out_Required_Output_Channel_State1.SetValue("Switched_Off")
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    ''' <summary>
    ''' Exit bookkeeping: marks the state as operated, so later SenseTrigger checks in the same
    ''' change pass skip it.
    ''' </summary>
    Private Sub RtsExitSSOf_INTERFACE_CONNCETION_CLOSED()
        If Not OperatedStates.Contains("069bc008-6694-4223-802f-ffbc418ac8ad|") Then
            OperatedStates = OperatedStates + "069bc008-6694-4223-802f-ffbc418ac8ad|"
        End If
    End Sub

    ''' <summary>
    ''' Marks RECEIVING_COMMANDS as operated, then exits whichever state each channel region holds
    ''' and sets both regions to NotIn. After this, the sub-region block in RtsRunToCompletion no
    ''' longer applies and the command handlers ignore commands.
    ''' </summary>
    Private Sub RtsExitSSOf_RECEIVING_COMMANDS()
        If Not OperatedStates.Contains("91232790-c34f-4c94-ae7e-4d92752ea299|") Then
            OperatedStates = OperatedStates + "91232790-c34f-4c94-ae7e-4d92752ea299|"
        End If

        Select Case RtsCurrent_OUTPUT_CHANNEL_STATE_1
            Case RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET
                    RtsExit_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET()

            Case RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_RECEIVING_COMMANDS_CHANNEL_1
                    RtsExit_RECEIVING_COMMANDS_CHANNEL_1()

        End Select
        ' Set unconditionally, so the region is NotIn even if it was already NotIn and the Select
        ' matched nothing.
        RtsCurrent_OUTPUT_CHANNEL_STATE_1 = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_NotIn_OUTPUT_CHANNEL_STATE_1
        Select Case RtsCurrent_OUTPUT_CHANNEL_STATE_N
            Case RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET
                    RtsExit_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET()

            Case RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_RECEIVING_COMMANDS_CHANNEL_N
                    RtsExit_RECEIVING_COMMANDS_CHANNEL_N()

        End Select
        RtsCurrent_OUTPUT_CHANNEL_STATE_N = RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States.RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_NotIn_OUTPUT_CHANNEL_STATE_N
    End Sub

    Private Sub RtsExitSSOf_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET()
        If Not OperatedStates.Contains("c10d51ca-be27-42d2-82b4-5a21aeb47dec|") Then
            OperatedStates = OperatedStates + "c10d51ca-be27-42d2-82b4-5a21aeb47dec|"
        End If
    End Sub

    Private Sub RtsExitSSOf_RECEIVING_COMMANDS_CHANNEL_1()
        If Not OperatedStates.Contains("2a660654-fb65-47bd-82bb-411fad31e350|") Then
            OperatedStates = OperatedStates + "2a660654-fb65-47bd-82bb-411fad31e350|"
        End If
    End Sub

    Private Sub RtsExitSSOf_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET()
        If Not OperatedStates.Contains("f40bff27-cd1f-42d2-8cec-8f9bc0e19d11|") Then
            OperatedStates = OperatedStates + "f40bff27-cd1f-42d2-8cec-8f9bc0e19d11|"
        End If
    End Sub

    Private Sub RtsExitSSOf_RECEIVING_COMMANDS_CHANNEL_N()
        If Not OperatedStates.Contains("a2ba4365-ef4b-4d70-a16c-9c33cedbe466|") Then
            OperatedStates = OperatedStates + "a2ba4365-ef4b-4d70-a16c-9c33cedbe466|"
        End If
    End Sub

    ''' <summary>
    ''' Stores the new time and always returns a TTL of 10000, whatever the current state.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        Dim NewTTL As Duration = CType(10000.0, Duration)
        CurrentTime = NewCurrentTime
        TTL = NewTTL
    End Sub

    ''' <summary>
    ''' Per-step driver. The order is initial transitions (first call only), then queued messages,
    ''' then time, then change events. Commands in the first step are therefore handled in
    ''' INTERFACE_CONNCETION_CLOSED and dropped. The CurrentTime parameter hides the field of the
    ''' same name; SMStep is what updates the field.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        If Not SMStarted Then
            Dim RetVal As Boolean = True
            ' On the first call this fires the initial transition into
            ' INTERFACE_CONNCETION_CLOSED. The next pass returns False because change events are
            ' inactive.
            Do While (RetVal) : RtsRunToCompletion(RetVal) : Loop
            SMStarted = True
        End If
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()

    End Sub

    ''' <summary>
    ''' Computes each watched condition and turns it into a rising-edge flag against its value at
    ''' the end of the last pass. It then runs change-triggered transitions and saves the current
    ''' values as the new baseline. Next it drains further buffered input values, re-running
    ''' transitions one flag at a time, and finally clears every flag.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim Dummy As Boolean = False
        Dim ChgExpr4 As Boolean = Not (d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue())
        ' EvalTrigger is True only on False-to-True. A condition that stays True across steps
        ' fires once, on the step where it became True.
        ChgFlg4 = EvalTrigger(ChgExpr4, ChgFlgLast4)
        Dim ChgExpr6 As Boolean = d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed"
        ChgFlg6 = EvalTrigger(ChgExpr6, ChgFlgLast6)
        Dim ChgExpr3 As Boolean = d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed"
        ChgFlg3 = EvalTrigger(ChgExpr3, ChgFlgLast3)
        Dim ChgExpr1 As Boolean = d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED"
        ChgFlg1 = EvalTrigger(ChgExpr1, ChgFlgLast1)
        ' True when the connection state is any one of the five listed strings. VB's Or evaluates
        ' every comparison.
        Dim ChgExpr2 As Boolean = d50in_PDI_Connection_State.GetLatchedValue() = "NOT_READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "NOT_READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"
        ChgFlg2 = EvalTrigger(ChgExpr2, ChgFlgLast2)
        Dim ChgExpr8 As Boolean = d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue() Or d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed"
        ChgFlg8 = EvalTrigger(ChgExpr8, ChgFlgLast8)
        Dim ChgExpr5 As Boolean = d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue() Or d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed"
        ChgFlg5 = EvalTrigger(ChgExpr5, ChgFlgLast5)
        Dim ChgExpr7 As Boolean = Not (d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue())
        ChgFlg7 = EvalTrigger(ChgExpr7, ChgFlgLast7)
        ' Clearing the list lets every state take part in this pass again.
        OperatedStates = ""
        ' Eight calls, one per change flag, each firing at most one transition. The Dummy result
        ' is ignored, so calls after the machine settles do nothing. Example: with ChgFlg1 set in
        ' INTERFACE_CONNCETION_CLOSED, the first call enters RECEIVING_COMMANDS and both channel
        ' states. Those states are now in OperatedStates, so the same pass cannot also take them
        ' out through another flag.
        RtsRunToCompletion(Dummy, True)
        RtsRunToCompletion(Dummy, True)
        RtsRunToCompletion(Dummy, True)
        RtsRunToCompletion(Dummy, True)
        RtsRunToCompletion(Dummy, True)
        RtsRunToCompletion(Dummy, True)
        RtsRunToCompletion(Dummy, True)
        RtsRunToCompletion(Dummy, True)
        ' Baselines are saved only after the transitions. The next step's edges are measured
        ' against the values this pass used, whatever the transitions did.
        ChgFlgLast4 = ChgExpr4
        ChgFlgLast6 = ChgExpr6
        ChgFlgLast3 = ChgExpr3
        ChgFlgLast1 = ChgExpr1
        ChgFlgLast2 = ChgExpr2
        ChgFlgLast8 = ChgExpr8
        ChgFlgLast5 = ChgExpr5
        ChgFlgLast7 = ChgExpr7
        ' Repeats while any input port reports more buffered data. VB's Or does not short-circuit,
        ' so DecrementInPorts decrements all five ports on every round. The ChgExprTmpN values are
        ' read with the ports masked; the underscore-suffixed ones are read unmasked, in matching
        ' order.
        Do While DecrementInPorts()
            MaskInPorts(True)
            Dim ChgExprTmp4 As Boolean = Not (d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue())
            Dim ChgExprTmp6 As Boolean = d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed"
            Dim ChgExprTmp3 As Boolean = d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed"
            Dim ChgExprTmp1 As Boolean = d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED"
            Dim ChgExprTmp2 As Boolean = d50in_PDI_Connection_State.GetLatchedValue() = "NOT_READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "NOT_READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"
            Dim ChgExprTmp8 As Boolean = d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue() Or d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed"
            Dim ChgExprTmp5 As Boolean = d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue() Or d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed"
            Dim ChgExprTmp7 As Boolean = Not (d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue())
            MaskInPorts(False)
            Dim ChgExprTmp_ As Boolean = Not (d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue())
            Dim ChgExprTmp__ As Boolean = d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed"
            Dim ChgExprTmp___ As Boolean = d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed"
            Dim ChgExprTmp____ As Boolean = d50in_PDI_Connection_State.GetLatchedValue() = "ESTABLISHED"
            Dim ChgExprTmp_____ As Boolean = d50in_PDI_Connection_State.GetLatchedValue() = "NOT_READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "NOT_READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"
            Dim ChgExprTmp______ As Boolean = d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue() Or d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed"
            Dim ChgExprTmp_______ As Boolean = d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue() Or d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed"
            Dim ChgExprTmp________ As Boolean = Not (d13out_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue())
            ' Snapshots of the flags before the checks below. Each check clears the other live
            ' flags, but the later checks still test these copies.
            Dim Tchg4 As Boolean = ChgFlg4
            Dim Tchg6 As Boolean = ChgFlg6
            Dim Tchg3 As Boolean = ChgFlg3
            Dim Tchg1 As Boolean = ChgFlg1
            Dim Tchg2 As Boolean = ChgFlg2
            Dim Tchg8 As Boolean = ChgFlg8
            Dim Tchg5 As Boolean = ChgFlg5
            Dim Tchg7 As Boolean = ChgFlg7
            ' Re-runs a condition only when its flag was set, its unmasked value is True and its
            ' masked value is False. Only that condition's flag is set, and OperatedStates is
            ' cleared, for a single RtsRunToCompletion call. Example: Tchg4 True, ChgExprTmp_
            ' True, ChgExprTmp4 False gives one call with only ChgFlg4 raised.
            If (Tchg4 And ChgExprTmp_ And Not ChgExprTmp4) Then
                ChgFlg4 = True
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg7 = False
                OperatedStates = ""
                RtsRunToCompletion(Dummy, True)
            End If
            If (Tchg6 And ChgExprTmp__ And Not ChgExprTmp6) Then
                ChgFlg4 = False
                ChgFlg6 = True
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg7 = False
                OperatedStates = ""
                RtsRunToCompletion(Dummy, True)
            End If
            If (Tchg3 And ChgExprTmp___ And Not ChgExprTmp3) Then
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg3 = True
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg7 = False
                OperatedStates = ""
                RtsRunToCompletion(Dummy, True)
            End If
            If (Tchg1 And ChgExprTmp____ And Not ChgExprTmp1) Then
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg1 = True
                ChgFlg2 = False
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg7 = False
                OperatedStates = ""
                RtsRunToCompletion(Dummy, True)
            End If
            If (Tchg2 And ChgExprTmp_____ And Not ChgExprTmp2) Then
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg2 = True
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg7 = False
                OperatedStates = ""
                RtsRunToCompletion(Dummy, True)
            End If
            If (Tchg8 And ChgExprTmp______ And Not ChgExprTmp8) Then
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg8 = True
                ChgFlg5 = False
                ChgFlg7 = False
                OperatedStates = ""
                RtsRunToCompletion(Dummy, True)
            End If
            If (Tchg5 And ChgExprTmp_______ And Not ChgExprTmp5) Then
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg8 = False
                ChgFlg5 = True
                ChgFlg7 = False
                OperatedStates = ""
                RtsRunToCompletion(Dummy, True)
            End If
            If (Tchg7 And ChgExprTmp________ And Not ChgExprTmp7) Then
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg7 = True
                OperatedStates = ""
                RtsRunToCompletion(Dummy, True)
            End If
        Loop
        ' Clearing every flag on exit makes the flags one-shot: a later run-to-completion, such as
        ' one after a command, cannot act on an edge from this step.
        ChgFlg4 = False
        ChgFlg6 = False
        ChgFlg3 = False
        ChgFlg1 = False
        ChgFlg2 = False
        ChgFlg8 = False
        ChgFlg5 = False
        ChgFlg7 = False
    End Sub

    ''' <summary>
    ''' True only when change events are active, ThisState has not yet been entered or exited in
    ''' this pass, and ExprValue (a change flag) is True. Example: after INTERFACE_CONNCETION_CLOSED
    ''' is entered in a pass, its id is in OperatedStates. ChgFlg1 then cannot move it to
    ''' RECEIVING_COMMANDS until the list is cleared.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim Trigger As Boolean = False
        If ChangeEventActive Then
            If (Not OperatedStates.Contains(ThisState + "|")) Then
                If ExprValue Then
                    Trigger = True
                End If
            End If

        End If

        SenseTrigger = Trigger
    End Function

    ''' <summary>
    ''' Rising-edge detector. False then True gives True. True then True, or True then False, gives
    ''' False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean

        Dim ChangeEvent As Boolean = False

        If ExprValue And Not LastExprValue Then
            ChangeEvent = True
        End If
        Return ChangeEvent
    End Function

    ''' <summary>
    ''' Reports whether at least one input port had more data. Each port's Decrement is called
    ''' exactly once per call, whatever the earlier results were.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim DataAvailable As Boolean = False
        DataAvailable = DataAvailable Or d13out_Switch_Off_Each_Physical_Ouput_Channel.Decrement()
        DataAvailable = DataAvailable Or D24in_Con_Flashing.Decrement()
        DataAvailable = DataAvailable Or d50in_PDI_Connection_State.Decrement()
        DataAvailable = DataAvailable Or d9in_Monitored_Output_Channel_Disturbance_State1.Decrement()
        DataAvailable = DataAvailable Or d9in_Monitored_Output_Channel_Disturbance_StateN.Decrement()
        Return DataAvailable
    End Function

    ''' <summary>
    ''' Applies the same mask setting to all five input ports that RunChangeEvents reads.
    ''' RunChangeEvents masks before reading the ChgExprTmpN values and unmasks before reading the
    ''' underscore-suffixed ones.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        d13out_Switch_Off_Each_Physical_Ouput_Channel.Mask(What)
        D24in_Con_Flashing.Mask(What)
        d50in_PDI_Connection_State.Mask(What)
        d9in_Monitored_Output_Channel_Disturbance_State1.Mask(What)
        d9in_Monitored_Output_Channel_Disturbance_StateN.Mask(What)
    End Sub

#End Region


#Region "Get Queue"
    ''' <summary>
    ''' Returns the instance's own queue. SMQueueStep drains it through DispatchAllExisting.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMSupport.SMQueued.GetQueue
        Return Me.TheQueue
    End Function

    ''' <summary>
    ''' Turns queued messages into method calls on the owning instance. Only id 51 is handled: it is
    ''' cast to Cd_Set_Output_Channels and its two commanded states are forwarded. Any other id is
    ''' dropped without effect, although Sender is still updated.
    ''' </summary>
    Protected Class F_SCI_IO_ReceiveSMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim MyOwner As F_SCI_IO_Receive = CType(Target, F_SCI_IO_Receive)
            MyOwner.Sender = Msg.GetSender
            Select Case Msg.GetId
                Case 51
                    With CType(Msg, Cd_Set_Output_Channels)
                        MyOwner.RtsCd_Set_Output_Channels(.CommandedOutputState1, .CommandedOutputStateN)
                        Exit Sub
                    End With
            End Select
        End Sub
    End Class
#End Region

#Region "Type converter"
    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
    ''' <summary>
    ''' Top-region states. NotIn_F_SCI_IO_Receive is the value SMGInitialize sets, and it triggers
    ''' the initial transition in RtsRunToCompletion. SetAttributeValue parses names of these
    ''' members.
    ''' </summary>
    Public Enum RtsF_SCI_IO_Receive_States
        RtsF_SCI_IO_Receive_States_INTERFACE_CONNCETION_CLOSED
        RtsF_SCI_IO_Receive_States_RECEIVING_COMMANDS
        RtsF_SCI_IO_Receive_States_NotIn_F_SCI_IO_Receive
    End Enum
    ''' <summary>
    ''' Channel-1 region states. NotIn means RECEIVING_COMMANDS is inactive, or was exited.
    ''' </summary>
    Public Enum RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States
        RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_REQUIRED_OUTPUT_CHANNEL_1_STATE_CAN_NOT_BE_SET
        RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_RECEIVING_COMMANDS_CHANNEL_1
        RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_1_States_NotIn_OUTPUT_CHANNEL_STATE_1
    End Enum
    ''' <summary>
    ''' Channel-N region states, used in the same way as the channel-1 enum.
    ''' </summary>
    Public Enum RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States
        RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_REQUIRED_OUTPUT_CHANNEL_N_STATE_CAN_NOT_BE_SET
        RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_RECEIVING_COMMANDS_CHANNEL_N
        RtsF_SCI_IO_ReceiveOUTPUT_CHANNEL_STATE_N_States_NotIn_OUTPUT_CHANNEL_STATE_N
    End Enum
#End Region
End Class
End Namespace

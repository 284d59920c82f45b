' Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION
' Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_T_MIN
Namespace Simulation_Package
''' <summary>
''' Runs an FC-P or FC-P-A process. From WAITING a command enters PERFORM_FC_P_OR_FC_P_A, which
''' waits for an incoming permitted wheel, then times t_min and t_max while tracking the order of
''' permitted wheels. Success sends Execute_FC, directly for FC-P or after an acknowledgement for
''' FC-P-A. Any failure reports a reason on p87out and returns to WAITING.
''' </summary>
<Global.System.ComponentModel.ToolboxItem(False)> _
Public Class F_Perform_FC_P_Or_FC_P_A
Inherits SMSupport.SMQueued

    #Region "RTS: Private variable declarations for State Machines"

'*** RTS: Begin of SM state variable declarations **************************

    ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
    Private RtsCurrent_F_Perform_FC_P_Or_FC_P_A As RtsF_Perform_FC_P_Or_FC_P_A_States

    ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED
    Private RtsCurrent_PERFORM_FC_P_OR_FC_P_A As RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States

    Private RtsAttSWEEPING_TRAIN_DETECTED_Timer1 As SMSupport.RtsTimer

    ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_T_MIN
    Private RtsCurrent_MONITOR_T_MIN As RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States

    Private RtsAttWAIITING_FOR_T_MIN_Timer1 As SMSupport.RtsTimer

    ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION
    Private RtsCurrent_MONITOR_LAST_COUNTING_ACTION As RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States

    ' variables used as semaphore to mark entry (lock) into the State Machine-Variables (to be copied/adapted in class body)
    Private RtsBusy As SMSupport.RtsSemaphore

    ' variables used for change event sensing (to be copied/adapted in class body)
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast10 As Boolean
    Private ChgFlg10 As Boolean

'*** RTS: End of SM state variable declarations    **************************

    Private Const TickDivider As Single = 0.05
    Private CurrentTime As SMSupport.Time

    ''' <summary>
    ''' Ids of the states entered or exited in the current pass, each ending in '|' so a lookup
    ''' matches a whole id. SenseTrigger refuses any state listed here, so one edge cannot also fire
    ''' a transition out of a state it has just entered. RunChangeEvents clears it before each batch
    ''' of passes.
    ''' </summary>
    Private OperatedStates As String = ""
    Private SMStarted As Boolean

    Protected Sender As Object
    ''' <summary>
    ''' Returned by GetQueue and drained by SMQueueStep before timers and port edges are handled.
    ''' </summary>
    Private TheQueue As F_Perform_FC_P_Or_FC_P_ASMQueue = New F_Perform_FC_P_Or_FC_P_ASMQueue()

    Private WithEvents SimCore As SySimFWK.OSimDeviceCore

    Protected T88in_In_Not_Permitted_Wheel As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' Holds "FC-P" or "FC-P-A" and is Nothing until the first command. The report operations and
    ''' the SUCCESSFUL_SWEEPING branch compare against these exact strings.
    ''' </summary>
    Private Mem_Last_Command As String
    Protected T42in_In_Permitted_Wheel As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected T44in_Out_Permitted_Wheel As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected T39in_Undefined_Pattern As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected D30in_Con_t_Max_FC_P_or_FC_P_A As SySimFWK.OInputPort(Of Integer)
    Protected D31in_Con_t_Min_FC_P_or_FC_P_A As SySimFWK.OInputPort(Of Integer)
    Protected T40in_Sweeping_Successful As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected d18out_Perform_FC_P_or_FC_A As SySimFWK.OOutputPort(Of Boolean)
    Protected p8in As SySimFWK.OInputPort(Of Perform_FC_P_Or_FC_P_A)
    Protected p4out As SySimFWK.OOutputPort(Of Perform_FC)
    Protected d19out_Process_State As SySimFWK.OOutputPort(Of String)
    Protected T43in_Out_Not_Permitted_Wheel As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected p86out As SySimFWK.OOutputPort(Of Report_Change_Trigger)
    Protected p87out As SySimFWK.OOutputPort(Of ReportReasonForFailure)
    Protected D32in_Critical_Failure_TVPS As SySimFWK.OInputPort(Of Boolean)

    #End Region

    #Region "Operations"

    ''' <summary>
    ''' Each report sends the reason type that matches Mem_Last_Command. Any other value sends
    ''' nothing.
    ''' </summary>
    Public Sub cOp2_Report_Incorrect_Count()
        If (Mem_Last_Command = "FC-P") Then
            p87out.SendEvent(New Reason_FC_P_failed(ReasonForFailure.IncorrectCount))
        ElseIf (Mem_Last_Command = "FC-P-A") Then
            p87out.SendEvent(New Reason_FC_P_A_failed(ReasonForFailure.IncorrectCount))
        End If
    End Sub

    Public Sub cOp3_Report_Timeout_t_Max()
        If (Mem_Last_Command = "FC-P") Then
            p87out.SendEvent(New Reason_FC_P_failed(ReasonForFailure.Timeout_t_Max))
        ElseIf (Mem_Last_Command = "FC-P-A") Then
            p87out.SendEvent(New Reason_FC_P_A_failed(ReasonForFailure.Timeout_t_Max))
        End If
    End Sub

    Public Sub cOp4_Report_Not_Permitted_Passing()
        If (Mem_Last_Command = "FC-P") Then
            p87out.SendEvent(New Reason_FC_P_failed(ReasonForFailure.NotPermittedPassing))
        ElseIf (Mem_Last_Command = "FC-P-A") Then
            p87out.SendEvent(New Reason_FC_P_A_failed(ReasonForFailure.NotPermittedPassing))
        End If
    End Sub

    Public Sub cOp5_Report_Outgoing_Wheel_before_t_Min()
        If (Mem_Last_Command = "FC-P") Then
            p87out.SendEvent(New Reason_FC_P_failed(ReasonForFailure.OutgoingWheelBefore_t_Min))
        ElseIf (Mem_Last_Command = "FC-P-A") Then
            p87out.SendEvent(New Reason_FC_P_A_failed(ReasonForFailure.OutgoingWheelBefore_t_Min))
        End If
    End Sub

    Public Sub cOp6_Report_Process_Canceled()
        If (Mem_Last_Command = "FC-P") Then
            p87out.SendEvent(New Reason_FC_P_failed(ReasonForFailure.ProcessCanceled))
        ElseIf (Mem_Last_Command = "FC-P-A") Then
            p87out.SendEvent(New Reason_FC_P_A_failed(ReasonForFailure.ProcessCanceled))
        End If
    End Sub

    Private Shared Sub RtsSWEEPING_TRAIN_DETECTED_Timer1_CallBack(ByRef pInstance As F_Perform_FC_P_Or_FC_P_A)
        pInstance.RtsSWEEPING_TRAIN_DETECTED_Timer1()
    End Sub

    Private Shared Sub RtsWAIITING_FOR_T_MIN_Timer1_CallBack(ByRef pInstance As F_Perform_FC_P_Or_FC_P_A)
        pInstance.RtsWAIITING_FOR_T_MIN_Timer1()
    End Sub

    #End Region

    #Region "RUN TO COMPLETION"

    ''' <summary>
    ''' Fires at most one transition per call and reports it through RetValue, so callers repeat the
    ''' call until a stable state is reached. Blocks are tested in this fixed order, and when
    ''' several edges are set together the earlier block takes the pass. Region variables are tested
    ''' without checking the parent state, which relies on every exit resetting them to NotIn.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim ThisState As String

        '*** RTS: Begin state machine code ****************************************

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_T_MIN
        If (RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_WAIITING_FOR_T_MIN) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_T_MIN::WAIITING_FOR_T_MIN --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::FAILED

            ThisState = "42020b87-cf0e-4e3a-a75a-8e9c8a3865dc" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_T_MIN::WAIITING_FOR_T_MIN
            ' This block is tested before the counting region. An outgoing permitted wheel while
            ' t_min is still running fails the process here, and the INCOMING to OUTGOING block
            ' below never sees that edge. ChgFlg5, ChgFlg6 and ChgFlg7 all follow the same port.
            If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) Then
                '*** RTS: Begin of state exit code ********************************

                ' exit state hierarchy till current state is entered (leaf state).
                RtsExit_PERFORM_FC_P_OR_FC_P_A()

                '*** RTS: End of state exit code **********************************

                ' execute transition action,
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "1c318853-fc4b-423f-b0be-97bafb476325", 0, SimSupport.SimPrimitives.NullString)
                ' Exit has already run, so d18out is False when the reason is sent.
                cOp5_Report_Outgoing_Wheel_before_t_Min()

                ' modify state with transition target
                RtsEnter_FAILED()

                RetValue = True
                Exit Sub
            End If
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION
        If (RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_INCOMING) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION::INCOMING --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION::OUTGOING

            ThisState = "9ff62f78-b584-4177-a63f-d51e2cf9ed5b" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION::INCOMING
            ' An outgoing wheel reaches this block only after t_min has expired, or when the T_MIN
            ' block was blocked by OperatedStates.
            If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) Then
                '*** RTS: Begin of state exit code ********************************

                ' exit state hierarchy till current state is entered (leaf state).
                RtsExit_INCOMING()

                '*** RTS: End of state exit code **********************************

                ' execute transition action,
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "ce4e7816-a152-4d74-988e-490fae3d2b2c", 0, SimSupport.SimPrimitives.NullString)

                ' modify state with transition target
                RtsEnter_OUTGOING()

                RetValue = True
                Exit Sub
            End If
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION
        If (RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_OUTGOING) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION::OUTGOING --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SUCCESSFUL_SWEEPING

            ThisState = "950a6c27-7308-4b30-86f4-0ba75c02d8e7" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION::OUTGOING
            ' Only OUTGOING accepts the success input. In INCOMING the sweep waits for the next
            ' outgoing wheel. Leaving SWEEPING_TRAIN_DETECTED exits both regions and stops both
            ' timers, so no late t_max or t_min event acts on the finished sweep.
            If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState) Then
                '*** RTS: Begin of state exit code ********************************

                ' exit state hierarchy till current state is entered (leaf state).
                RtsExit_SWEEPING_TRAIN_DETECTED()

                '*** RTS: End of state exit code **********************************

                ' execute transition action,
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "0dcec889-8817-4d7b-8544-c68a4a819bdf", 0, SimSupport.SimPrimitives.NullString)
                p86out.SendEvent(New Change_Trigger(ChangeTrigger.InternalTrigger))

                ' modify state with transition target
                RtsEnter_SUCCESSFUL_SWEEPING()

                RetValue = True
                Exit Sub
            End If
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION
        If (RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_OUTGOING) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION::OUTGOING --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION::INCOMING

            ThisState = "950a6c27-7308-4b30-86f4-0ba75c02d8e7" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION::OUTGOING
            If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState) Then
                '*** RTS: Begin of state exit code ********************************

                ' exit state hierarchy till current state is entered (leaf state).
                RtsExit_OUTGOING()

                '*** RTS: End of state exit code **********************************

                ' execute transition action,
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "8e13c5bb-9ac1-41d9-bb2a-f6420b462a5e", 0, SimSupport.SimPrimitives.NullString)

                ' modify state with transition target
                RtsEnter_INCOMING()

                RetValue = True
                Exit Sub
            End If
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_SWEEPING_TRAIN --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED

            ThisState = "46407491-1416-40db-821d-912eb56358dd" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_SWEEPING_TRAIN
            ' Detection starts t_max and t_min and puts the counting region into INCOMING.
            If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then
                '*** RTS: Begin of state exit code ********************************

                ' exit state hierarchy till current state is entered (leaf state).
                RtsExit_WAITING_FOR_SWEEPING_TRAIN()

                '*** RTS: End of state exit code **********************************

                ' execute transition action,
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "b9442a4e-c568-4b2d-bbaf-e3ff6e3746de", 0, SimSupport.SimPrimitives.NullString)

                ' modify state with transition target
                RtsDefault_SWEEPING_TRAIN_DETECTED()

                RetValue = True
                Exit Sub
            End If
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_SWEEPING_TRAIN --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::FAILED

            ThisState = "46407491-1416-40db-821d-912eb56358dd" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_SWEEPING_TRAIN
            ' Shares its state id with the block above. If both edges arrive together, detection
            ' wins, and this block is then blocked because the state was exited in that pass. An
            ' outgoing wheel before any incoming one is reported as an incorrect count.
            If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then
                '*** RTS: Begin of state exit code ********************************

                ' exit state hierarchy till current state is entered (leaf state).
                RtsExit_PERFORM_FC_P_OR_FC_P_A()

                '*** RTS: End of state exit code **********************************

                ' execute transition action,
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "92c22e4c-0232-49b0-8b26-d14f5a8801b3", 0, SimSupport.SimPrimitives.NullString)
                cOp2_Report_Incorrect_Count()

                ' modify state with transition target
                RtsEnter_FAILED()

                RetValue = True
                Exit Sub
            End If
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_ACKNOWLEDGEMENT --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::FAILED

            ThisState = "43c251f6-c9df-46f7-9079-af9eadb5647d" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_ACKNOWLEDGEMENT
            ' Any permitted wheel movement while the acknowledgement is outstanding counts as an
            ' incorrect count.
            If SenseTrigger(ChgFlg10, ChangeEventsActive, ThisState) Then
                '*** RTS: Begin of state exit code ********************************

                ' exit state hierarchy till current state is entered (leaf state).
                RtsExit_PERFORM_FC_P_OR_FC_P_A()

                '*** RTS: End of state exit code **********************************

                ' execute transition action,
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "f027644a-2ea0-4561-8b21-99b1cbc4e69a", 0, SimSupport.SimPrimitives.NullString)
                cOp2_Report_Incorrect_Count()

                ' modify state with transition target
                RtsEnter_FAILED()

                RetValue = True
                Exit Sub
            End If
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SUCCESSFUL_SWEEPING) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SUCCESSFUL_SWEEPING --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING

            ThisState = "e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SUCCESSFUL_SWEEPING
            ' This transition has no trigger and is taken on the first pass after entering
            ' SUCCESSFUL_SWEEPING. Mem_Last_Command is set only just before entering
            ' PERFORM_FC_P_OR_FC_P_A, so either this guard or the next one always holds.
            If (Mem_Last_Command = "FC-P") Then
                '*** RTS: Begin of state exit code ********************************

                ' exit state hierarchy till current state is entered (leaf state).
                RtsExit_PERFORM_FC_P_OR_FC_P_A()

                '*** RTS: End of state exit code **********************************

                ' execute transition action,
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "aefb7977-63d5-44ae-a3f7-4a2de2ea0ebc", 0, SimSupport.SimPrimitives.NullString)
                ' FC-P leaves the whole composite state, so d18out has already dropped to False
                ' when the command is sent.
                p4out.SendEvent(New Execute_FC())

                ' modify state with transition target
                RtsEnter_WAITING()

                RetValue = True
                Exit Sub
            End If
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SUCCESSFUL_SWEEPING) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SUCCESSFUL_SWEEPING --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_ACKNOWLEDGEMENT

            ThisState = "e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SUCCESSFUL_SWEEPING
            ' FC-P-A stays inside PERFORM_FC_P_OR_FC_P_A, so d18out remains True until the
            ' acknowledgement or a failure arrives.
            If (Mem_Last_Command = "FC-P-A") Then
                '*** RTS: Begin of state exit code ********************************

                ' exit state hierarchy till current state is entered (leaf state).
                RtsExit_SUCCESSFUL_SWEEPING()

                '*** RTS: End of state exit code **********************************

                ' execute transition action,
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "2162f1a6-3b90-47f4-8a59-17371f859c0d", 0, SimSupport.SimPrimitives.NullString)

                ' modify state with transition target
                RtsEnter_WAITING_FOR_ACKNOWLEDGEMENT()

                RetValue = True
                Exit Sub
            End If
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::FAILED
        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_FAILED) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::FAILED --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING

            ThisState = "a96912de-7828-4469-97e7-0cb78388985f" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::FAILED
            '*** RTS: Begin of state exit code ********************************

            ' exit state hierarchy till current state is entered (leaf state).
            RtsExit_FAILED()

            '*** RTS: End of state exit code **********************************

            ' execute transition action,
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "513749f5-e03e-4ab0-a604-7c1d96356a45", 0, SimSupport.SimPrimitives.NullString)

            ' modify state with transition target
            RtsEnter_WAITING()

            ' FAILED has no trigger and is left on the next pass, so it is always transient. The
            ' reason has already been reported by the transition that entered it.
            RetValue = True
            Exit Sub
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_NotIn_F_Perform_FC_P_Or_FC_P_A) Then

            ' PATH: InitialState(Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A) --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING

            ThisState = "c6ae3827-b5c9-48d1-a4a0-5cac0f686b9a"
            '*** RTS: Begin of state entry code *******************************

            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "c6ae3827-b5c9-48d1-a4a0-5cac0f686b9a", 0, SimSupport.SimPrimitives.NullString)
            ' The initial pseudo-state appears only in notifications. The transition needs no
            ' trigger, so it fires on the first pass of SMQueueStep and lands in WAITING.
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "c6ae3827-b5c9-48d1-a4a0-5cac0f686b9a", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "6a7674a5-da72-467b-a9db-8ddd01e4cabe", 0, SimSupport.SimPrimitives.NullString)

            '*** RTS: End of state entry code *********************************

            ' modify state with transition target
            RtsEnter_WAITING()

            RetValue = True
            Exit Sub
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING

            ThisState = "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
            ' A critical failure returns to WAITING without sending any failure reason, unlike the
            ' other exits from this state.
            If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then
                ' exit state hierarchy till current state is entered (leaf state).
                RtsExit_PERFORM_FC_P_OR_FC_P_A()

                ' execute transition action,
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "29745214-3ffc-4b19-991d-d4644d233095", 0, SimSupport.SimPrimitives.NullString)

                ' modify state with transition target
                RtsEnter_WAITING()

                RetValue = True
                Exit Sub
            End If
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::FAILED

            ThisState = "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
            ' An undefined counting pattern is reported as an incorrect count.
            If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then
                ' exit state hierarchy till current state is entered (leaf state).
                RtsExit_PERFORM_FC_P_OR_FC_P_A()

                ' execute transition action,
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "8ca04a9a-5225-491d-88d5-c8509cd3ed75", 0, SimSupport.SimPrimitives.NullString)
                cOp2_Report_Incorrect_Count()

                ' modify state with transition target
                RtsEnter_FAILED()

                RetValue = True
                Exit Sub
            End If
        End If

        ' STATE: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::FAILED

            ThisState = "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5" ' state: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A
            ' ChgFlg3 combines both not-permitted wheel inputs, so a wheel in either direction
            ' ends the process here.
            If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then
                ' exit state hierarchy till current state is entered (leaf state).
                RtsExit_PERFORM_FC_P_OR_FC_P_A()

                ' execute transition action,
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "717c5c7d-e4bb-43d6-9165-c488ea926567", 0, SimSupport.SimPrimitives.NullString)
                cOp4_Report_Not_Permitted_Passing()

                ' modify state with transition target
                RtsEnter_FAILED()

                RetValue = True
                Exit Sub
            End If
        End If

        ' *** TRANSITION CLEANUP *********

        RetValue = False
    End Sub

    #End Region

    #Region "Public operations for state & message handling of state machine in VBG"

'*** RTS: End of state machine code ****************************************

    ' SMG: State Machine Graph to be executed as a set of atomic transitions, ending up in a stable state for each model

    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        ' Must match the $Model value returned by RtsGetAttributeValue.
        SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")

        SimSupport.SimPrimitives.SimInitialize()

        ' init the current time to a defined value for the simulatio lasting relative time.
        ' The engine will locally maintain absolute or some other reference time by adding this time to anything done with time attributes.
        CurrentTime = New SMSupport.Time()

        ' register this object to be called SMInjectEvent, RtsGetAttributeValue, RtsSetAttributeValue
        SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.Register, "5f48b8c9-54aa-4528-a22e-f9d221359945", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

        '*** RTS: Begin of semaphore initialization *******************************
        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        ' The lock is held while timers and state variables are set up, so no event handler sees a
        ' partly initialised machine.
        SMSupport.RtsBase.RtsLock(RtsBusy)

        '*** RTS: begin SM- and orthogonal regions- timer and notification initializations
        SMSupport.RtsBase.RtsCreateTimer(RtsAttSWEEPING_TRAIN_DETECTED_Timer1)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttWAIITING_FOR_T_MIN_Timer1)

        ' All state variables start at NotIn. Nothing is entered until the first SMQueueStep.
        RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_NotIn_F_Perform_FC_P_Or_FC_P_A

        RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_NotIn_PERFORM_FC_P_OR_FC_P_A

        RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_NotIn_MONITOR_T_MIN

        RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_NotIn_MONITOR_LAST_COUNTING_ACTION

        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub SMGTerminate()
        SimSupport.SimPrimitives.RtsUnregister(Me)
    End Sub

    #End Region

    #Region "Default State Entries"

    Private Sub RtsEnter_FAILED()

        ' Entry records the id so SenseTrigger ignores this state's own triggers for the rest of
        ' the pass.
        If (Not OperatedStates.Contains("a96912de-7828-4469-97e7-0cb78388985f|")) Then
            OperatedStates = OperatedStates & "a96912de-7828-4469-97e7-0cb78388985f|"
        End If

        ' entry code
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "a96912de-7828-4469-97e7-0cb78388985f", 0, SimSupport.SimPrimitives.NullString)

        ' modify observable age to reflect entry into this object
        SimCore.EnterState("a96912de-7828-4469-97e7-0cb78388985f", "FAILED")

        ' change object current state to new state
        RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_FAILED
    End Sub

    ''' <summary>
    ''' d18out is True exactly while this composite state is active. RtsExit_PERFORM_FC_P_OR_FC_P_A
    ''' sets it back to False.
    ''' </summary>
    Private Sub RtsEnter_PERFORM_FC_P_OR_FC_P_A()

        If (Not OperatedStates.Contains("a7ce1b6c-d82f-4223-ab8d-22d34404d9f5|")) Then
            OperatedStates = OperatedStates & "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5|"
        End If

        ' entry code
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5", 0, SimSupport.SimPrimitives.NullString)

        ' modify observable age to reflect entry into this object
        SimCore.EnterState("a7ce1b6c-d82f-4223-ab8d-22d34404d9f5", "PERFORM_FC_P_OR_FC_P_A")

        ' change object current state to new state
        RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A

        ' set visible attribute (maybe set other simulator attributes)
        d18out_Perform_FC_P_or_FC_A.SetValue(True)

    End Sub

    Private Sub RtsEnter_WAITING()

        If (Not OperatedStates.Contains("09937dee-9fb7-4059-993b-c5fe810c6bc0|")) Then
            OperatedStates = OperatedStates & "09937dee-9fb7-4059-993b-c5fe810c6bc0|"
        End If

        ' entry code
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "09937dee-9fb7-4059-993b-c5fe810c6bc0", 0, SimSupport.SimPrimitives.NullString)

        ' modify observable age to reflect entry into this object
        SimCore.EnterState("09937dee-9fb7-4059-993b-c5fe810c6bc0", "WAITING")

        ' change object current state to new state
        RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_WAITING

        ' set visible attribute (maybe set other simulator attributes)
        d19out_Process_State.SetValue("Waiting")

    End Sub

    Private Sub RtsEnter_WAITING_FOR_SWEEPING_TRAIN()

        If (Not OperatedStates.Contains("46407491-1416-40db-821d-912eb56358dd|")) Then
            OperatedStates = OperatedStates & "46407491-1416-40db-821d-912eb56358dd|"
        End If

        ' entry code
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "46407491-1416-40db-821d-912eb56358dd", 0, SimSupport.SimPrimitives.NullString)

        ' modify observable age to reflect entry into this object
        SimCore.EnterState("46407491-1416-40db-821d-912eb56358dd", "PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_SWEEPING_TRAIN")

        ' change object current state to new state
        RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN

        ' set visible attribute (maybe set other simulator attributes)
        d19out_Process_State.SetValue("Waiting for sweeping train")

    End Sub

    ''' <summary>
    ''' The t_max duration is the latched D30 value at entry. Later changes to that port do not
    ''' affect the running timer.
    ''' </summary>
    Private Sub RtsEnter_SWEEPING_TRAIN_DETECTED()

        If (Not OperatedStates.Contains("b4f0a09c-e63a-43d3-9ed7-5241ff24af94|")) Then
            OperatedStates = OperatedStates & "b4f0a09c-e63a-43d3-9ed7-5241ff24af94|"
        End If

        ' entry code
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "b4f0a09c-e63a-43d3-9ed7-5241ff24af94", 0, SimSupport.SimPrimitives.NullString)

        ' modify observable age to reflect entry into this object
        SimCore.EnterState("b4f0a09c-e63a-43d3-9ed7-5241ff24af94", "PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED")

        ' change object current state to new state
        RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED

        ' set visible attribute (maybe set other simulator attributes)
        d19out_Process_State.SetValue("Sweeping train detected")

        'Insert here the timer to calculate t_max
        SMSupport.RtsBase.RtsStartTimer(RtsAttSWEEPING_TRAIN_DETECTED_Timer1, D30in_Con_t_Max_FC_P_or_FC_P_A.GetLatchedValue, CurrentTime)
    End Sub

    Private Sub RtsEnter_WAITING_FOR_ACKNOWLEDGEMENT()

        If (Not OperatedStates.Contains("43c251f6-c9df-46f7-9079-af9eadb5647d|")) Then
            OperatedStates = OperatedStates & "43c251f6-c9df-46f7-9079-af9eadb5647d|"
        End If

        ' entry code
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "43c251f6-c9df-46f7-9079-af9eadb5647d", 0, SimSupport.SimPrimitives.NullString)

        ' modify observable age to reflect entry into this object
        SimCore.EnterState("43c251f6-c9df-46f7-9079-af9eadb5647d", "PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_ACKNOWLEDGEMENT")

        ' change object current state to new state
        RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT

        ' set visible attribute (maybe set other simulator attributes)
        d19out_Process_State.SetValue("Waiting for an acknowledgment")

    End Sub

    Private Sub RtsEnter_SUCCESSFUL_SWEEPING()

        If (Not OperatedStates.Contains("e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774|")) Then
            OperatedStates = OperatedStates & "e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774|"
        End If

        ' entry code
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774", 0, SimSupport.SimPrimitives.NullString)

        ' modify observable age to reflect entry into this object
        SimCore.EnterState("e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774", "PERFORM_FC_P_OR_FC_P_A::SUCCESSFUL_SWEEPING")

        ' change object current state to new state
        RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SUCCESSFUL_SWEEPING

    End Sub

    ''' <summary>
    ''' The t_min duration is the latched D31 value at entry, started from the same CurrentTime as
    ''' t_max.
    ''' </summary>
    Private Sub RtsEnter_WAIITING_FOR_T_MIN()

        If (Not OperatedStates.Contains("42020b87-cf0e-4e3a-a75a-8e9c8a3865dc|")) Then
            OperatedStates = OperatedStates & "42020b87-cf0e-4e3a-a75a-8e9c8a3865dc|"
        End If

        ' entry code
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "42020b87-cf0e-4e3a-a75a-8e9c8a3865dc", 0, SimSupport.SimPrimitives.NullString)

        ' modify observable age to reflect entry into this object
        SimCore.EnterState("42020b87-cf0e-4e3a-a75a-8e9c8a3865dc", "PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_T_MIN::WAIITING_FOR_T_MIN")

        ' change object current state to new state
        RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_WAIITING_FOR_T_MIN

        'Insert here the timer to calculate t_min
        SMSupport.RtsBase.RtsStartTimer(RtsAttWAIITING_FOR_T_MIN_Timer1, D31in_Con_t_Min_FC_P_or_FC_P_A.GetLatchedValue, CurrentTime)
    End Sub

    ''' <summary>
    ''' Entered only from the t_min timer. It has no outgoing transition and is left only when
    ''' SWEEPING_TRAIN_DETECTED exits.
    ''' </summary>
    Private Sub RtsEnter_T_MIM_EXPIRED()

        If (Not OperatedStates.Contains("64866c1b-3a57-4fbd-845b-940f3ebf7d05|")) Then
            OperatedStates = OperatedStates & "64866c1b-3a57-4fbd-845b-940f3ebf7d05|"
        End If

        ' entry code
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "64866c1b-3a57-4fbd-845b-940f3ebf7d05", 0, SimSupport.SimPrimitives.NullString)

        ' modify observable age to reflect entry into this object
        SimCore.EnterState("64866c1b-3a57-4fbd-845b-940f3ebf7d05", "PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_T_MIN::T_MIM_EXPIRED")

        ' change object current state to new state
        RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_T_MIM_EXPIRED

    End Sub

    Private Sub RtsEnter_INCOMING()

        If (Not OperatedStates.Contains("9ff62f78-b584-4177-a63f-d51e2cf9ed5b|")) Then
            OperatedStates = OperatedStates & "9ff62f78-b584-4177-a63f-d51e2cf9ed5b|"
        End If

        ' entry code
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "9ff62f78-b584-4177-a63f-d51e2cf9ed5b", 0, SimSupport.SimPrimitives.NullString)

        ' modify observable age to reflect entry into this object
        SimCore.EnterState("9ff62f78-b584-4177-a63f-d51e2cf9ed5b", "PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION::INCOMING")

        ' change object current state to new state
        RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_INCOMING

    End Sub

    Private Sub RtsEnter_OUTGOING()

        If (Not OperatedStates.Contains("950a6c27-7308-4b30-86f4-0ba75c02d8e7|")) Then
            OperatedStates = OperatedStates & "950a6c27-7308-4b30-86f4-0ba75c02d8e7|"
        End If

        ' entry code
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "950a6c27-7308-4b30-86f4-0ba75c02d8e7", 0, SimSupport.SimPrimitives.NullString)

        ' modify observable age to reflect entry into this object
        SimCore.EnterState("950a6c27-7308-4b30-86f4-0ba75c02d8e7", "PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION::OUTGOING")

        ' change object current state to new state
        RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_OUTGOING

    End Sub

    #End Region

    #Region "Default State Exits"

    ''' <summary>
    ''' The guard makes exit a no-op when the state is not current, so callers may exit twice or
    ''' exit a state that was never entered.
    ''' </summary>
    Private Sub RtsExit_FAILED()

        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A <> RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_FAILED) Then
            Exit Sub
        End If

        ' Notify observers about this state change if wanted.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "a96912de-7828-4469-97e7-0cb78388985f", 0, SimSupport.SimPrimitives.NullString)

        ' Exit state
        RtsExitSSOf_FAILED()

    End Sub

    ''' <summary>
    ''' Subregions are exited first, then the output is lowered. The top-level state variable is
    ''' left for the following RtsEnter_* call to overwrite.
    ''' </summary>
    Private Sub RtsExit_PERFORM_FC_P_OR_FC_P_A()

        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A <> RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A) Then
            Exit Sub
        End If

        ' Notify observers about this state change if wanted.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5", 0, SimSupport.SimPrimitives.NullString)

        ' Exit state
        RtsExitSSOf_PERFORM_FC_P_OR_FC_P_A()

        ' set visible attribute (maybe set other simulator attributes)
        d18out_Perform_FC_P_or_FC_A.SetValue(False)

    End Sub

    Private Sub RtsExit_WAITING()

        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A <> RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_WAITING) Then
            Exit Sub
        End If

        ' Notify observers about this state change if wanted.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "09937dee-9fb7-4059-993b-c5fe810c6bc0", 0, SimSupport.SimPrimitives.NullString)

        ' Exit state
        RtsExitSSOf_WAITING()

    End Sub

    Private Sub RtsExit_WAITING_FOR_SWEEPING_TRAIN()

        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A <> RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN) Then
            Exit Sub
        End If

        ' Notify observers about this state change if wanted.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "46407491-1416-40db-821d-912eb56358dd", 0, SimSupport.SimPrimitives.NullString)

        ' Exit state
        RtsExitSSOf_WAITING_FOR_SWEEPING_TRAIN()

    End Sub

    ''' <summary>
    ''' The region exits run first and stop t_min if it is still waiting. t_max is stopped after
    ''' them.
    ''' </summary>
    Private Sub RtsExit_SWEEPING_TRAIN_DETECTED()

        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A <> RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED) Then
            Exit Sub
        End If

        ' Notify observers about this state change if wanted.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "b4f0a09c-e63a-43d3-9ed7-5241ff24af94", 0, SimSupport.SimPrimitives.NullString)

        ' Exit state
        RtsExitSSOf_SWEEPING_TRAIN_DETECTED()

        'Stop the timer when the state is leaved.
        SMSupport.RtsBase.RtsStopTimer(RtsAttSWEEPING_TRAIN_DETECTED_Timer1)

    End Sub

    Private Sub RtsExit_WAITING_FOR_ACKNOWLEDGEMENT()

        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A <> RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT) Then
            Exit Sub
        End If

        ' Notify observers about this state change if wanted.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "43c251f6-c9df-46f7-9079-af9eadb5647d", 0, SimSupport.SimPrimitives.NullString)

        ' Exit state
        RtsExitSSOf_WAITING_FOR_ACKNOWLEDGEMENT()

    End Sub

    Private Sub RtsExit_SUCCESSFUL_SWEEPING()

        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A <> RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SUCCESSFUL_SWEEPING) Then
            Exit Sub
        End If

        ' Notify observers about this state change if wanted.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774", 0, SimSupport.SimPrimitives.NullString)

        ' Exit state
        RtsExitSSOf_SUCCESSFUL_SWEEPING()

    End Sub

    ''' <summary>
    ''' Stopping here keeps a t_min event from arriving after the state is left. The handler checks
    ''' the state first in any case.
    ''' </summary>
    Private Sub RtsExit_WAIITING_FOR_T_MIN()

        If (RtsCurrent_MONITOR_T_MIN <> RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_WAIITING_FOR_T_MIN) Then
            Exit Sub
        End If

        ' Notify observers about this state change if wanted.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "42020b87-cf0e-4e3a-a75a-8e9c8a3865dc", 0, SimSupport.SimPrimitives.NullString)

        ' Exit state
        RtsExitSSOf_WAIITING_FOR_T_MIN()

        'Stop the timer when the state is leaved.
        SMSupport.RtsBase.RtsStopTimer(RtsAttWAIITING_FOR_T_MIN_Timer1)
    End Sub

    Private Sub RtsExit_T_MIM_EXPIRED()

        If (RtsCurrent_MONITOR_T_MIN <> RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_T_MIM_EXPIRED) Then
            Exit Sub
        End If

        ' Notify observers about this state change if wanted.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "64866c1b-3a57-4fbd-845b-940f3ebf7d05", 0, SimSupport.SimPrimitives.NullString)

        ' Exit state
        RtsExitSSOf_T_MIM_EXPIRED()

    End Sub

    Private Sub RtsExit_INCOMING()

        If (RtsCurrent_MONITOR_LAST_COUNTING_ACTION <> RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_INCOMING) Then
            Exit Sub
        End If

        ' Notify observers about this state change if wanted.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "9ff62f78-b584-4177-a63f-d51e2cf9ed5b", 0, SimSupport.SimPrimitives.NullString)

        ' Exit state
        RtsExitSSOf_INCOMING()

    End Sub

    Private Sub RtsExit_OUTGOING()

        If (RtsCurrent_MONITOR_LAST_COUNTING_ACTION <> RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_OUTGOING) Then
            Exit Sub
        End If

        ' Notify observers about this state change if wanted.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "950a6c27-7308-4b30-86f4-0ba75c02d8e7", 0, SimSupport.SimPrimitives.NullString)

        ' Exit state
        RtsExitSSOf_OUTGOING()

    End Sub

    #End Region

    #Region "DefaultInitializations"

    ''' <summary>
    ''' Enters the composite state, which raises d18out, then its default substate
    ''' WAITING_FOR_SWEEPING_TRAIN.
    ''' </summary>
    Private Sub RtsDefault_PERFORM_FC_P_OR_FC_P_A()

        ' C++ Trace to console: string, / StdOut:000ms Enter Default State with Name: PERFORM_FC_P_OR_FC_P_A 
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "79dcd394-8c0e-421a-a22c-cbe9c8e4e661", 0, SimSupport.SimPrimitives.NullString)

        ' C++ Trace to console: string, / StdOut:000ms Exit deep history with Name: PERFORM_FC_P_OR_FC_P_A 
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "79dcd394-8c0e-421a-a22c-cbe9c8e4e661", 0, SimSupport.SimPrimitives.NullString)

        ' execute enter action(s) of default state. 
        RtsEnter_PERFORM_FC_P_OR_FC_P_A()

        ' C++ Trace to console: string, / StdOut:000ms Enter Default State with Name: WAITING_FOR_SWEEPING_TRAIN 
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "51753e5a-4c70-4efa-ba44-8502df5f4ca1", 0, SimSupport.SimPrimitives.NullString)

        ' execute enter action(s) of default state. 
        RtsEnter_WAITING_FOR_SWEEPING_TRAIN()
    End Sub

    Private Sub RtsDefault_MONITOR_T_MIN()

        ' C++ Trace to console: string, / StdOut:000ms Enter Default State with Name: MONITOR_T_MIN 
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "5c04ee9b-36d5-4edd-a28e-976bf5df6144", 0, SimSupport.SimPrimitives.NullString)

        ' C++ Trace to console: string, / StdOut:000ms Exit deep history with Name: MONITOR_T_MIN 
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "5c04ee9b-36d5-4edd-a28e-976bf5df6144", 0, SimSupport.SimPrimitives.NullString)

        ' C++ Trace to console: string, / StdOut:000ms Enter Default State with Name: WAIITING_FOR_T_MIN 
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "985ad873-ac00-4342-bda1-b86925007b85", 0, SimSupport.SimPrimitives.NullString)

        ' execute enter action(s) of default state. 
        RtsEnter_WAIITING_FOR_T_MIN()
    End Sub

    ''' <summary>
    ''' The parent is entered first, then both orthogonal regions, so t_max starts before t_min.
    ''' </summary>
    Private Sub RtsDefault_SWEEPING_TRAIN_DETECTED()

        ' execute enter action(s) of default state. 
        RtsEnter_SWEEPING_TRAIN_DETECTED()

        ' execute initialization of orthogonal states. 
        RtsDefault_MONITOR_T_MIN()
        RtsDefault_MONITOR_LAST_COUNTING_ACTION()
    End Sub

    ''' <summary>
    ''' The counting region starts in INCOMING, since detection begins with an incoming wheel. The
    ''' success input is accepted only after an outgoing wheel has moved the region to OUTGOING.
    ''' </summary>
    Private Sub RtsDefault_MONITOR_LAST_COUNTING_ACTION()

        ' C++ Trace to console: string, / StdOut:000ms Enter Default State with Name: MONITOR_LAST_COUNTING_ACTION 
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Enter, "40d79a73-e468-4352-a9f4-9f3c46984ae6", 0, SimSupport.SimPrimitives.NullString)

        ' C++ Trace to console: string, / StdOut:000ms Exit deep history with Name: MONITOR_LAST_COUNTING_ACTION 
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "40d79a73-e468-4352-a9f4-9f3c46984ae6", 0, SimSupport.SimPrimitives.NullString)

        ' C++ Trace to console: string, / StdOut:000ms Enter Default State with Name: INCOMING 
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "e0e1d306-8855-4a12-8e52-20a52552b0b8", 0, SimSupport.SimPrimitives.NullString)

        ' execute enter action(s) of default state. 
        RtsEnter_INCOMING()
    End Sub

    #End Region

    #Region "Direct Execution of Operations/Activities"

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Perform_FC_P_Or_FC_P_A)
    End Sub

    ''' <summary>
    ''' Answers the simulator's attribute queries. An unknown name leaves Value untouched and
    ''' returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Perform_FC_P_Or_FC_P_A)
        Dim HResult As Integer = 0

        ' Handle state machine enumeration attributes 
        If (Name = "RtsCurrent_F_Perform_FC_P_Or_FC_P_A") Then
            HResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Perform_FC_P_Or_FC_P_A, "RtsF_Perform_FC_P_Or_FC_P_A_States")
        End If

        ' Handle state machine enumeration attributes 
        If (Name = "RtsCurrent_PERFORM_FC_P_OR_FC_P_A") Then
            HResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_PERFORM_FC_P_OR_FC_P_A, "RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States")
        End If

        ' Handle state machine enumeration attributes 
        If (Name = "RtsCurrent_MONITOR_T_MIN") Then
            HResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITOR_T_MIN, "RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States")
        End If

        ' Handle state machine enumeration attributes 
        If (Name = "RtsCurrent_MONITOR_LAST_COUNTING_ACTION") Then
            HResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITOR_LAST_COUNTING_ACTION, "RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States")
        End If
        ' handle RtsSemaphore
        If (Name = "RtsBusy") Then
            HResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        ' Handle state machine enumeration attributes 
        If (Name = "RtsCurrent_F_Perform_FC_P_Or_FC_P_A") Then
            HResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Perform_FC_P_Or_FC_P_A, "RtsF_Perform_FC_P_Or_FC_P_A_States")
        End If

        ' Handle state machine enumeration attributes 
        If (Name = "RtsCurrent_PERFORM_FC_P_OR_FC_P_A") Then
            HResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_PERFORM_FC_P_OR_FC_P_A, "RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States")
        End If

        ' Handle state machine enumeration attributes 
        If (Name = "RtsCurrent_MONITOR_T_MIN") Then
            HResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITOR_T_MIN, "RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States")
        End If

        ' Handle state machine enumeration attributes 
        If (Name = "RtsCurrent_MONITOR_LAST_COUNTING_ACTION") Then
            HResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITOR_LAST_COUNTING_ACTION, "RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States")
        End If
        ' handle RtsSemaphore
        If (Name = "RtsBusy") Then
            HResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        ' Some properties of this instance
        If (Name = "$ClassID") Then
            ' Must equal the class id registered in SMGInitialize.
            Value = "5f48b8c9-54aa-4528-a22e-f9d221359945"
        End If

        ' handle Model
        If (Name = "$Model") Then
            ' Must equal the model id set in SMGInitialize.
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If


        ' handle $AttributeNames where you need to specify all attributes of this class and its parents.
        If (Name = "$AttributeNames") Then

            Value = "10" 'Number of Subsequent Attributes!
            ' provide your own state machine is enumeration attributes 
            Value = Value & "|" & "RtsCurrent_F_Perform_FC_P_Or_FC_P_A"
            ' your own state machine is enumeration attributes 
            Value = Value & "|" & "RtsCurrent_PERFORM_FC_P_OR_FC_P_A"
            ' your own state machine is enumeration attributes 
            Value = Value & "|" & "RtsCurrent_MONITOR_T_MIN"
            ' your own state machine is enumeration attributes 
            Value = Value & "|" & "RtsCurrent_MONITOR_LAST_COUNTING_ACTION"
            ' handle RtsSemaphore
            Value = Value & "|" & "RtsBusy"
            ' provide your own state machine is enumeration attributes 
            Value = Value & "|" & "RtsCurrent_F_Perform_FC_P_Or_FC_P_A"
            ' your own state machine is enumeration attributes 
            Value = Value & "|" & "RtsCurrent_PERFORM_FC_P_OR_FC_P_A"
            ' your own state machine is enumeration attributes 
            Value = Value & "|" & "RtsCurrent_MONITOR_T_MIN"
            ' your own state machine is enumeration attributes 
            Value = Value & "|" & "RtsCurrent_MONITOR_LAST_COUNTING_ACTION"
            ' handle RtsSemaphore
            Value = Value & "|" & "RtsBusy"

        End If

        RetValue = HResult
    End Sub

    ''' <summary>
    ''' Writes a state variable directly. No entry or exit code runs, so timers, outputs and
    ''' OperatedStates keep their old values.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Perform_FC_P_Or_FC_P_A)
        Dim HResult As Integer = 0
        ' Handle state machine enumeration attributes 
        If (Name = "RtsCurrent_F_Perform_FC_P_Or_FC_P_A") Then
            HResult = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Perform_FC_P_Or_FC_P_A, Value, "RtsF_Perform_FC_P_Or_FC_P_A_States", GetType(F_Perform_FC_P_Or_FC_P_A.RtsF_Perform_FC_P_Or_FC_P_A_States))
        End If

        ' Handle state machine enumeration attributes 
        If (Name = "RtsCurrent_PERFORM_FC_P_OR_FC_P_A") Then
            HResult = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_PERFORM_FC_P_OR_FC_P_A, Value, "RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States", GetType(F_Perform_FC_P_Or_FC_P_A.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States))
        End If

        ' Handle state machine enumeration attributes 
        If (Name = "RtsCurrent_MONITOR_T_MIN") Then
            HResult = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_MONITOR_T_MIN, Value, "RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States", GetType(F_Perform_FC_P_Or_FC_P_A.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States))
        End If

        ' Handle state machine enumeration attributes 
        If (Name = "RtsCurrent_MONITOR_LAST_COUNTING_ACTION") Then
            HResult = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_MONITOR_LAST_COUNTING_ACTION, Value, "RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States", GetType(F_Perform_FC_P_Or_FC_P_A.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States))
        End If
        ' handle RtsSemaphore
        If (Name = "RtsBusy") Then
            HResult = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If

        RetValue = HResult
    End Sub

    #Region "State local RTR Operations (called by several Activities to maintain state model code in the same way for all activity implementations)"

    ''' <summary>
    ''' Cancel acts only inside PERFORM_FC_P_OR_FC_P_A. In WAITING it is dropped.
    ''' </summary>
    Public Sub RtsExecute_Cancel() 'NoAssModelNoDiagram
        ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
        Dim RetValue As Boolean = False

        ' Every external entry point holds RtsBusy for the whole event and its completion loop.
        SMSupport.RtsBase.RtsLock(RtsBusy)

        RtsExecute_Cancel_In_F_Perform_FC_P_Or_FC_P_A(RetValue)

        ' repeat run-to-completion step until there is no trigger less transition which can be made.
        RetValue = True
        ' Runs only triggerless completions, such as FAILED to WAITING or the branch out of
        ' SUCCESSFUL_SWEEPING, until none fires.
        While RetValue
            ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
            RtsRunToCompletion(RetValue)
        End While

        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Accepted only in WAITING_FOR_SWEEPING_TRAIN. It skips detection and both timers.
    ''' </summary>
    Public Sub RtsExecute_Visual_Sweeping_Confirmation() 'NoAssModelNoDiagram
        ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
        Dim RetValue As Boolean = False

        SMSupport.RtsBase.RtsLock(RtsBusy)

        RtsExecute_Visual_Sweeping_Confirmation_In_F_Perform_FC_P_Or_FC_P_A(RetValue)

        ' repeat run-to-completion step until there is no trigger less transition which can be made.
        RetValue = True
        While RetValue
            ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
            RtsRunToCompletion(RetValue)
        End While

        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Called from SMStep once the timer has elapsed, and runs the t_max transition under RtsBusy.
    ''' </summary>
    Private Sub RtsSWEEPING_TRAIN_DETECTED_Timer1()
        ' It has elapsed so stop it
        SMSupport.RtsBase.RtsStopTimer(RtsAttSWEEPING_TRAIN_DETECTED_Timer1)
        ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
        Dim RetValue As Boolean = False

        SMSupport.RtsBase.RtsLock(RtsBusy)

        RtsSWEEPING_TRAIN_DETECTED_Timer1_In_F_Perform_FC_P_Or_FC_P_A(RetValue)

        ' repeat run-to-completion step until there is no trigger less transition which can be made.
        RetValue = True
        While RetValue
            ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
            RtsRunToCompletion(RetValue)
        End While

        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Private Sub RtsWAIITING_FOR_T_MIN_Timer1()
        ' It has elapsed so stop it
        SMSupport.RtsBase.RtsStopTimer(RtsAttWAIITING_FOR_T_MIN_Timer1)
        ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
        Dim RetValue As Boolean = False

        SMSupport.RtsBase.RtsLock(RtsBusy)

        RtsWAIITING_FOR_T_MIN_Timer1_In_F_Perform_FC_P_Or_FC_P_A(RetValue)

        ' repeat run-to-completion step until there is no trigger less transition which can be made.
        RetValue = True
        While RetValue
            ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
            RtsRunToCompletion(RetValue)
        End While

        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Only WAITING_FOR_ACKNOWLEDGEMENT accepts this. Anywhere else it is dropped.
    ''' </summary>
    Public Sub RtsConfirm_Acknowledgement() 'NoAssModelNoDiagram
        ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
        Dim RetValue As Boolean = False

        SMSupport.RtsBase.RtsLock(RtsBusy)

        RtsConfirm_Acknowledgement_In_F_Perform_FC_P_Or_FC_P_A(RetValue)

        ' repeat run-to-completion step until there is no trigger less transition which can be made.
        RetValue = True
        While RetValue
            ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
            RtsRunToCompletion(RetValue)
        End While

        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Accepted only in WAITING. A second command while a process is running is dropped and does
    ''' not overwrite Mem_Last_Command.
    ''' </summary>
    Public Sub RtsExecute_FC_P() 'NoAssModelNoDiagram
        ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
        Dim RetValue As Boolean = False

        SMSupport.RtsBase.RtsLock(RtsBusy)

        RtsExecute_FC_P_In_F_Perform_FC_P_Or_FC_P_A(RetValue)

        ' repeat run-to-completion step until there is no trigger less transition which can be made.
        RetValue = True
        While RetValue
            ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
            RtsRunToCompletion(RetValue)
        End While

        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsExecute_FC_P_A() 'NoAssModelNoDiagram
        ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
        Dim RetValue As Boolean = False

        SMSupport.RtsBase.RtsLock(RtsBusy)

        RtsExecute_FC_P_A_In_F_Perform_FC_P_Or_FC_P_A(RetValue)

        ' repeat run-to-completion step until there is no trigger less transition which can be made.
        RetValue = True
        While RetValue
            ' run run-to-completion step (make transitions, execute entry/exit actions of states and enter the new state).
            RtsRunToCompletion(RetValue)
        End While

        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    #End Region

    #Region "RTS: Activity Model code for other states (No AssemblyModel, No Diagram, Solong Language:VB.NET)"

    ''' <summary>
    ''' Any substate of PERFORM_FC_P_OR_FC_P_A can be cancelled, including
    ''' WAITING_FOR_ACKNOWLEDGEMENT.
    ''' </summary>
    Private Sub RtsExecute_Cancel_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)

        ' IF in F_Perform_FC_P_Or_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED_Time_Logic/PERFORM_FC_P_OR_FC_P_A

        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::FAILED

            ' Step 1: execute Exit Action (if any)

            ' Step 2: From any state exit to the common source of all paths.

            ' modify state (exit time measurement etc)
            RtsExit_PERFORM_FC_P_OR_FC_P_A()

            ' Step 3: Execute effect(s)

            ' Dispatch complete message or use specialized message from specification or iconic model.
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "6615f168-f0c0-4903-babe-be8fc39fac19", 0, SimSupport.SimPrimitives.NullString)

            ' execute operations called by transition.
            cOp6_Report_Process_Canceled()

            ' Step 4: Enter from the common source of all paths to the target state

            ' modify state with transition target
            RtsEnter_FAILED()

            RetValue = True
            Exit Sub

        End If

        '*** END OF TRANSITION CHAIN ***
        ' END of INput code
        RetValue = False
    End Sub

    Private Sub RtsExecute_Visual_Sweeping_Confirmation_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)

        ' IF in F_Perform_FC_P_Or_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED_Time_Logic/PERFORM_FC_P_OR_FC_P_A

        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A) Then
            ' Call substate list of Superstates to do the needed transitions

            ' except for lists of substates of state: PERFORM_FC_P_OR_FC_P_A
            RtsExecute_Visual_Sweeping_Confirmation_In_PERFORM_FC_P_OR_FC_P_A(RetValue)

            ' If has been handled in SUBSTATE return immediately
            If (RetValue = True) Then
                RetValue = True
                Exit Sub
            End If

        End If

        '*** END OF TRANSITION CHAIN ***
        ' END of INput code
        RetValue = False
    End Sub

    ''' <summary>
    ''' Maintainer confirmation moves straight to SUCCESSFUL_SWEEPING. The caller's completion loop
    ''' then takes the FC-P or FC-P-A branch within the same call.
    ''' </summary>
    Private Sub RtsExecute_Visual_Sweeping_Confirmation_In_PERFORM_FC_P_OR_FC_P_A(ByRef RetValue As Boolean)

        ' IF in F_Perform_FC_P_Or_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED_Time_Logic/PERFORM_FC_P_OR_FC_P_A/WAITING_FOR_SWEEPING_TRAIN

        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_SWEEPING_TRAIN --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SUCCESSFUL_SWEEPING

            ' Step 1: execute Exit Action (if any)

            ' Step 2: From any state exit to the common source of all paths.

            ' modify state (exit time measurement etc)
            RtsExit_WAITING_FOR_SWEEPING_TRAIN()

            ' Step 3: Execute effect(s)

            ' Dispatch complete message or use specialized message from specification or iconic model.
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "8104571a-5222-4be2-83bb-3b449ba41d70", 0, SimSupport.SimPrimitives.NullString)

            ' execute operations called by transition.
            ' report the changing of external triggers
            p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromMaintainer))

            ' Step 4: Enter from the common source of all paths to the target state

            ' modify state with transition target
            RtsEnter_SUCCESSFUL_SWEEPING()

            RetValue = True
            Exit Sub

        End If

        '*** END OF TRANSITION CHAIN ***
        ' END of INput code
        RetValue = False
    End Sub

    Private Sub RtsSWEEPING_TRAIN_DETECTED_Timer1_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)

        ' IF in F_Perform_FC_P_Or_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED_Time_Logic/PERFORM_FC_P_OR_FC_P_A

        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A) Then
            ' Call substate list of Superstates to do the needed transitions

            ' except for lists of substates of state: PERFORM_FC_P_OR_FC_P_A
            RtsSWEEPING_TRAIN_DETECTED_Timer1_In_PERFORM_FC_P_OR_FC_P_A(RetValue)

            ' If has been handled in SUBSTATE return immediately
            If (RetValue = True) Then
                RetValue = True
                Exit Sub
            End If

        End If

        '*** END OF TRANSITION CHAIN ***
        ' END of INput code
        RetValue = False
    End Sub

    ''' <summary>
    ''' t_max counts from detection. If it expires before success, the process fails with
    ''' Timeout_t_Max and also reports an internal trigger change.
    ''' </summary>
    Private Sub RtsSWEEPING_TRAIN_DETECTED_Timer1_In_PERFORM_FC_P_OR_FC_P_A(ByRef RetValue As Boolean)

        ' IF in F_Perform_FC_P_Or_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED_Time_Logic/PERFORM_FC_P_OR_FC_P_A/SWEEPING_TRAIN_DETECTED

        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::FAILED

            ' Step 1: execute Exit Action (if any)

            ' Step 2: From any state exit to the common source of all paths.

            ' modify state (exit time measurement etc)
            RtsExit_PERFORM_FC_P_OR_FC_P_A()

            ' Step 3: Execute effect(s)

            ' Dispatch complete message or use specialized message from specification or iconic model.
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "0dfb22ab-4f4b-414e-9965-2cd45ec47798", 0, SimSupport.SimPrimitives.NullString)

            ' execute operations called by transition.
            cOp3_Report_Timeout_t_Max()
            ' report the changing of external triggers
            p86out.SendEvent(New Change_Trigger(ChangeTrigger.InternalTrigger))

            ' Step 4: Enter from the common source of all paths to the target state

            ' modify state with transition target
            RtsEnter_FAILED()

            RetValue = True
            Exit Sub

        End If

        '*** END OF TRANSITION CHAIN ***
        ' END of INput code
        RetValue = False
    End Sub

    Private Sub RtsWAIITING_FOR_T_MIN_Timer1_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)

        ' IF in F_Perform_FC_P_Or_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED_Time_Logic/PERFORM_FC_P_OR_FC_P_A

        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A) Then
            ' Call substate list of Superstates to do the needed transitions

            ' except for lists of substates of state: PERFORM_FC_P_OR_FC_P_A
            RtsWAIITING_FOR_T_MIN_Timer1_In_PERFORM_FC_P_OR_FC_P_A(RetValue)

            ' If has been handled in SUBSTATE return immediately
            If (RetValue = True) Then
                RetValue = True
                Exit Sub
            End If

        End If

        '*** END OF TRANSITION CHAIN ***
        ' END of INput code
        RetValue = False
    End Sub

    Private Sub RtsWAIITING_FOR_T_MIN_Timer1_In_PERFORM_FC_P_OR_FC_P_A(ByRef RetValue As Boolean)

        ' IF in F_Perform_FC_P_Or_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED_Time_Logic/PERFORM_FC_P_OR_FC_P_A/SWEEPING_TRAIN_DETECTED

        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED) Then
            ' Call substate list of Superstates to do the needed transitions

            ' except for lists of substates of state: SWEEPING_TRAIN_DETECTED
            RtsWAIITING_FOR_T_MIN_Timer1_In_SWEEPING_TRAIN_DETECTED(RetValue)

            ' If has been handled in SUBSTATE return immediately
            If (RetValue = True) Then
                RetValue = True
                Exit Sub
            End If

        End If

        '*** END OF TRANSITION CHAIN ***
        ' END of INput code
        RetValue = False
    End Sub

    ''' <summary>
    ''' Only MONITOR_T_MIN handles this timer, so the counting region is not asked.
    ''' </summary>
    Private Sub RtsWAIITING_FOR_T_MIN_Timer1_In_SWEEPING_TRAIN_DETECTED(ByRef RetValue As Boolean)

        ' *** Sensing Triggers for Orthogonal/SubState (AND) processing ********** 

        'Ask Orthogonal state 'MONITOR_T_MIN' for triggers of SUBSTATE MONITOR_T_MIN
        ' REGION BELOW Orthogonal state 'MONITOR_T_MIN'
        Dim NextRetValue As Boolean = False

        RtsWAIITING_FOR_T_MIN_Timer1_In_MONITOR_T_MIN(NextRetValue)
        RetValue = RetValue Or NextRetValue

        If Not RetValue Then
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' Expiry only moves to T_MIM_EXPIRED and reports nothing. Its effect is that the
    ''' outgoing-wheel failure at the top of RtsRunToCompletion no longer applies.
    ''' </summary>
    Private Sub RtsWAIITING_FOR_T_MIN_Timer1_In_MONITOR_T_MIN(ByRef RetValue As Boolean)

        ' IF in MONITOR_T_MIN/WAIITING_FOR_T_MIN

        If (RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_WAIITING_FOR_T_MIN) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED/MONITOR_T_MIN --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED/MONITOR_T_MIN::T_MIM_EXPIRED

            ' Step 1: execute Exit Action (if any)

            ' Step 2: From any state exit to the common source of all paths.

            ' modify state (exit time measurement etc)
            RtsExit_WAIITING_FOR_T_MIN()

            ' Step 3: Execute effect(s)

            ' Dispatch complete message or use specialized message from specification or iconic model.
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "8f9a127e-fa67-43e4-b311-3ff3c915d89e", 0, SimSupport.SimPrimitives.NullString)

            ' Step 4: Enter from the common source of all paths to the target state

            ' modify state with transition target
            RtsEnter_T_MIM_EXPIRED()

            RetValue = True
            Exit Sub

        End If

        '*** END OF TRANSITION CHAIN ***
        ' END of INput code
        RetValue = False
    End Sub

    Private Sub RtsConfirm_Acknowledgement_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)

        ' IF in F_Perform_FC_P_Or_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED_Time_Logic/PERFORM_FC_P_OR_FC_P_A

        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A) Then
            ' Call substate list of Superstates to do the needed transitions

            ' except for lists of substates of state: PERFORM_FC_P_OR_FC_P_A
            RtsConfirm_Acknowledgement_In_PERFORM_FC_P_OR_FC_P_A(RetValue)

            ' If has been handled in SUBSTATE return immediately
            If (RetValue = True) Then
                RetValue = True
                Exit Sub
            End If

        End If

        '*** END OF TRANSITION CHAIN ***
        ' END of INput code
        RetValue = False
    End Sub

    ''' <summary>
    ''' The acknowledgement sends the same Execute_FC as the FC-P path. The only difference between
    ''' the two commands is this extra wait.
    ''' </summary>
    Private Sub RtsConfirm_Acknowledgement_In_PERFORM_FC_P_OR_FC_P_A(ByRef RetValue As Boolean)

        ' IF in F_Perform_FC_P_Or_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED_Time_Logic/PERFORM_FC_P_OR_FC_P_A/WAITING_FOR_ACKNOWLEDGEMENT

        If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_ACKNOWLEDGEMENT --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING

            ' Step 1: execute Exit Action (if any)

            ' Step 2: From any state exit to the common source of all paths.

            ' modify state (exit time measurement etc)
            RtsExit_PERFORM_FC_P_OR_FC_P_A()

            ' Step 3: Execute effect(s)

            ' Dispatch complete message or use specialized message from specification or iconic model.
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "ffb7b67c-0606-4157-a579-de796bf74be3", 0, SimSupport.SimPrimitives.NullString)

            ' execute operations called by transition.
            ' Insert here the sending of the FC-P command to the interlocking.
            p4out.SendEvent(New Execute_FC())

            ' Step 4: Enter from the common source of all paths to the target state

            ' modify state with transition target
            RtsEnter_WAITING()

            RetValue = True
            Exit Sub

        End If

        '*** END OF TRANSITION CHAIN ***
        ' END of INput code
        RetValue = False
    End Sub

    ''' <summary>
    ''' Mem_Last_Command is set before entry so the report operations and the SUCCESSFUL_SWEEPING
    ''' branch know which command is running.
    ''' </summary>
    Private Sub RtsExecute_FC_P_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)

        ' IF in F_Perform_FC_P_Or_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED_Time_Logic/WAITING

        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_WAITING) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A

            ' Step 1: execute Exit Action (if any)

            ' Step 2: From any state exit to the common source of all paths.

            ' modify state (exit time measurement etc)
            RtsExit_WAITING()

            ' Step 3: Execute effect(s)

            ' Dispatch complete message or use specialized message from specification or iconic model.
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "2f8c0f56-45cf-47af-8c67-c35f82461d9a", 0, SimSupport.SimPrimitives.NullString)

            ' execute operations called by transition.
            ' Remember the last command which has been sent.
            Mem_Last_Command = "FC-P"

            ' Step 4: Enter from the common source of all paths to the target state

            ' modify state with transition target
            RtsDefault_PERFORM_FC_P_OR_FC_P_A()

            RetValue = True
            Exit Sub

        End If

        '*** END OF TRANSITION CHAIN ***
        ' END of INput code
        RetValue = False
    End Sub

    Private Sub RtsExecute_FC_P_A_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)

        ' IF in F_Perform_FC_P_Or_FC_P_A/FC_P_SWEEPING_TRAIN_DETECTED_Time_Logic/WAITING

        If (RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_WAITING) Then

            ' PATH: Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A::WAITING --> Models//Behavior Diagrams//States/PERFORM_FC_P_OR_FC_P_A

            ' Step 1: execute Exit Action (if any)

            ' Step 2: From any state exit to the common source of all paths.

            ' modify state (exit time measurement etc)
            RtsExit_WAITING()

            ' Step 3: Execute effect(s)

            ' Dispatch complete message or use specialized message from specification or iconic model.
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Transition, "0f3d955c-afbb-4ac8-b51f-b66e762612ee", 0, SimSupport.SimPrimitives.NullString)

            ' execute operations called by transition.
            ' Remember the last command which has been sent.
            Mem_Last_Command = "FC-P-A"

            ' Step 4: Enter from the common source of all paths to the target state

            ' modify state with transition target
            RtsDefault_PERFORM_FC_P_OR_FC_P_A()

            RetValue = True
            Exit Sub

        End If

        '*** END OF TRANSITION CHAIN ***
        ' END of INput code
        RetValue = False
    End Sub

    #End Region

    #Region "Declarative exit code for all states in class/methods, (except superstate with redirection ?) (No AssemblyModel, No Diagram, Solong Language:VB.NET)"

    Private Sub RtsExitSSOf_FAILED()

        '*** Exit path in state machine: F_Perform_FC_P_Or_FC_P_A

        If (Not OperatedStates.Contains("a96912de-7828-4469-97e7-0cb78388985f|")) Then
            OperatedStates = OperatedStates & "a96912de-7828-4469-97e7-0cb78388985f|"
        End If

    End Sub

    Private Sub RtsExitSSOf_PERFORM_FC_P_OR_FC_P_A()

        '*** Exit path in state machine: F_Perform_FC_P_Or_FC_P_A

        If (Not OperatedStates.Contains("a7ce1b6c-d82f-4223-ab8d-22d34404d9f5|")) Then
            OperatedStates = OperatedStates & "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5|"
        End If

        ' Each substate exit runs before the region is set to NotIn. The NotIn value matters
        ' because RtsRunToCompletion tests this variable without checking the parent, so a
        ' leftover substate would keep its transitions live.
        Select Case RtsCurrent_PERFORM_FC_P_OR_FC_P_A
            Case RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN
                '*** RTS: Begin of state exit code ********************************

                ' exit state(s) of this state's hierarchy.
                RtsExit_WAITING_FOR_SWEEPING_TRAIN()

                '*** RTS: End of state exit code **********************************
            Case RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED
                '*** RTS: Begin of state exit code ********************************

                ' exit state(s) of this state's hierarchy.
                RtsExit_SWEEPING_TRAIN_DETECTED()

                '*** RTS: End of state exit code **********************************
            Case RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT
                '*** RTS: Begin of state exit code ********************************

                ' exit state(s) of this state's hierarchy.
                RtsExit_WAITING_FOR_ACKNOWLEDGEMENT()

                '*** RTS: End of state exit code **********************************
            Case RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SUCCESSFUL_SWEEPING
                '*** RTS: Begin of state exit code ********************************

                ' exit state(s) of this state's hierarchy.
                RtsExit_SUCCESSFUL_SWEEPING()

                '*** RTS: End of state exit code **********************************
        End Select

        ' change current states of state machine not done in RtsExit_* for that state
        RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_NotIn_PERFORM_FC_P_OR_FC_P_A

    End Sub

    Private Sub RtsExitSSOf_WAITING()

        '*** Exit path in state machine: F_Perform_FC_P_Or_FC_P_A

        If (Not OperatedStates.Contains("09937dee-9fb7-4059-993b-c5fe810c6bc0|")) Then
            OperatedStates = OperatedStates & "09937dee-9fb7-4059-993b-c5fe810c6bc0|"
        End If

    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_SWEEPING_TRAIN()

        '*** Exit path in state machine: F_Perform_FC_P_Or_FC_P_A

        If (Not OperatedStates.Contains("46407491-1416-40db-821d-912eb56358dd|")) Then
            OperatedStates = OperatedStates & "46407491-1416-40db-821d-912eb56358dd|"
        End If

    End Sub

    Private Sub RtsExitSSOf_SWEEPING_TRAIN_DETECTED()

        '*** Exit path in state machine: F_Perform_FC_P_Or_FC_P_A

        If (Not OperatedStates.Contains("b4f0a09c-e63a-43d3-9ed7-5241ff24af94|")) Then
            OperatedStates = OperatedStates & "b4f0a09c-e63a-43d3-9ed7-5241ff24af94|"
        End If

        ' Both orthogonal regions are exited and then set to NotIn. Otherwise the MONITOR_T_MIN
        ' and MONITOR_LAST_COUNTING_ACTION blocks at the top of RtsRunToCompletion could still
        ' fire after SWEEPING_TRAIN_DETECTED is left.
        Select Case RtsCurrent_MONITOR_T_MIN
            Case RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_WAIITING_FOR_T_MIN
                '*** RTS: Begin of state exit code ********************************

                ' exit state(s) of this state's hierarchy.
                RtsExit_WAIITING_FOR_T_MIN()

                '*** RTS: End of state exit code **********************************
            Case RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_T_MIM_EXPIRED
                '*** RTS: Begin of state exit code ********************************

                ' exit state(s) of this state's hierarchy.
                RtsExit_T_MIM_EXPIRED()

                '*** RTS: End of state exit code **********************************
        End Select

        ' change current states of state machine not done in RtsExit_* for that state
        RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_NotIn_MONITOR_T_MIN
        Select Case RtsCurrent_MONITOR_LAST_COUNTING_ACTION
            Case RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_INCOMING
                '*** RTS: Begin of state exit code ********************************

                ' exit state(s) of this state's hierarchy.
                RtsExit_INCOMING()

                '*** RTS: End of state exit code **********************************
            Case RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_OUTGOING
                '*** RTS: Begin of state exit code ********************************

                ' exit state(s) of this state's hierarchy.
                RtsExit_OUTGOING()

                '*** RTS: End of state exit code **********************************
        End Select

        ' change current states of state machine not done in RtsExit_* for that state
        RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_NotIn_MONITOR_LAST_COUNTING_ACTION

    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_ACKNOWLEDGEMENT()

        '*** Exit path in state machine: F_Perform_FC_P_Or_FC_P_A

        If (Not OperatedStates.Contains("43c251f6-c9df-46f7-9079-af9eadb5647d|")) Then
            OperatedStates = OperatedStates & "43c251f6-c9df-46f7-9079-af9eadb5647d|"
        End If

    End Sub

    Private Sub RtsExitSSOf_SUCCESSFUL_SWEEPING()

        '*** Exit path in state machine: F_Perform_FC_P_Or_FC_P_A

        If (Not OperatedStates.Contains("e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774|")) Then
            OperatedStates = OperatedStates & "e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774|"
        End If

    End Sub

    Private Sub RtsExitSSOf_WAIITING_FOR_T_MIN()

        '*** Exit path in state machine: F_Perform_FC_P_Or_FC_P_A

        If (Not OperatedStates.Contains("42020b87-cf0e-4e3a-a75a-8e9c8a3865dc|")) Then
            OperatedStates = OperatedStates & "42020b87-cf0e-4e3a-a75a-8e9c8a3865dc|"
        End If

    End Sub

    Private Sub RtsExitSSOf_T_MIM_EXPIRED()

        '*** Exit path in state machine: F_Perform_FC_P_Or_FC_P_A

        If (Not OperatedStates.Contains("64866c1b-3a57-4fbd-845b-940f3ebf7d05|")) Then
            OperatedStates = OperatedStates & "64866c1b-3a57-4fbd-845b-940f3ebf7d05|"
        End If

    End Sub

    Private Sub RtsExitSSOf_INCOMING()

        '*** Exit path in state machine: F_Perform_FC_P_Or_FC_P_A

        If (Not OperatedStates.Contains("9ff62f78-b584-4177-a63f-d51e2cf9ed5b|")) Then
            OperatedStates = OperatedStates & "9ff62f78-b584-4177-a63f-d51e2cf9ed5b|"
        End If

    End Sub

    Private Sub RtsExitSSOf_OUTGOING()

        '*** Exit path in state machine: F_Perform_FC_P_Or_FC_P_A

        If (Not OperatedStates.Contains("950a6c27-7308-4b30-86f4-0ba75c02d8e7|")) Then
            OperatedStates = OperatedStates & "950a6c27-7308-4b30-86f4-0ba75c02d8e7|"
        End If

    End Sub

    #End Region

    #Region ":VB: SMStep"
    ''' <summary>
    ''' Step the System from Calling environment e.g the container during introspection.
    ''' </summary>
    ''' <param name="NewCurrentTime">New current absolute time after Step.</param>
    ''' <param name="TTL">Gets the minimum over all absolute times of time sensitive items and the time value used to calculate this interval.</param>
    ''' <remarks>
    ''' Step the System from Calling environment e.g the container during introspection.
    ''' </remarks>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' Upper bound for TTL when no timer needs an earlier step.
        Dim MyTTL As SMSupport.Duration = CType(10000.0, SMSupport.Duration) 'surpress impact if nothing happens within state charts in relative time this time.

        CurrentTime = NewCurrentTime

        ' Both timers advance before either is tested, so both see the same time.
        RtsAttSWEEPING_TRAIN_DETECTED_Timer1.TStep(CurrentTime)
        RtsAttWAIITING_FOR_T_MIN_Timer1.TStep(CurrentTime)

        ' t_max is handled first. If both timers elapse in one step, its failure exits
        ' SWEEPING_TRAIN_DETECTED, and the t_min handler then finds no matching state and does
        ' nothing.
        If (RtsAttSWEEPING_TRAIN_DETECTED_Timer1.HasElapsed) Then
            RtsAttSWEEPING_TRAIN_DETECTED_Timer1.TStop()
            RtsSWEEPING_TRAIN_DETECTED_Timer1_CallBack(Me)
        End If
        If (RtsAttWAIITING_FOR_T_MIN_Timer1.HasElapsed) Then
            RtsAttWAIITING_FOR_T_MIN_Timer1.TStop()
            RtsWAIITING_FOR_T_MIN_Timer1_CallBack(Me)
        End If

        ' TTL is the smallest remaining time. For example, t_max with 30 left and t_min with 5
        ' left give 5. It never exceeds the 10000 starting value.
        MyTTL = SMSupport.Duration.MinOf(MyTTL, RtsAttSWEEPING_TRAIN_DETECTED_Timer1.TimeToLive())
        MyTTL = SMSupport.Duration.MinOf(MyTTL, RtsAttWAIITING_FOR_T_MIN_Timer1.TimeToLive())
        TTL = MyTTL
    End Sub

    #End Region

    #Region ":VB: SMQueueStep"
    ''' <summary>
    ''' Step the System from Calling environment e.g the container during introspection.
    ''' </summary>
    ''' <param name="CurrentTime">Current absolute time .</param>
    ''' <param name="TTL">Gets the minimum over all absolute times of time sensitive items and the time value used to calculate this interval.</param>
    ''' <remarks>
    ''' Step the System from Calling environment e.g the container during introspection.
    ''' </remarks>
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' Start-up runs only on the first step. Triggerless passes move the machine from NotIn to
        ' WAITING, so outputs such as d19out are first set here rather than in SMGInitialize.
        If (Not SMStarted) Then
            Dim NextRetValue As Boolean = True
            While NextRetValue
                ' REGION BELOW Maybe changed by enter action
                RtsRunToCompletion(NextRetValue)
            End While
            SMStarted = True
        End If
        ' Within one step the order is: queued commands, then timers at the new time, then port
        ' edges. A cancel and a wheel edge arriving in the same step are handled in that order.
        GetQueue().DispatchAllExisting(Me)

        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub
    #End Region

    #Region ":VB: RunChangeEvents"
    ''' <summary>
    ''' Run Change Events, sense triggers and do run to completions until there is no immediately fireable transistion.
    ''' </summary>
    ''' <remarks>
    ''' Run all outgoing edges whose triggers evaluate to true until there is no immediately fireable transistion.
    ''' </remarks>
    Public Sub RunChangeEvents()
        ' Edges are sampled once, then up to ten passes run, and each pass fires at most one
        ' transition. This bounds a chain such as an outgoing wheel before t_min, then FAILED,
        ' then WAITING. RetValue is not checked between passes, so extra passes simply find
        ' nothing. Last values are stored only after the passes, so an edge stays set for all ten.
        Dim RetValue As Boolean

        RetValue = False ' used to get the return value of transition control functions in constructs which assign a FALSE in case of not having satisfied its condition

        ' Sensing Triggers

        ' set new trigger flag value and last flag value for triggers.
        Dim ChgFlgNew7 As Boolean
        ChgFlgNew7 = CType(Me.T44in_Out_Permitted_Wheel.GetLatchedValue, Boolean) 'send by VBS_StateC adaption 2016
        ChgFlg7 = EvalTrigger(ChgFlgNew7, ChgFlgLast7)

        ' set new trigger flag value and last flag value for triggers.
        Dim ChgFlgNew2 As Boolean
        ChgFlgNew2 = CType(Me.T39in_Undefined_Pattern.GetLatchedValue, Boolean) 'send by VBS_StateC adaption 2016
        ChgFlg2 = EvalTrigger(ChgFlgNew2, ChgFlgLast2)

        ' set new trigger flag value and last flag value for triggers.
        Dim ChgFlgNew3 As Boolean
        ' Either not-permitted input raises the same trigger.
        ChgFlgNew3 = CType(Me.T88in_In_Not_Permitted_Wheel.GetLatchedValue Or Me.T43in_Out_Not_Permitted_Wheel.GetLatchedValue, Boolean) 'send by VBS_StateC adaption 2016
        ChgFlg3 = EvalTrigger(ChgFlgNew3, ChgFlgLast3)

        ' set new trigger flag value and last flag value for triggers.
        Dim ChgFlgNew6 As Boolean
        ChgFlgNew6 = CType(Me.T44in_Out_Permitted_Wheel.GetLatchedValue, Boolean)
        ChgFlg6 = EvalTrigger(ChgFlgNew6, ChgFlgLast6)

        ' set new trigger flag value and last flag value for triggers.
        Dim ChgFlgNew8 As Boolean
        ChgFlgNew8 = CType(Me.T40in_Sweeping_Successful.GetLatchedValue, Boolean)
        ChgFlg8 = EvalTrigger(ChgFlgNew8, ChgFlgLast8)

        ' set new trigger flag value and last flag value for triggers.
        Dim ChgFlgNew1 As Boolean
        ChgFlgNew1 = CType(Me.D32in_Critical_Failure_TVPS.GetLatchedValue, Boolean)
        ChgFlg1 = EvalTrigger(ChgFlgNew1, ChgFlgLast1)

        ' set new trigger flag value and last flag value for triggers.
        Dim ChgFlgNew4 As Boolean
        ChgFlgNew4 = CType(Me.T42in_In_Permitted_Wheel.GetLatchedValue, Boolean)
        ChgFlg4 = EvalTrigger(ChgFlgNew4, ChgFlgLast4)

        ' set new trigger flag value and last flag value for triggers.
        Dim ChgFlgNew9 As Boolean
        ' ChgFlg9 reads the same port as ChgFlg4 but is a separate flag, so the loop below can
        ' select one without the other.
        ChgFlgNew9 = CType(Me.T42in_In_Permitted_Wheel.GetLatchedValue, Boolean)
        ChgFlg9 = EvalTrigger(ChgFlgNew9, ChgFlgLast9)

        ' set new trigger flag value and last flag value for triggers.
        Dim ChgFlgNew5 As Boolean
        ChgFlgNew5 = CType(Me.T44in_Out_Permitted_Wheel.GetLatchedValue, Boolean)
        ChgFlg5 = EvalTrigger(ChgFlgNew5, ChgFlgLast5)

        ' set new trigger flag value and last flag value for triggers.
        Dim ChgFlgNew10 As Boolean
        ' Either permitted input raises this trigger, which only matters while waiting for an
        ' acknowledgement.
        ChgFlgNew10 = CType(Me.T42in_In_Permitted_Wheel.GetLatchedValue Or Me.T44in_Out_Permitted_Wheel.GetLatchedValue, Boolean)
        ChgFlg10 = EvalTrigger(ChgFlgNew10, ChgFlgLast10)

        ' reconstruct the operated states
        OperatedStates = ""

        ' process a run to completion step
        RtsRunToCompletion(RetValue, True)
        ' process a run to completion step
        RtsRunToCompletion(RetValue, True)
        ' process a run to completion step
        RtsRunToCompletion(RetValue, True)
        ' process a run to completion step
        RtsRunToCompletion(RetValue, True)
        ' process a run to completion step
        RtsRunToCompletion(RetValue, True)
        ' process a run to completion step
        RtsRunToCompletion(RetValue, True)
        ' process a run to completion step
        RtsRunToCompletion(RetValue, True)
        ' process a run to completion step
        RtsRunToCompletion(RetValue, True)
        ' process a run to completion step
        RtsRunToCompletion(RetValue, True)
        ' process a run to completion step
        RtsRunToCompletion(RetValue, True)

        ' set last update flag  value for triggers.
        ChgFlgLast7 = ChgFlgNew7

        ' set last update flag  value for triggers.
        ChgFlgLast2 = ChgFlgNew2

        ' set last update flag  value for triggers.
        ChgFlgLast3 = ChgFlgNew3

        ' set last update flag  value for triggers.
        ChgFlgLast6 = ChgFlgNew6

        ' set last update flag  value for triggers.
        ChgFlgLast8 = ChgFlgNew8

        ' set last update flag  value for triggers.
        ChgFlgLast1 = ChgFlgNew1

        ' set last update flag  value for triggers.
        ChgFlgLast4 = ChgFlgNew4

        ' set last update flag  value for triggers.
        ChgFlgLast9 = ChgFlgNew9

        ' set last update flag  value for triggers.
        ChgFlgLast5 = ChgFlgNew5

        ' set last update flag  value for triggers.
        ChgFlgLast10 = ChgFlgNew10

        ' Repeats while any input port reports a Decrement. Each round reads the triggers once
        ' with the ports masked and once unmasked, and acts on the difference.
        Do While (DecrementInPorts())

            ' Freeze counters from in ports depleating while doing RTC below
            MaskInPorts(True)

            ' REGION BELOW Maybe changed in BODY of RnTC steps

            ' set new trigger flag value and last flag value for triggers.
            Dim ChgFlgNewI7 As Boolean
            ChgFlgNewI7 = CType(Me.T44in_Out_Permitted_Wheel.GetLatchedValue, Boolean) 'send by VBS_StateC adaption 2016
            Dim ChgFlgNewI2 As Boolean
            ChgFlgNewI2 = CType(Me.T39in_Undefined_Pattern.GetLatchedValue, Boolean) 'send by VBS_StateC adaption 2016
            Dim ChgFlgNewI3 As Boolean
            ChgFlgNewI3 = CType(Me.T88in_In_Not_Permitted_Wheel.GetLatchedValue Or Me.T43in_Out_Not_Permitted_Wheel.GetLatchedValue, Boolean) 'send by VBS_StateC adaption 2016
            Dim ChgFlgNewI6 As Boolean
            ChgFlgNewI6 = CType(Me.T44in_Out_Permitted_Wheel.GetLatchedValue, Boolean)
            Dim ChgFlgNewI8 As Boolean
            ChgFlgNewI8 = CType(Me.T40in_Sweeping_Successful.GetLatchedValue, Boolean)
            Dim ChgFlgNewI1 As Boolean
            ChgFlgNewI1 = CType(Me.D32in_Critical_Failure_TVPS.GetLatchedValue, Boolean)
            Dim ChgFlgNewI4 As Boolean
            ChgFlgNewI4 = CType(Me.T42in_In_Permitted_Wheel.GetLatchedValue, Boolean)
            Dim ChgFlgNewI9 As Boolean
            ChgFlgNewI9 = CType(Me.T42in_In_Permitted_Wheel.GetLatchedValue, Boolean)
            Dim ChgFlgNewI5 As Boolean
            ChgFlgNewI5 = CType(Me.T44in_Out_Permitted_Wheel.GetLatchedValue, Boolean)
            Dim ChgFlgNewI10 As Boolean
            ChgFlgNewI10 = CType(Me.T42in_In_Permitted_Wheel.GetLatchedValue Or Me.T44in_Out_Permitted_Wheel.GetLatchedValue, Boolean)
            ' REGION ABOVE Maybe changed in BODY of RnTC steps

            ' UnFreeze counters from in ports depleating while doing RTC above
            MaskInPorts(False)

            ' if trigger already fired in a previous changeEvent run
            ' and no immediately fireable transition exists then
            ' skip it in this step. You can only latch on to a trigger once.
            ' REGION BELOW Maybe changed in BODY of RnTC steps

            ' set new trigger flag value and last flag value for triggers.
            Dim ChgFlgNewD7 As Boolean
            ' Read after unmasking, for comparison with the masked reads above.
            ChgFlgNewD7 = CType(Me.T44in_Out_Permitted_Wheel.GetLatchedValue, Boolean) 'send by VBS_StateC adaption 2016
            Dim ChgFlgNewD2 As Boolean
            ChgFlgNewD2 = CType(Me.T39in_Undefined_Pattern.GetLatchedValue, Boolean) 'send by VBS_StateC adaption 2016
            Dim ChgFlgNewD3 As Boolean
            ChgFlgNewD3 = CType(Me.T88in_In_Not_Permitted_Wheel.GetLatchedValue Or Me.T43in_Out_Not_Permitted_Wheel.GetLatchedValue, Boolean) 'send by VBS_StateC adaption 2016
            Dim ChgFlgNewD6 As Boolean
            ChgFlgNewD6 = CType(Me.T44in_Out_Permitted_Wheel.GetLatchedValue, Boolean)
            Dim ChgFlgNewD8 As Boolean
            ChgFlgNewD8 = CType(Me.T40in_Sweeping_Successful.GetLatchedValue, Boolean)
            Dim ChgFlgNewD1 As Boolean
            ChgFlgNewD1 = CType(Me.D32in_Critical_Failure_TVPS.GetLatchedValue, Boolean)
            Dim ChgFlgNewD4 As Boolean
            ChgFlgNewD4 = CType(Me.T42in_In_Permitted_Wheel.GetLatchedValue, Boolean)
            Dim ChgFlgNewD9 As Boolean
            ChgFlgNewD9 = CType(Me.T42in_In_Permitted_Wheel.GetLatchedValue, Boolean)
            Dim ChgFlgNewD5 As Boolean
            ChgFlgNewD5 = CType(Me.T44in_Out_Permitted_Wheel.GetLatchedValue, Boolean)
            Dim ChgFlgNewD10 As Boolean
            ChgFlgNewD10 = CType(Me.T42in_In_Permitted_Wheel.GetLatchedValue Or Me.T44in_Out_Permitted_Wheel.GetLatchedValue, Boolean)
            ' REGION ABOVE Maybe changed in BODY of RnTC steps

            ' REGION BELOW Maybe changed by actions loaded in BODY of RnTC steps by same step
            Dim OrigChgFlg7 As Boolean
            ' These snapshots are taken before any block runs. Every block in this round therefore
            ' tests the flags as they stood at the start of the round, not as an earlier block
            ' left them.
            OrigChgFlg7 = ChgFlg7
            Dim OrigChgFlg2 As Boolean
            OrigChgFlg2 = ChgFlg2
            Dim OrigChgFlg3 As Boolean
            OrigChgFlg3 = ChgFlg3
            Dim OrigChgFlg6 As Boolean
            OrigChgFlg6 = ChgFlg6
            Dim OrigChgFlg8 As Boolean
            OrigChgFlg8 = ChgFlg8
            Dim OrigChgFlg1 As Boolean
            OrigChgFlg1 = ChgFlg1
            Dim OrigChgFlg4 As Boolean
            OrigChgFlg4 = ChgFlg4
            Dim OrigChgFlg9 As Boolean
            OrigChgFlg9 = ChgFlg9
            Dim OrigChgFlg5 As Boolean
            OrigChgFlg5 = ChgFlg5
            Dim OrigChgFlg10 As Boolean
            OrigChgFlg10 = ChgFlg10
            ' REGION ABOVE Maybe changed by actions loaded in BODY of RnTC steps by same step

            If (OrigChgFlg7) And (ChgFlgNewD7) And ((ChgFlgNewI7) = False) Then

                ChgFlg7 = True
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False

                ' reconstruct the operated states
                OperatedStates = ""
                ' process the next RTC step
                RtsRunToCompletion(RetValue, True)
            End If

            If (OrigChgFlg2) And (ChgFlgNewD2) And ((ChgFlgNewI2) = False) Then

                ChgFlg7 = False
                ChgFlg2 = True
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False

                ' reconstruct the operated states
                OperatedStates = ""
                ' process the next RTC step
                RtsRunToCompletion(RetValue, True)
            End If

            If (OrigChgFlg3) And (ChgFlgNewD3) And ((ChgFlgNewI3) = False) Then

                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = True
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False

                ' reconstruct the operated states
                OperatedStates = ""
                ' process the next RTC step
                RtsRunToCompletion(RetValue, True)
            End If

            If (OrigChgFlg6) And (ChgFlgNewD6) And ((ChgFlgNewI6) = False) Then

                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = True
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False

                ' reconstruct the operated states
                OperatedStates = ""
                ' process the next RTC step
                RtsRunToCompletion(RetValue, True)
            End If

            If (OrigChgFlg8) And (ChgFlgNewD8) And ((ChgFlgNewI8) = False) Then

                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = True
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False

                ' reconstruct the operated states
                OperatedStates = ""
                ' process the next RTC step
                RtsRunToCompletion(RetValue, True)
            End If

            If (OrigChgFlg1) And (ChgFlgNewD1) And ((ChgFlgNewI1) = False) Then

                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = True
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False

                ' reconstruct the operated states
                OperatedStates = ""
                ' process the next RTC step
                RtsRunToCompletion(RetValue, True)
            End If

            If (OrigChgFlg4) And (ChgFlgNewD4) And ((ChgFlgNewI4) = False) Then

                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = True
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False

                ' reconstruct the operated states
                OperatedStates = ""
                ' process the next RTC step
                RtsRunToCompletion(RetValue, True)
            End If

            If (OrigChgFlg9) And (ChgFlgNewD9) And ((ChgFlgNewI9) = False) Then

                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = True
                ChgFlg5 = False
                ChgFlg10 = False

                ' reconstruct the operated states
                OperatedStates = ""
                ' process the next RTC step
                RtsRunToCompletion(RetValue, True)
            End If

            If (OrigChgFlg5) And (ChgFlgNewD5) And ((ChgFlgNewI5) = False) Then

                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = True
                ChgFlg10 = False

                ' reconstruct the operated states
                OperatedStates = ""
                ' process the next RTC step
                RtsRunToCompletion(RetValue, True)
            End If

            If (OrigChgFlg10) And (ChgFlgNewD10) And ((ChgFlgNewI10) = False) Then

                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = True

                ' reconstruct the operated states
                OperatedStates = ""
                ' process the next RTC step
                RtsRunToCompletion(RetValue, True)
            End If

        Loop

        ' No edge stays set after this call. The next call recomputes every flag from the latched
        ' values.
        ChgFlg7 = False
        ChgFlg2 = False
        ChgFlg3 = False
        ChgFlg6 = False
        ChgFlg8 = False
        ChgFlg1 = False
        ChgFlg4 = False
        ChgFlg9 = False
        ChgFlg5 = False
        ChgFlg10 = False

    End Sub

    #Region ":VB: Auxiliary Functions used for change processing at generated 'run change event' step"
    ''' <summary>
    ''' Determine if a trigger fired.
    ''' </summary>
    ''' <param name="ExprValue">Current Value of the boolean expression.</param>
    ''' <param name="ChangeEventActive">Indication if change events are actually searched for.</param>
    ''' <param name="ThisState">uuid of the state to be tested detecting if the trigger does not run because the state has already been left by a trigger less transition.</param>
    ''' <returns>Boolean True if transition can fire by this condition.</returns>
    ''' <remarks>
    ''' Run all outgoing edges of this state whose triggers evaluate to true until there is no immediately fireable transistion.
    ''' </remarks>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, _
                                  ByVal ChangeEventActive As Boolean, _
                                  ByVal ThisState As String) As Boolean
        ' A transition fires only while change events are being processed, the state has not been
        ' entered or left in this pass, and the edge flag is set. The command and timer paths pass
        ' False, so they never take an edge-triggered transition.
        Dim TransitionFires As Boolean = False


        If (ChangeEventActive) Then
            ' this is running an rtc step
            ' This covers the case that a C2T5 has set a latched value and a subsequent C1T4 wat computed before.
            ' in this case there is no C2T5 observer!
            If (Not OperatedStates.Contains(ThisState + "|")) Then
                If (ExprValue) Then
                    TransitionFires = True
                End If
            End If
        End If

        Return TransitionFires
    End Function


    Public Function EvalTrigger(ByVal ExprValue As Boolean, _
                                ByVal LastExprValue As Boolean) As Boolean
        Dim TransitionFires As Boolean = False


        ' Rising edge only. A latched sequence False, True, True fires on the second read and not
        ' on the third, and a False value never fires.
        If (ExprValue And Not LastExprValue) Then
            ' if it fired for last interface tic or in
            ' this run to completuon loop do not fire twice.
            TransitionFires = True
        End If


        Return TransitionFires
    End Function

    Public Function DecrementInPorts() As Boolean
        Dim AnyDecremented As Boolean = False

        ' Or, unlike OrElse, evaluates every operand, so each port's Decrement runs on every round
        ' even after one has already returned True. With OrElse, later ports would not be
        ' decremented until every earlier port reported False. AnyDecremented starts False and
        ' only seeds the chain.
        Return AnyDecremented _
            Or Me.D30in_Con_t_Max_FC_P_or_FC_P_A.Decrement() _
            Or Me.D31in_Con_t_Min_FC_P_or_FC_P_A.Decrement() _
            Or Me.D32in_Critical_Failure_TVPS.Decrement() _
            Or Me.p8in.Decrement() _
            Or Me.T39in_Undefined_Pattern.Decrement() _
            Or Me.T40in_Sweeping_Successful.Decrement() _
            Or Me.T42in_In_Permitted_Wheel.Decrement() _
            Or Me.T43in_Out_Not_Permitted_Wheel.Decrement() _
            Or Me.T44in_Out_Permitted_Wheel.Decrement() _
            Or Me.T88in_In_Not_Permitted_Wheel.Decrement()
    End Function

    ''' <summary>
    ''' Must cover the same ports as DecrementInPorts.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        Me.D30in_Con_t_Max_FC_P_or_FC_P_A.Mask(What)
        Me.D31in_Con_t_Min_FC_P_or_FC_P_A.Mask(What)
        Me.D32in_Critical_Failure_TVPS.Mask(What)
        Me.p8in.Mask(What)
        Me.T39in_Undefined_Pattern.Mask(What)
        Me.T40in_Sweeping_Successful.Mask(What)
        Me.T42in_In_Permitted_Wheel.Mask(What)
        Me.T43in_Out_Not_Permitted_Wheel.Mask(What)
        Me.T44in_Out_Permitted_Wheel.Mask(What)
        Me.T88in_In_Not_Permitted_Wheel.Mask(What)
    End Sub

    ''' <summary>
    ''' Get the Queue from the class
    ''' </summary>
    ''' <remarks>
    ''' Get the Queue from the class .
    ''' </remarks>
    Public Overridable Shadows Function GetQueue() As SMSupport.SMQueue
        Return TheQueue
    End Function

    #End Region

    #End Region

    #End Region

    #Region "Message Dispatcher"
    ''' <summary>
    ''' Message Dispatcher to ensure Name Hiding and Override
    ''' </summary>
    ''' <remarks>
    ''' Dispatches Incoming Messages from the Queue to the implementation of the state machines (the state chart(s).).
    ''' </remarks>
    Protected Class F_Perform_FC_P_Or_FC_P_ASMQueue
        Inherits SMSupport.SMQueue
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each id maps to one message type. CType throws InvalidCastException if a message's id
        ''' and type disagree. Ids not listed are dropped.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, _
                                         ByVal Msg As SMSupport.SMMessage)
            Dim TargetSM As F_Perform_FC_P_Or_FC_P_A = CType(Target, F_Perform_FC_P_Or_FC_P_A)
            TargetSM.Sender = Msg.GetSender()


            Select Case Msg.GetId

                Case 1
                    Dim Msg1 As Execute_Cancel = CType(Msg, Execute_Cancel)

                    'Mask can be done manually (Msg1.Mask = ....) per case within the dispatch class.
                    TargetSM.RtsExecute_Cancel()
                    Exit Select

                Case 7
                    Dim Msg1 As Execute_Visual_Sweeping_Confirmation = CType(Msg, Execute_Visual_Sweeping_Confirmation)

                    'Mask can be done manually (Msg1.Mask = ....) per case within the dispatch class.
                    TargetSM.RtsExecute_Visual_Sweeping_Confirmation()
                    Exit Select

                Case 10
                    Dim Msg1 As Confirm_Acknowledgement = CType(Msg, Confirm_Acknowledgement)

                    'Mask can be done manually (Msg1.Mask = ....) per case within the dispatch class.
                    TargetSM.RtsConfirm_Acknowledgement()
                    Exit Select

                Case 37
                    Dim Msg1 As Execute_FC_P = CType(Msg, Execute_FC_P)

                    'Mask can be done manually (Msg1.Mask = ....) per case within the dispatch class.
                    TargetSM.RtsExecute_FC_P()
                    Exit Select

                Case 48
                    Dim Msg1 As Execute_FC_P_A = CType(Msg, Execute_FC_P_A)

                    'Mask can be done manually (Msg1.Mask = ....) per case within the dispatch class.
                    TargetSM.RtsExecute_FC_P_A()
                    Exit Select

            End Select
        End Sub
    End Class
    #End Region

    #Region "Type conversion and state enumerations"

    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    ''' <summary>
    ''' NotIn marks the region as inactive and is the value every exit leaves behind.
    ''' </summary>
    Public Enum RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States As Integer
        RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_INCOMING = 0
        RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_OUTGOING = 1
        RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_NotIn_MONITOR_LAST_COUNTING_ACTION = 2
    End Enum

    Public Enum RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States As Integer
        RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_WAIITING_FOR_T_MIN = 0
        RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_T_MIM_EXPIRED = 1
        RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_NotIn_MONITOR_T_MIN = 2
    End Enum

    Public Enum RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States As Integer
        RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN = 0
        RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED = 1
        RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT = 2
        RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SUCCESSFUL_SWEEPING = 3
        RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_NotIn_PERFORM_FC_P_OR_FC_P_A = 4
    End Enum

    ''' <summary>
    ''' NotIn is the start value set by SMGInitialize, and the first SMQueueStep leaves it.
    ''' </summary>
    Public Enum RtsF_Perform_FC_P_Or_FC_P_A_States As Integer
        RtsF_Perform_FC_P_Or_FC_P_A_States_FAILED = 0
        RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A = 1
        RtsF_Perform_FC_P_Or_FC_P_A_States_WAITING = 2
        RtsF_Perform_FC_P_Or_FC_P_A_States_NotIn_F_Perform_FC_P_Or_FC_P_A = 3
    End Enum

    #End Region

End Class
End Namespace

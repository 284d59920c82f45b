Namespace Simulation_Package
''' <summary>
''' State machine with one parent state, CONTROL_LOCAL_OPERATION, holding three regions that run
''' side by side: handover status, local operator input and operator request. All transitions are
''' driven by changes on the input ports, none by messages or time.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_Control_Local_Operation
  Implements SMSupport.SMQueued
  ''' <summary>
  ''' One state variable for the parent and one for each region. A region holds its NotIn value
  ''' while it is not active.
  ''' </summary>
  Private RtsCurrent_F_Control_Local_Operation As RtsF_Control_Local_Operation_States
  ''' <summary>
  ''' Handover region. It moves between WAITING, HANDOVER_INITIATED, HANDOVER_ESTABLISHED and
  ''' NO_HANDOVER only through RtsRunToCompletion. It returns to NotIn only through SMGInitialize,
  ''' RtsExitSSOf_CONTROL_LOCAL_OPERATION or a direct write by RtsSetAttributeValue.
  ''' </summary>
  Private RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION As RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States
  ''' <summary>
  ''' Input region, driven by D81in. Its states are ALLOW, RETURN and WAITING_1, and the enter
  ''' routines of ALLOW and RETURN also write d81out.
  ''' </summary>
  Private RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR As RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States
  ''' <summary>
  ''' Request region, driven by D82in. Entering REQUEST_TO_ACTIVATE or REQUEST_TO_DEACTIVATE writes
  ''' d82out, while WAITING_2 writes nothing.
  ''' </summary>
  Private RtsCurrent_REQUEST_BY_LOCAL_OPERATOR As RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States
  ''' <summary>
  ''' Created, locked and unlocked in SMGInitialize around the resets of the four state variables.
  ''' No other method in this class takes or releases it. It can also be read and written by name
  ''' through the attribute callbacks.
  ''' </summary>
  Private RtsBusy As SMSupport.RtsSemaphore
  ''' <summary>
  ''' ChgFlgN is True when the N-th trigger expression rose in the current pass. ChgFlgLastN holds
  ''' that expression's value from the end of the previous pass. N follows the transition order in
  ''' RtsRunToCompletion, not the declaration order.
  ''' </summary>
  Private ChgFlgLast17 As Boolean
  ''' <summary>
  ''' Flag 17 moves REQUEST_TO_DEACTIVATE to REQUEST_TO_ACTIVATE on the activate text on D82in
  ''' (Temp0). ChgFlgLast17 starts False, like every ChgFlgLast field. An expression that is already
  ''' True in the first RunChangeEvents pass therefore counts as a rising edge.
  ''' </summary>
  Private ChgFlg17 As Boolean
  Private ChgFlgLast8 As Boolean
  ''' <summary>
  ''' Flag 8 moves NO_HANDOVER to HANDOVER_INITIATED on "Initiated" on d8in (Temp1).
  ''' </summary>
  Private ChgFlg8 As Boolean
  Private ChgFlgLast3 As Boolean
  ''' <summary>
  ''' Flag 3 moves WAITING to NO_HANDOVER on "No Handover" (Temp2).
  ''' </summary>
  Private ChgFlg3 As Boolean
  Private ChgFlgLast5 As Boolean
  ''' <summary>
  ''' Flag 5 moves HANDOVER_INITIATED to NO_HANDOVER on "No Handover" (Temp3).
  ''' </summary>
  Private ChgFlg5 As Boolean
  Private ChgFlgLast9 As Boolean
  ''' <summary>
  ''' Flag 9 moves NO_HANDOVER to HANDOVER_ESTABLISHED on "Established" (Temp4).
  ''' </summary>
  Private ChgFlg9 As Boolean
  Private ChgFlgLast2 As Boolean
  ''' <summary>
  ''' Flag 2 moves WAITING to HANDOVER_INITIATED on "Initiated" (Temp5).
  ''' </summary>
  Private ChgFlg2 As Boolean
  Private ChgFlgLast11 As Boolean
  ''' <summary>
  ''' Flag 11 moves RETURN to ALLOW on the allow text on D81in (Temp6).
  ''' </summary>
  Private ChgFlg11 As Boolean
  Private ChgFlgLast10 As Boolean
  ''' <summary>
  ''' Flag 10 moves ALLOW to RETURN on the return text on D81in (Temp7).
  ''' </summary>
  Private ChgFlg10 As Boolean
  Private ChgFlgLast13 As Boolean
  ''' <summary>
  ''' Flag 13 moves WAITING_1 to RETURN on the return text (Temp8).
  ''' </summary>
  Private ChgFlg13 As Boolean
  Private ChgFlgLast4 As Boolean
  ''' <summary>
  ''' Flag 4 moves HANDOVER_INITIATED to HANDOVER_ESTABLISHED on "Established" (Temp9).
  ''' </summary>
  Private ChgFlg4 As Boolean
  Private ChgFlgLast1 As Boolean
  ''' <summary>
  ''' Flag 1 moves WAITING to HANDOVER_ESTABLISHED on "Established" (Temp10).
  ''' </summary>
  Private ChgFlg1 As Boolean
  Private ChgFlgLast15 As Boolean
  ''' <summary>
  ''' Flag 15 moves WAITING_2 to REQUEST_TO_DEACTIVATE on the deactivate text on D82in (Temp11).
  ''' </summary>
  Private ChgFlg15 As Boolean
  Private ChgFlgLast16 As Boolean
  ''' <summary>
  ''' Flag 16 moves REQUEST_TO_ACTIVATE to REQUEST_TO_DEACTIVATE on the deactivate text (Temp12).
  ''' </summary>
  Private ChgFlg16 As Boolean
  Private ChgFlgLast14 As Boolean
  ''' <summary>
  ''' Flag 14 moves WAITING_2 to REQUEST_TO_ACTIVATE on the activate text (Temp13).
  ''' </summary>
  Private ChgFlg14 As Boolean
  Private ChgFlgLast12 As Boolean
  ''' <summary>
  ''' Flag 12 moves WAITING_1 to ALLOW on the allow text (Temp14).
  ''' </summary>
  Private ChgFlg12 As Boolean
  Private ChgFlgLast6 As Boolean
  ''' <summary>
  ''' Flag 6 moves HANDOVER_ESTABLISHED to NO_HANDOVER on "No Handover" (Temp15).
  ''' </summary>
  Private ChgFlg6 As Boolean
  Private ChgFlgLast7 As Boolean
  ''' <summary>
  ''' Flag 7 moves HANDOVER_ESTABLISHED to HANDOVER_INITIATED on "Initiated" (Temp16).
  ''' </summary>
  Private ChgFlg7 As Boolean
  Const TickDivider As Single = 0.05
  ''' <summary>
  ''' SMGInitialize sets this to Nothing and SMStep sets it to the caller's time. Inside SMQueueStep
  ''' a parameter of the same name hides this field, and SMStep is the step that copies the value
  ''' here.
  ''' </summary>
  Dim CurrentTime As SMSupport.Time
  ''' <summary>
  ''' "|"-terminated ids of the states entered or exited since the last reset. It is emptied before
  ''' each batch of transitions.
  ''' </summary>
  Dim OperatedStates As String = ""
  ''' <summary>
  ''' False until the default entry has run once in SMQueueStep.
  ''' </summary>
  Dim SMStarted As Boolean
  ''' <summary>
  ''' DispatchOne overwrites this with the sender of each message it takes from the queue. After a
  ''' dispatch it holds the sender of the last message handled.
  ''' </summary>
  Protected Sender As Object
  ''' <summary>
  ''' Created with the instance and handed out by GetQueue. SMQueueStep drains it through that
  ''' method at the start of each step.
  ''' </summary>
  Dim TheQueue As F_Control_Local_OperationSMQueue = New F_Control_Local_OperationSMQueue
  ''' <summary>
  ''' Every enter routine calls EnterState on it with the state id and a "::"-separated path from
  ''' CONTROL_LOCAL_OPERATION down to the state. The exit routines do not call it.
  ''' </summary>
  Private WithEvents SimCore As SySimFWK.OSimDeviceCore
  ''' <summary>
  ''' Drives the handover region. Only the texts "Initiated", "Established" and "No Handover" take
  ''' part in a trigger. Any other value leaves all nine handover expressions False, so nothing in
  ''' that region can fire.
  ''' </summary>
  Protected d8in_Handover_To_Local_Operator_State As SySimFWK.OInputPort(Of String)
  ''' <summary>
  ''' Written only on entry to HANDOVER_INITIATED, HANDOVER_ESTABLISHED and NO_HANDOVER, each time
  ''' with that state's own fixed sentence.
  ''' </summary>
  Protected D80out_Handover_To_local_Operation_State As SySimFWK.OOutputPort(Of String)
  ''' <summary>
  ''' Written only on entry to ALLOW or RETURN, with the same two texts that D81in is compared with.
  ''' </summary>
  Protected d81out_Local_Operation_Handover As SySimFWK.OOutputPort(Of String)
  ''' <summary>
  ''' Drives the input region through the allow and return texts. ALLOW and RETURN each have one
  ''' transition, to the other state.
  ''' </summary>
  Protected D81in_Local_Operation_Handover As SySimFWK.OInputPort(Of String)
  ''' <summary>
  ''' Drives the request region through the activate and deactivate texts that RunChangeEvents
  ''' compares.
  ''' </summary>
  Protected D82in_Request_by_Local_Operator As SySimFWK.OInputPort(Of String)
  ''' <summary>
  ''' Written only on entry to REQUEST_TO_ACTIVATE or REQUEST_TO_DEACTIVATE, with the same text that
  ''' made D82in trigger that entry.
  ''' </summary>
  Protected d82out_Local_Operation_Handover As SySimFWK.OOutputPort(Of String)
  ''' <summary>
  ''' Every trigger expression is combined with this value by And.
  ''' </summary>
  Protected D83in_Con_Use_Local_Operation As SySimFWK.OInputPort(Of Boolean)
  ''' <summary>
  ''' Fires the first enabled transition in the fixed order below and returns True, or returns False
  ''' when none is enabled. The order decides which transition wins if more than one flag for the
  ''' current state is set at once.
  ''' </summary>
  Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
    ' Holds the id of the source state under test. SenseTrigger rejects that id once it appears in
    ' OperatedStates.
    Dim ThisState As String = Nothing
    ' Result of the most recent SenseTrigger call; each test overwrites it.
    Dim LocalRetValue As Boolean
    ' Handover region: "Established" on d8in leads to HANDOVER_ESTABLISHED, "Initiated" to
    ' HANDOVER_INITIATED and "No Handover" to NO_HANDOVER, from any other state. No transition
    ' leads back to WAITING, so it is left once and never re-entered.
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_WAITING Then
      ThisState = "5ac1470c-d29d-40a6-ad75-eb5abb9db30e"
      ' Example: the region is in WAITING, D83in is True, and d8in changes from another text to
      ' "Established". Temp10 turns True while ChgFlgLast1 is False, so ChgFlg1 is set and this
      ' branch fires. Temp4 and Temp9 rise as well. Their flags, however, belong to NO_HANDOVER
      ' and HANDOVER_INITIATED, which are not current, so they fire nothing.
      LocalRetValue = SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        ' The exit routine checks RtsCurrent, so it must run before the enter routine overwrites
        ' it. Otherwise the exit notification and the OperatedStates entry for the source would be
        ' lost.
        RtsExit_WAITING()
        ' Sent between the exit and the enter routine, so observers see StateExited,
        ' TransitionFired and StateEntered in that order.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "92f83454-fd28-4aec-adf9-b5588a632eb9", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_HANDOVER_ESTABLISHED()
        ' True tells the caller that a transition fired. Exit Sub ends the scan, so one call moves
        ' at most one region by one step.
        RetValue = True
        Exit Sub
      End If
    End If
    ' ChgFlg1, ChgFlg2 and ChgFlg3 compare the same d8in value with three different texts, and a
    ' replay sets only one flag. At most one of them is set at any time, so their order here never
    ' has to choose between them.
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_WAITING Then
      ThisState = "5ac1470c-d29d-40a6-ad75-eb5abb9db30e"
      LocalRetValue = SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_WAITING()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "ea54610f-85f5-4da5-b2a7-f608e5b93acb", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_HANDOVER_INITIATED()
        RetValue = True
        Exit Sub
      End If
    End If
    ' Leaving WAITING for NO_HANDOVER also needs a rising edge. If d8in already read "No Handover"
    ' with D83in True in the previous pass, this branch does not fire.
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_WAITING Then
      ThisState = "5ac1470c-d29d-40a6-ad75-eb5abb9db30e"
      LocalRetValue = SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_WAITING()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "ec0897d4-af84-4f6a-b744-9e2f1e52221b", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_NO_HANDOVER()
        RetValue = True
        Exit Sub
      End If
    End If
    ' HANDOVER_INITIATED has no transition on "Initiated". A fresh rising edge of that text while
    ' the region is already here fires nothing, and D80out is not rewritten.
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_HANDOVER_INITIATED Then
      ThisState = "7b026d2d-e9ca-416d-8192-07b3f3310489"
      LocalRetValue = SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_HANDOVER_INITIATED()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "3cb4f1d3-a660-4394-a889-e2de03d538e9", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_HANDOVER_ESTABLISHED()
        RetValue = True
        Exit Sub
      End If
    End If
    ' Reached only when ChgFlg4 did not fire. ChgFlg4 and ChgFlg5 test different texts on d8in, so
    ' they cannot both be set.
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_HANDOVER_INITIATED Then
      ThisState = "7b026d2d-e9ca-416d-8192-07b3f3310489"
      LocalRetValue = SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_HANDOVER_INITIATED()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "9628a121-2005-48e4-ab0e-cceae9af6bed", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_NO_HANDOVER()
        RetValue = True
        Exit Sub
      End If
    End If
    ' HANDOVER_ESTABLISHED likewise has no transition on "Established".
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_HANDOVER_ESTABLISHED Then
      ThisState = "89aef1a1-e3ba-4067-880c-d87e834f046e"
      LocalRetValue = SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_HANDOVER_ESTABLISHED()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "46d6dda0-4097-4419-bc8f-c689d459d701", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_NO_HANDOVER()
        RetValue = True
        Exit Sub
      End If
    End If
    ' Returns the region to HANDOVER_INITIATED, so it can cycle among its three non-waiting states
    ' any number of times.
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_HANDOVER_ESTABLISHED Then
      ThisState = "89aef1a1-e3ba-4067-880c-d87e834f046e"
      LocalRetValue = SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_HANDOVER_ESTABLISHED()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "b5af1fe1-c5d3-462e-ac60-f21f08ab04b7", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_HANDOVER_INITIATED()
        RetValue = True
        Exit Sub
      End If
    End If
    ' From NO_HANDOVER the region can reach either of the other two non-waiting states. None of
    ' the nine handover transitions leads back to WAITING.
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_NO_HANDOVER Then
      ThisState = "d04b757b-598c-4706-a7fa-7fd3fb4aa36a"
      LocalRetValue = SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_NO_HANDOVER()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "5f3547f9-6fe2-4272-a825-39eeaef2d6c0", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_HANDOVER_INITIATED()
        RetValue = True
        Exit Sub
      End If
    End If
    ' As in the other handover states, the two flags tested for NO_HANDOVER compare different
    ' texts and cannot both be set.
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_NO_HANDOVER Then
      ThisState = "d04b757b-598c-4706-a7fa-7fd3fb4aa36a"
      LocalRetValue = SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_NO_HANDOVER()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "25de2d4f-7fb7-42f9-a114-a638d7888aa5", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_HANDOVER_ESTABLISHED()
        RetValue = True
        Exit Sub
      End If
    End If
    ' Input region: "Allow handover to local operator" on D81in leads to ALLOW, and "Return
    ' handover from local operator" leads to RETURN, from WAITING_1 or from the other state.
    ' WAITING_1 is never re-entered.
    If RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_ALLOW Then
      ' The region holds only one state at a time, so at most one of the four input-region blocks
      ' below can match in a call.
      ThisState = "15e1e6c5-6cac-43a0-9416-a0cadce5ad42"
      LocalRetValue = SenseTrigger(ChgFlg10, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_ALLOW()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "e63db777-a5ed-448c-84db-f96968abaf85", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_RETURN()
        RetValue = True
        Exit Sub
      End If
    End If
    ' RETURN goes back to ALLOW on the allow text. An allow edge while ALLOW is already current
    ' fires nothing.
    If RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_RETURN Then
      ThisState = "15212936-05a3-4893-83ea-05b821ca7167"
      LocalRetValue = SenseTrigger(ChgFlg11, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_RETURN()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "309f3b6d-3505-43f4-b814-bc9603c5b9bd", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_ALLOW()
        RetValue = True
        Exit Sub
      End If
    End If
    ' Leaving WAITING_1 is the first time d81out is written, because WAITING_1 publishes nothing.
    If RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_WAITING_1 Then
      ThisState = "c5d2c1c0-a72f-4050-ac38-bffa712066a5"
      LocalRetValue = SenseTrigger(ChgFlg12, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_WAITING_1()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "2d3e0ed7-6da0-4e44-b075-f43be046d3e3", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_ALLOW()
        RetValue = True
        Exit Sub
      End If
    End If
    ' WAITING_1 has two ways out, one per text. Whichever text rises first leaves it, and no later
    ' transition tests WAITING_1 again.
    If RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_WAITING_1 Then
      ThisState = "c5d2c1c0-a72f-4050-ac38-bffa712066a5"
      LocalRetValue = SenseTrigger(ChgFlg13, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_WAITING_1()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "bce9f4f6-52c8-4318-b45a-f575bfc5e532", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_RETURN()
        RetValue = True
        Exit Sub
      End If
    End If
    ' Request region: the activate request on D82in leads to REQUEST_TO_ACTIVATE and the
    ' deactivate request to REQUEST_TO_DEACTIVATE. WAITING_2 is only ever left.
    If RtsCurrent_REQUEST_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_WAITING_2 Then
      ' This method checks the handover region first, then the input region, then the request
      ' region. When several regions have a flag set in the same pass, the repeated calls in
      ' RunChangeEvents move them in that order.
      ThisState = "f31513d8-89fd-43d8-a03a-8fb58edd2feb"
      LocalRetValue = SenseTrigger(ChgFlg14, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_WAITING_2()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "fdf961cb-c917-4387-81ec-d82568a65cce", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_REQUEST_TO_ACTIVATE()
        RetValue = True
        Exit Sub
      End If
    End If
    If RtsCurrent_REQUEST_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_WAITING_2 Then
      ThisState = "f31513d8-89fd-43d8-a03a-8fb58edd2feb"
      LocalRetValue = SenseTrigger(ChgFlg15, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_WAITING_2()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "7d1ec19d-414e-4654-b277-2644f7f45731", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_REQUEST_TO_DEACTIVATE()
        RetValue = True
        Exit Sub
      End If
    End If
    ' REQUEST_TO_ACTIVATE and REQUEST_TO_DEACTIVATE swap on each new edge of the opposite text. An
    ' edge of the text the current state already reflects fires nothing.
    If RtsCurrent_REQUEST_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_REQUEST_TO_ACTIVATE Then
      ThisState = "9e841bb7-bd35-42f7-a0f9-6c6fa0b136d8"
      LocalRetValue = SenseTrigger(ChgFlg16, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_REQUEST_TO_ACTIVATE()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "9bb178d5-47c2-4727-af46-7bd15623df8b", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_REQUEST_TO_DEACTIVATE()
        RetValue = True
        Exit Sub
      End If
    End If
    ' Re-entering REQUEST_TO_ACTIVATE rewrites d82out with the activate text, so d82out follows
    ' the latest accepted request.
    If RtsCurrent_REQUEST_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_REQUEST_TO_DEACTIVATE Then
      ThisState = "d7b487b0-108c-4860-a873-d371727d221d"
      LocalRetValue = SenseTrigger(ChgFlg17, ChangeEventsActive, ThisState)
      If LocalRetValue Then
        RtsExit_REQUEST_TO_DEACTIVATE()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "dab89919-4903-49f3-a571-af1a64ba3d5d", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_REQUEST_TO_ACTIVATE()
        RetValue = True
        Exit Sub
      End If
    End If
    ' Taken only while the top state is NotIn_F_Control_Local_Operation, as set by SMGInitialize.
    ' It needs no flag, so it fires even when change events are inactive. No transition here sets
    ' the top state back to NotIn.
    If RtsCurrent_F_Control_Local_Operation = RtsF_Control_Local_Operation_States.RtsF_Control_Local_Operation_States_NotIn_F_Control_Local_Operation Then
      ThisState = "fde0e912-15df-4f80-8ca3-3cf26945add9"
      ' Entered, exited, then the transition into CONTROL_LOCAL_OPERATION: the sequence reported
      ' for passing through the start point.
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "fde0e912-15df-4f80-8ca3-3cf26945add9", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "fde0e912-15df-4f80-8ca3-3cf26945add9", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "dafb2eb3-320e-434a-8c40-9eaaa68e720c", 0, SimSupport.SimPrimitives.NullString)
      ' Entering the parent sets the top state to CONTROL_LOCAL_OPERATION, so this branch cannot
      ' match again until something sets the top state back to NotIn.
      RtsDefault_CONTROL_LOCAL_OPERATION()
      RetValue = True
      Exit Sub
    End If
    'Fall Through
    RetValue = False
  End Sub

  ''' <summary>
  ''' Registers the model and class with SimSupport, then sets every region to NotIn while holding
  ''' RtsBusy. The first RtsRunToCompletion therefore takes the default-entry branch.
  ''' </summary>
  Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
    ' Must match the "$Model" value that RtsGetAttributeValue returns.
    SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
    SimSupport.SimPrimitives.SimInitialize()
    ' Cleared so that no time from an earlier run remains before the first SMStep.
    CurrentTime = Nothing
    ' Registers this instance with three callbacks: event injection, attribute read and attribute
    ' write. The class id sent here must match "$ClassID" in RtsGetAttributeValue.
    SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmClassEntered, "9c47fa9f-13bf-4654-bb95-13001c4dd0ed", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
    SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
    SMSupport.RtsBase.RtsLock(RtsBusy) 'MP
    ' NotIn for the top state is what enables the default-entry branch at the end of
    ' RtsRunToCompletion. SMStarted and the ChgFlgLast values are not reset here. After a later
    ' call, the first RtsRunToCompletion in the next RunChangeEvents takes that branch, because
    ' the branch needs no flag.
    RtsCurrent_F_Control_Local_Operation = RtsF_Control_Local_Operation_States.RtsF_Control_Local_Operation_States_NotIn_F_Control_Local_Operation
    ' Each region is set to NotIn, so no triggered branch can match until the default entry has
    ' put the region into its waiting state.
    RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_NotIn_COMMAND_HANDOVER_TO_LOCAL_OPERATION
    RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_NotIn_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR
    RtsCurrent_REQUEST_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_NotIn_REQUEST_BY_LOCAL_OPERATOR
    SMSupport.RtsBase.RtsUnlock(RtsBusy) 'MP
  End Sub

  ''' <summary>
  ''' Only unregisters. The state variables and port values are left as they are.
  ''' </summary>
  Sub SMGTerminate()
    SimSupport.SimPrimitives.RtsUnregister(Me)
  End Sub

  ''' <summary>
  ''' Marks the parent as touched and notifies; it writes no output port.
  ''' </summary>
  Private Sub RtsEnter_CONTROL_LOCAL_OPERATION()
    ' Appends the parent id to OperatedStates once. The Contains test with the trailing "|" keeps
    ' duplicates out of the list.
    If OperatedStates.Contains("b2ec10b4-085a-4509-85af-b993487cb1bd|") = False Then OperatedStates &= "b2ec10b4-085a-4509-85af-b993487cb1bd|"
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "b2ec10b4-085a-4509-85af-b993487cb1bd", 0, SimSupport.SimPrimitives.NullString)
    ' Reports the state by id and by its display path. For the parent, the path is just its own
    ' name.
    SimCore.EnterState("b2ec10b4-085a-4509-85af-b993487cb1bd", "CONTROL_LOCAL_OPERATION")
    ' The state variable is written last, after the notification and the SimCore report.
    RtsCurrent_F_Control_Local_Operation = RtsF_Control_Local_Operation_States.RtsF_Control_Local_Operation_States_CONTROL_LOCAL_OPERATION
  End Sub

  ''' <summary>
  ''' The WAITING states (this one, WAITING_1 and WAITING_2) publish nothing. After start-up the
  ''' output ports keep their previous values until the first triggered transition.
  ''' </summary>
  Private Sub RtsEnter_WAITING()
    ' Recorded even during the default entry, before RunChangeEvents first clears OperatedStates.
    If OperatedStates.Contains("5ac1470c-d29d-40a6-ad75-eb5abb9db30e|") = False Then OperatedStates &= "5ac1470c-d29d-40a6-ad75-eb5abb9db30e|"
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "5ac1470c-d29d-40a6-ad75-eb5abb9db30e", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("5ac1470c-d29d-40a6-ad75-eb5abb9db30e", "CONTROL_LOCAL_OPERATION::COMMAND_HANDOVER_TO_LOCAL_OPERATION::WAITING")
    ' The WAITING branches of RtsRunToCompletion match only after this assignment.
    RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_WAITING
  End Sub

  ''' <summary>
  ''' Each leaf enter routine keeps this order: record the id, notify, report to SimCore, set the
  ''' region variable, then write the output port if the state has one.
  ''' </summary>
  Private Sub RtsEnter_HANDOVER_INITIATED()
    If OperatedStates.Contains("7b026d2d-e9ca-416d-8192-07b3f3310489|") = False Then OperatedStates &= "7b026d2d-e9ca-416d-8192-07b3f3310489|"
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "7b026d2d-e9ca-416d-8192-07b3f3310489", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("7b026d2d-e9ca-416d-8192-07b3f3310489", "CONTROL_LOCAL_OPERATION::COMMAND_HANDOVER_TO_LOCAL_OPERATION::HANDOVER_INITIATED")
    RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_HANDOVER_INITIATED
    ' The published text is not the text compared on d8in ("Initiated", "Established", "No
    ' Handover"). A consumer must not expect the d8in spellings here.
    D80out_Handover_To_local_Operation_State.SetValue("Handover to local operator initiated")
  End Sub

  ''' <summary>
  ''' Entered from WAITING, HANDOVER_INITIATED or NO_HANDOVER, through flags 1, 4 and 9.
  ''' </summary>
  Private Sub RtsEnter_HANDOVER_ESTABLISHED()
    If OperatedStates.Contains("89aef1a1-e3ba-4067-880c-d87e834f046e|") = False Then OperatedStates &= "89aef1a1-e3ba-4067-880c-d87e834f046e|"
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "89aef1a1-e3ba-4067-880c-d87e834f046e", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("89aef1a1-e3ba-4067-880c-d87e834f046e", "CONTROL_LOCAL_OPERATION::COMMAND_HANDOVER_TO_LOCAL_OPERATION::HANDOVER_ESTABLISHED")
    RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_HANDOVER_ESTABLISHED
    D80out_Handover_To_local_Operation_State.SetValue("Handover to local operator established")
  End Sub

  ''' <summary>
  ''' Entered from WAITING, HANDOVER_INITIATED or HANDOVER_ESTABLISHED, through flags 3, 5 and 6.
  ''' </summary>
  Private Sub RtsEnter_NO_HANDOVER()
    If OperatedStates.Contains("d04b757b-598c-4706-a7fa-7fd3fb4aa36a|") = False Then OperatedStates &= "d04b757b-598c-4706-a7fa-7fd3fb4aa36a|"
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "d04b757b-598c-4706-a7fa-7fd3fb4aa36a", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("d04b757b-598c-4706-a7fa-7fd3fb4aa36a", "CONTROL_LOCAL_OPERATION::COMMAND_HANDOVER_TO_LOCAL_OPERATION::NO_HANDOVER")
    RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_NO_HANDOVER
    D80out_Handover_To_local_Operation_State.SetValue("No handover to local operator")
  End Sub

  ''' <summary>
  ''' Entered from RETURN or WAITING_1, through flags 11 and 12.
  ''' </summary>
  Private Sub RtsEnter_ALLOW()
    If OperatedStates.Contains("15e1e6c5-6cac-43a0-9416-a0cadce5ad42|") = False Then OperatedStates &= "15e1e6c5-6cac-43a0-9416-a0cadce5ad42|"
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "15e1e6c5-6cac-43a0-9416-a0cadce5ad42", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("15e1e6c5-6cac-43a0-9416-a0cadce5ad42", "CONTROL_LOCAL_OPERATION::RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR::ALLOW")
    RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_ALLOW
    ' Same literal as the D81in comparison in RunChangeEvents; keep both spellings in step.
    d81out_Local_Operation_Handover.SetValue("Allow handover to local operator")
  End Sub

  ''' <summary>
  ''' Entered from ALLOW or WAITING_1, through flags 10 and 13. The text written to d81out is the
  ''' same text that D81in is compared with to reach this state.
  ''' </summary>
  Private Sub RtsEnter_RETURN()
    If OperatedStates.Contains("15212936-05a3-4893-83ea-05b821ca7167|") = False Then OperatedStates &= "15212936-05a3-4893-83ea-05b821ca7167|"
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "15212936-05a3-4893-83ea-05b821ca7167", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("15212936-05a3-4893-83ea-05b821ca7167", "CONTROL_LOCAL_OPERATION::RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR::RETURN")
    RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_RETURN
    d81out_Local_Operation_Handover.SetValue("Return handover from local operator")
  End Sub

  ''' <summary>
  ''' The path reported to SimCore ends in "WAITING", not "WAITING_1", so the enum name and the
  ''' reported path differ.
  ''' </summary>
  Private Sub RtsEnter_WAITING_1()
    If OperatedStates.Contains("c5d2c1c0-a72f-4050-ac38-bffa712066a5|") = False Then OperatedStates &= "c5d2c1c0-a72f-4050-ac38-bffa712066a5|"
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "c5d2c1c0-a72f-4050-ac38-bffa712066a5", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("c5d2c1c0-a72f-4050-ac38-bffa712066a5", "CONTROL_LOCAL_OPERATION::RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR::WAITING")
    RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_WAITING_1
  End Sub

  ''' <summary>
  ''' As with WAITING_1, the reported path ends in "WAITING" while the enum value is WAITING_2.
  ''' </summary>
  Private Sub RtsEnter_WAITING_2()
    If OperatedStates.Contains("f31513d8-89fd-43d8-a03a-8fb58edd2feb|") = False Then OperatedStates &= "f31513d8-89fd-43d8-a03a-8fb58edd2feb|"
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "f31513d8-89fd-43d8-a03a-8fb58edd2feb", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("f31513d8-89fd-43d8-a03a-8fb58edd2feb", "CONTROL_LOCAL_OPERATION::REQUEST_BY_LOCAL_OPERATOR::WAITING")
    RtsCurrent_REQUEST_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_WAITING_2
  End Sub

  ''' <summary>
  ''' Entered from WAITING_2 or REQUEST_TO_DEACTIVATE, through flags 14 and 17.
  ''' </summary>
  Private Sub RtsEnter_REQUEST_TO_ACTIVATE()
    If OperatedStates.Contains("9e841bb7-bd35-42f7-a0f9-6c6fa0b136d8|") = False Then OperatedStates &= "9e841bb7-bd35-42f7-a0f9-6c6fa0b136d8|"
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "9e841bb7-bd35-42f7-a0f9-6c6fa0b136d8", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("9e841bb7-bd35-42f7-a0f9-6c6fa0b136d8", "CONTROL_LOCAL_OPERATION::REQUEST_BY_LOCAL_OPERATOR::REQUEST_TO_ACTIVATE")
    RtsCurrent_REQUEST_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_REQUEST_TO_ACTIVATE
    ' Same literal as the D82in comparison in RunChangeEvents; keep both spellings in step.
    d82out_Local_Operation_Handover.SetValue("Request to activate the level Crossing")
  End Sub

  ''' <summary>
  ''' Entered from WAITING_2 or REQUEST_TO_ACTIVATE, through flags 15 and 16.
  ''' </summary>
  Private Sub RtsEnter_REQUEST_TO_DEACTIVATE()
    If OperatedStates.Contains("d7b487b0-108c-4860-a873-d371727d221d|") = False Then OperatedStates &= "d7b487b0-108c-4860-a873-d371727d221d|"
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "d7b487b0-108c-4860-a873-d371727d221d", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("d7b487b0-108c-4860-a873-d371727d221d", "CONTROL_LOCAL_OPERATION::REQUEST_BY_LOCAL_OPERATOR::REQUEST_TO_DEACTIVATE")
    RtsCurrent_REQUEST_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_REQUEST_TO_DEACTIVATE
    ' Same literal as the deactivate comparison on D82in in RunChangeEvents.
    d82out_Local_Operation_Handover.SetValue("Request to deactivate the level Crossing")
  End Sub

  ''' <summary>
  ''' Exits the parent only while it is current, then leaves each region through
  ''' RtsExitSSOf_CONTROL_LOCAL_OPERATION.
  ''' </summary>
  Private Sub RtsExit_CONTROL_LOCAL_OPERATION()
    ' The parent's exit is notified before its regions are left, so observers see the parent
    ' exited ahead of its leaves. The top state variable is changed neither here nor in
    ' RtsExitSSOf_CONTROL_LOCAL_OPERATION.
    If RtsCurrent_F_Control_Local_Operation = RtsF_Control_Local_Operation_States.RtsF_Control_Local_Operation_States_CONTROL_LOCAL_OPERATION Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "b2ec10b4-085a-4509-85af-b993487cb1bd", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_CONTROL_LOCAL_OPERATION()
    End If
  End Sub

  ''' <summary>
  ''' Does nothing unless WAITING is current. Calling it for another state neither notifies nor
  ''' marks OperatedStates.
  ''' </summary>
  Private Sub RtsExit_WAITING()
    ' Every leaf exit routine has the same shape: guard on the region variable, notify
    ' StateExited, then record the id through the matching RtsExitSSOf routine. None of them
    ' changes the region variable; the enter routine that follows does that.
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_WAITING Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "5ac1470c-d29d-40a6-ad75-eb5abb9db30e", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_WAITING()
    End If
  End Sub

  Private Sub RtsExit_HANDOVER_INITIATED()
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_HANDOVER_INITIATED Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "7b026d2d-e9ca-416d-8192-07b3f3310489", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_HANDOVER_INITIATED()
    End If
  End Sub

  Private Sub RtsExit_HANDOVER_ESTABLISHED()
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_HANDOVER_ESTABLISHED Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "89aef1a1-e3ba-4067-880c-d87e834f046e", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_HANDOVER_ESTABLISHED()
    End If
  End Sub

  Private Sub RtsExit_NO_HANDOVER()
    If RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_NO_HANDOVER Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "d04b757b-598c-4706-a7fa-7fd3fb4aa36a", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_NO_HANDOVER()
    End If
  End Sub

  Private Sub RtsExit_ALLOW()
    If RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_ALLOW Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "15e1e6c5-6cac-43a0-9416-a0cadce5ad42", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_ALLOW()
    End If
  End Sub

  Private Sub RtsExit_RETURN()
    If RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_RETURN Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "15212936-05a3-4893-83ea-05b821ca7167", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_RETURN()
    End If
  End Sub

  Private Sub RtsExit_WAITING_1()
    If RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_WAITING_1 Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "c5d2c1c0-a72f-4050-ac38-bffa712066a5", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_WAITING_1()
    End If
  End Sub

  Private Sub RtsExit_WAITING_2()
    If RtsCurrent_REQUEST_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_WAITING_2 Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "f31513d8-89fd-43d8-a03a-8fb58edd2feb", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_WAITING_2()
    End If
  End Sub

  Private Sub RtsExit_REQUEST_TO_ACTIVATE()
    If RtsCurrent_REQUEST_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_REQUEST_TO_ACTIVATE Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "9e841bb7-bd35-42f7-a0f9-6c6fa0b136d8", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_REQUEST_TO_ACTIVATE()
    End If
  End Sub

  Private Sub RtsExit_REQUEST_TO_DEACTIVATE()
    If RtsCurrent_REQUEST_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_REQUEST_TO_DEACTIVATE Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "d7b487b0-108c-4860-a873-d371727d221d", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_REQUEST_TO_DEACTIVATE()
    End If
  End Sub

  ''' <summary>
  ''' Default entry of the handover region: reports the start point, then enters WAITING.
  ''' </summary>
  Private Sub RtsDefault_COMMAND_HANDOVER_TO_LOCAL_OPERATION()
    ' The start point id is reported as entered and then exited at once. It is never stored in any
    ' region variable.
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "9ce57006-4aba-481f-85f6-592f437c6cff", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "9ce57006-4aba-481f-85f6-592f437c6cff", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "6c1e3816-410f-4b11-b107-b7c45a1078aa", 0, SimSupport.SimPrimitives.NullString)
    ' WAITING is entered directly, with no exit routine before it, because the region was NotIn.
    RtsEnter_WAITING()
  End Sub

  ''' <summary>
  ''' Parent first, then the three regions in a fixed order. The StateEntered notifications appear
  ''' in that order.
  ''' </summary>
  Private Sub RtsDefault_CONTROL_LOCAL_OPERATION()
    ' The parent is entered first, so SimCore sees CONTROL_LOCAL_OPERATION before any of its
    ' leaves.
    RtsEnter_CONTROL_LOCAL_OPERATION()
    RtsDefault_COMMAND_HANDOVER_TO_LOCAL_OPERATION()
    RtsDefault_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR()
    RtsDefault_REQUEST_BY_LOCAL_OPERATOR()
  End Sub

  ''' <summary>
  ''' Sends the same three notifications as the handover default entry, with this region's own start
  ''' and transition ids, and then enters WAITING_1.
  ''' </summary>
  Private Sub RtsDefault_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR()
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "f69cf75d-f64f-41e9-800e-8cbaee4a3b53", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "f69cf75d-f64f-41e9-800e-8cbaee4a3b53", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "ac9d6d81-dc5d-43c1-b9ab-f9d48bc475ce", 0, SimSupport.SimPrimitives.NullString)
    RtsEnter_WAITING_1()
  End Sub

  ''' <summary>
  ''' Third and last region of the default entry. After it returns, the regions hold WAITING,
  ''' WAITING_1 and WAITING_2.
  ''' </summary>
  Private Sub RtsDefault_REQUEST_BY_LOCAL_OPERATOR()
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateEntered, "2d8aeea8-d5ce-4657-87e8-05e0528a7b46", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmStateExited, "2d8aeea8-d5ce-4657-87e8-05e0528a7b46", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NtfcnsmTransitionFired, "33ba9baa-f109-4d8e-9d9a-06c8106fe905", 0, SimSupport.SimPrimitives.NullString)
    RtsEnter_WAITING_2()
  End Sub

  Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Control_Local_Operation)
    'Fall Through
  End Sub

  ''' <summary>
  ''' RetValue is the converter's result for a recognised state name and 0 otherwise. The "$" names
  ''' only fill Value, and an unmatched Name leaves Value unchanged.
  ''' </summary>
  Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Control_Local_Operation)
    ' Stays 0 when Name matches none of the attribute names. The "$" names never change it.
    Dim LocalRetValue As Integer = 0
    ' ConvertToString writes the state value into Value as text, and its result becomes RetValue.
    If Name = "RtsCurrent_F_Control_Local_Operation" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Control_Local_Operation, "RtsF_Control_Local_Operation_States")
    If Name = "RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION, "RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States")
    If Name = "RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR, "RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States")
    If Name = "RtsCurrent_REQUEST_BY_LOCAL_OPERATOR" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REQUEST_BY_LOCAL_OPERATOR, "RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States")
    If Name = "RtsBusy" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
    If Name = "RtsCurrent_F_Control_Local_Operation" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Control_Local_Operation, "RtsF_Control_Local_Operation_States")
    If Name = "RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION, "RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States")
    If Name = "RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR, "RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States")
    If Name = "RtsCurrent_REQUEST_BY_LOCAL_OPERATOR" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REQUEST_BY_LOCAL_OPERATOR, "RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States")
    If Name = "RtsBusy" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
    ' These ids must stay equal to the class id and model id passed in SMGInitialize.
    If Name = "$ClassID" Then Value = "9c47fa9f-13bf-4654-bb95-13001c4dd0ed"
    If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
    ' The reply starts with the count and appends each name prefixed by "|". The count given, 10,
    ' equals the number of names appended below.
    If Name = "$AttributeNames" Then
      Value = "10"
      Value &= "|RtsCurrent_F_Control_Local_Operation"
      Value &= "|RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION"
      Value &= "|RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR"
      Value &= "|RtsCurrent_REQUEST_BY_LOCAL_OPERATOR"
      Value &= "|RtsBusy"
      Value &= "|RtsCurrent_F_Control_Local_Operation"
      Value &= "|RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION"
      Value &= "|RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR"
      Value &= "|RtsCurrent_REQUEST_BY_LOCAL_OPERATOR"
      Value &= "|RtsBusy"
    End If
    RetValue = LocalRetValue
  End Sub

  ''' <summary>
  ''' Writes the state variable directly. No enter or exit routine runs, so no notification is sent,
  ''' no output port is updated and OperatedStates is left untouched.
  ''' </summary>
  Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Control_Local_Operation)
    ' Stays 0 for an unknown Name, in which case Value is not read.
    Dim LocalRetValue As Integer = 0
    ' Writing NotIn to the top state this way enables the default-entry branch again, with no exit
    ' notifications. Writing a region variable moves that region silently, and its output port
    ' keeps the text of the state it left.
    If Name = "RtsCurrent_F_Control_Local_Operation" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Control_Local_Operation, Value, "RtsF_Control_Local_Operation_States", GetType(RtsF_Control_Local_Operation_States))
    If Name = "RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION, Value, "RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States", GetType(RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States))
    If Name = "RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR, Value, "RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States", GetType(RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States))
    If Name = "RtsCurrent_REQUEST_BY_LOCAL_OPERATOR" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_REQUEST_BY_LOCAL_OPERATOR, Value, "RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States", GetType(RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States))
    If Name = "RtsBusy" Then LocalRetValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
    RetValue = LocalRetValue
  End Sub

  ''' <summary>
  ''' Exits whichever leaf is current in each region, in region order, then sets that region to
  ''' NotIn. After that, no check in RtsRunToCompletion matches that region.
  ''' </summary>
  Private Sub RtsExitSSOf_CONTROL_LOCAL_OPERATION()
    ' The parent id is recorded first. The leaves that follow are recorded by their own exit
    ' routines.
    If OperatedStates.Contains("b2ec10b4-085a-4509-85af-b993487cb1bd|") = False Then OperatedStates &= "b2ec10b4-085a-4509-85af-b993487cb1bd|"
    ' There is no Case Else. A region already at NotIn matches no case, so nothing is exited for
    ' it, and it is still set to NotIn below.
    Select Case RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION
      Case RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_WAITING
        RtsExit_WAITING()
      Case RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_HANDOVER_INITIATED
        RtsExit_HANDOVER_INITIATED()
      Case RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_HANDOVER_ESTABLISHED
        RtsExit_HANDOVER_ESTABLISHED()
      Case RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_NO_HANDOVER
        RtsExit_NO_HANDOVER()
    End Select
    ' Set after the exit routine, because that routine acts only while the region variable still
    ' names its state.
    RtsCurrent_COMMAND_HANDOVER_TO_LOCAL_OPERATION = RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States.RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_NotIn_COMMAND_HANDOVER_TO_LOCAL_OPERATION
    Select Case RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR
      Case RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_ALLOW
        RtsExit_ALLOW()
      Case RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_RETURN
        RtsExit_RETURN()
      Case RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_WAITING_1
        RtsExit_WAITING_1()
    End Select
    RtsCurrent_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_NotIn_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR
    Select Case RtsCurrent_REQUEST_BY_LOCAL_OPERATOR
      Case RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_WAITING_2
        RtsExit_WAITING_2()
      Case RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_REQUEST_TO_ACTIVATE
        RtsExit_REQUEST_TO_ACTIVATE()
      Case RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_REQUEST_TO_DEACTIVATE
        RtsExit_REQUEST_TO_DEACTIVATE()
    End Select
    RtsCurrent_REQUEST_BY_LOCAL_OPERATOR = RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States.RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_NotIn_REQUEST_BY_LOCAL_OPERATOR
  End Sub

  ''' <summary>
  ''' The exit side only records the id. Together with the enter routines, this marks both ends of a
  ''' transition as touched.
  ''' </summary>
  Private Sub RtsExitSSOf_WAITING()
    If OperatedStates.Contains("5ac1470c-d29d-40a6-ad75-eb5abb9db30e|") = False Then OperatedStates &= "5ac1470c-d29d-40a6-ad75-eb5abb9db30e|"
  End Sub

  Private Sub RtsExitSSOf_HANDOVER_INITIATED()
    If OperatedStates.Contains("7b026d2d-e9ca-416d-8192-07b3f3310489|") = False Then OperatedStates &= "7b026d2d-e9ca-416d-8192-07b3f3310489|"
  End Sub

  Private Sub RtsExitSSOf_HANDOVER_ESTABLISHED()
    If OperatedStates.Contains("89aef1a1-e3ba-4067-880c-d87e834f046e|") = False Then OperatedStates &= "89aef1a1-e3ba-4067-880c-d87e834f046e|"
  End Sub

  Private Sub RtsExitSSOf_NO_HANDOVER()
    If OperatedStates.Contains("d04b757b-598c-4706-a7fa-7fd3fb4aa36a|") = False Then OperatedStates &= "d04b757b-598c-4706-a7fa-7fd3fb4aa36a|"
  End Sub

  Private Sub RtsExitSSOf_ALLOW()
    If OperatedStates.Contains("15e1e6c5-6cac-43a0-9416-a0cadce5ad42|") = False Then OperatedStates &= "15e1e6c5-6cac-43a0-9416-a0cadce5ad42|"
  End Sub

  Private Sub RtsExitSSOf_RETURN()
    If OperatedStates.Contains("15212936-05a3-4893-83ea-05b821ca7167|") = False Then OperatedStates &= "15212936-05a3-4893-83ea-05b821ca7167|"
  End Sub

  Private Sub RtsExitSSOf_WAITING_1()
    If OperatedStates.Contains("c5d2c1c0-a72f-4050-ac38-bffa712066a5|") = False Then OperatedStates &= "c5d2c1c0-a72f-4050-ac38-bffa712066a5|"
  End Sub

  Private Sub RtsExitSSOf_WAITING_2()
    If OperatedStates.Contains("f31513d8-89fd-43d8-a03a-8fb58edd2feb|") = False Then OperatedStates &= "f31513d8-89fd-43d8-a03a-8fb58edd2feb|"
  End Sub

  Private Sub RtsExitSSOf_REQUEST_TO_ACTIVATE()
    If OperatedStates.Contains("9e841bb7-bd35-42f7-a0f9-6c6fa0b136d8|") = False Then OperatedStates &= "9e841bb7-bd35-42f7-a0f9-6c6fa0b136d8|"
  End Sub

  Private Sub RtsExitSSOf_REQUEST_TO_DEACTIVATE()
    If OperatedStates.Contains("d7b487b0-108c-4860-a873-d371727d221d|") = False Then OperatedStates &= "d7b487b0-108c-4860-a873-d371727d221d|"
  End Sub

  ''' <summary>
  ''' TTL is always 10000.0. No transition here waits on time, so the model moves only when
  ''' SMQueueStep runs the change events.
  ''' </summary>
  Sub SMStep(NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
    ' NewTTL is a fixed value; the time passed in has no effect on it.
    Dim NewTTL As SMSupport.Duration
    NewTTL = 10000.0
    CurrentTime = NewCurrentTime
    TTL = NewTTL
  End Sub

  ''' <summary>
  ''' The default entry must run before RunChangeEvents. Otherwise every region would still be NotIn
  ''' and no triggered transition could match.
  ''' </summary>
  Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
    ' Runs without change events. The first call fires the default entry and returns True. The
    ' second finds nothing and returns False, which ends the loop.
    If SMStarted = False Then
      Dim tmpRetValue As Boolean = True
      ' If SMGInitialize has not run, the top state still holds 0, which is
      ' CONTROL_LOCAL_OPERATION. The first call then returns False at once, SMStarted is set
      ' anyway, and this loop enters no region.
      Do While tmpRetValue = True
        RtsRunToCompletion(tmpRetValue)
      Loop
      ' Set whether or not a default entry happened, so this loop runs only on the first
      ' SMQueueStep of the instance.
      SMStarted = True
    End If
    ' DispatchOne handles no message ids and only records the sender, so every state change comes
    ' from RunChangeEvents.
    GetQueue.DispatchAllExisting(Me)
    ' Passes this step's time on. SMStep stores it in the field and sets TTL for the caller.
    Call SMStep(CurrentTime, TTL)
    ' Runs after the queue is drained, so any sender recorded by DispatchOne is already in place
    ' when the transitions fire.
    Call RunChangeEvents()
  End Sub

  ''' <summary>
  ''' Evaluates every trigger against the latched inputs and turns rising edges into ChgFlg values.
  ''' It then fires transitions and replays values still held on the input ports. Every trigger
  ''' requires D83in_Con_Use_Local_Operation to be True, so while it is False no region changes
  ''' state.
  ''' </summary>
  Sub RunChangeEvents()
    Dim ChangeEventsActive As Boolean = False
    ' Shared by every call below. The results are not checked, and each call overwrites the
    ' previous one.
    Dim LocalRetValue As Boolean
    ' Temp0 to Temp16 hold this pass's expression values. Several are identical; Temp2, Temp3 and
    ' Temp15 all test "No Handover", because each transition has its own flag. Only the one whose
    ' source state is current can fire.
    Dim Temp0 As Boolean = (Me.D82in_Request_by_Local_Operator.GetLatchedValue = "Request to activate the level Crossing") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ' EvalTrigger sets ChgFlg17 only on a False-to-True change since the previous pass. Example:
    ' D82in already holds the activate request and D83in turns from False to True. The combined
    ' value goes from False to True and the flag is set, even though the request text did not
    ' change.
    ChgFlg17 = EvalTrigger(Temp0, ChgFlgLast17)
    ' Temp1, Temp5 and Temp16 make the same "Initiated" test. Each feeds its own flag (8, 2 and
    ' 7), one for each source state.
    Dim Temp1 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Initiated") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg8 = EvalTrigger(Temp1, ChgFlgLast8)
    Dim Temp2 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "No Handover") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg3 = EvalTrigger(Temp2, ChgFlgLast3)
    Dim Temp3 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "No Handover") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg5 = EvalTrigger(Temp3, ChgFlgLast5)
    ' Temp4, Temp9 and Temp10 are the three "Established" tests, for flags 9, 4 and 1.
    Dim Temp4 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Established") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg9 = EvalTrigger(Temp4, ChgFlgLast9)
    Dim Temp5 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Initiated") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg2 = EvalTrigger(Temp5, ChgFlgLast2)
    ' Temp6 and Temp14 test the allow text for flags 11 and 12. Temp7 and Temp8 test the return
    ' text for flags 10 and 13.
    Dim Temp6 As Boolean = (Me.D81in_Local_Operation_Handover.GetLatchedValue = "Allow handover to local operator") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg11 = EvalTrigger(Temp6, ChgFlgLast11)
    Dim Temp7 As Boolean = (Me.D81in_Local_Operation_Handover.GetLatchedValue = "Return handover from local operator") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg10 = EvalTrigger(Temp7, ChgFlgLast10)
    Dim Temp8 As Boolean = (Me.D81in_Local_Operation_Handover.GetLatchedValue = "Return handover from local operator") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg13 = EvalTrigger(Temp8, ChgFlgLast13)
    Dim Temp9 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Established") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg4 = EvalTrigger(Temp9, ChgFlgLast4)
    Dim Temp10 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Established") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg1 = EvalTrigger(Temp10, ChgFlgLast1)
    ' Temp11 and Temp12 test the deactivate text for flags 15 and 16. Temp0 and Temp13 test the
    ' activate text for flags 17 and 14.
    Dim Temp11 As Boolean = (Me.D82in_Request_by_Local_Operator.GetLatchedValue = "Request to deactivate the level Crossing") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg15 = EvalTrigger(Temp11, ChgFlgLast15)
    Dim Temp12 As Boolean = (Me.D82in_Request_by_Local_Operator.GetLatchedValue = "Request to deactivate the level Crossing") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg16 = EvalTrigger(Temp12, ChgFlgLast16)
    Dim Temp13 As Boolean = (Me.D82in_Request_by_Local_Operator.GetLatchedValue = "Request to activate the level Crossing") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg14 = EvalTrigger(Temp13, ChgFlgLast14)
    Dim Temp14 As Boolean = (Me.D81in_Local_Operation_Handover.GetLatchedValue = "Allow handover to local operator") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg12 = EvalTrigger(Temp14, ChgFlgLast12)
    Dim Temp15 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "No Handover") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg6 = EvalTrigger(Temp15, ChgFlgLast6)
    Dim Temp16 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Initiated") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
    ChgFlg7 = EvalTrigger(Temp16, ChgFlgLast7)
    ' Cleared so that a state touched in the previous pass does not block transitions in this one.
    ' From here on, every state entered or exited is recorded, and SenseTrigger will not leave it
    ' again in this pass.
    OperatedStates = ""
    ' Seventeen calls, one per flag. Each call fires at most one transition and then returns. Both
    ' the source and the target of a fired transition are recorded in OperatedStates, so each
    ' region moves at most once in this pass. The surplus calls find nothing to fire and return
    ' False.
    Call RtsRunToCompletion(LocalRetValue, True)
    ' Example: the handover region is in HANDOVER_ESTABLISHED, and d8in changes from "Established"
    ' to "Initiated" with D83in True. Flags 2, 7 and 8 are set. The first call finds ChgFlg7 under
    ' HANDOVER_ESTABLISHED, moves to HANDOVER_INITIATED and writes D80out. The second call reaches
    ' HANDOVER_INITIATED, but that id is now in OperatedStates. With no other region flagged, it
    ' returns False, and so do the remaining calls.
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    Call RtsRunToCompletion(LocalRetValue, True)
    ' The Last values are stored only after the transitions have run, so the flags above were
    ' edges relative to the previous pass. Moving these assignments above the EvalTrigger calls
    ' would hide every edge.
    ChgFlgLast17 = Temp0
    ' These are the readings taken before the replay loop. The loop below does not update any
    ' ChgFlgLast value.
    ChgFlgLast8 = Temp1
    ChgFlgLast3 = Temp2
    ChgFlgLast5 = Temp3
    ChgFlgLast9 = Temp4
    ChgFlgLast2 = Temp5
    ChgFlgLast11 = Temp6
    ChgFlgLast10 = Temp7
    ChgFlgLast13 = Temp8
    ChgFlgLast4 = Temp9
    ChgFlgLast1 = Temp10
    ChgFlgLast15 = Temp11
    ChgFlgLast16 = Temp12
    ChgFlgLast14 = Temp13
    ChgFlgLast12 = Temp14
    ChgFlgLast6 = Temp15
    ChgFlgLast7 = Temp16
    ' Each iteration works on what the ports' Decrement calls reported. The loop ends once none of
    ' the four returns True.
    Do While Me.DecrementInPorts
      ' Temp17 to Temp33 are read with the ports masked, and Temp34 to Temp50 with them unmasked.
      ' Each group repeats the seventeen expressions of Temp0 to Temp16 in the same order, so the
      ' k-th entry of each group belongs to the same flag.
      Me.MaskInPorts(True)
      Dim Temp17 As Boolean = (Me.D82in_Request_by_Local_Operator.GetLatchedValue = "Request to activate the level Crossing") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp18 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Initiated") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp19 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "No Handover") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp20 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "No Handover") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp21 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Established") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp22 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Initiated") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp23 As Boolean = (Me.D81in_Local_Operation_Handover.GetLatchedValue = "Allow handover to local operator") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp24 As Boolean = (Me.D81in_Local_Operation_Handover.GetLatchedValue = "Return handover from local operator") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp25 As Boolean = (Me.D81in_Local_Operation_Handover.GetLatchedValue = "Return handover from local operator") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp26 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Established") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp27 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Established") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp28 As Boolean = (Me.D82in_Request_by_Local_Operator.GetLatchedValue = "Request to deactivate the level Crossing") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp29 As Boolean = (Me.D82in_Request_by_Local_Operator.GetLatchedValue = "Request to deactivate the level Crossing") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp30 As Boolean = (Me.D82in_Request_by_Local_Operator.GetLatchedValue = "Request to activate the level Crossing") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp31 As Boolean = (Me.D81in_Local_Operation_Handover.GetLatchedValue = "Allow handover to local operator") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp32 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "No Handover") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp33 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Initiated") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      ' The mask is reset here on every iteration, so the ports are unmasked when the blocks fire
      ' and when the loop ends.
      Me.MaskInPorts(False)
      Dim Temp34 As Boolean = (Me.D82in_Request_by_Local_Operator.GetLatchedValue = "Request to activate the level Crossing") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp35 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Initiated") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp36 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "No Handover") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp37 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "No Handover") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp38 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Established") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp39 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Initiated") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp40 As Boolean = (Me.D81in_Local_Operation_Handover.GetLatchedValue = "Allow handover to local operator") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp41 As Boolean = (Me.D81in_Local_Operation_Handover.GetLatchedValue = "Return handover from local operator") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp42 As Boolean = (Me.D81in_Local_Operation_Handover.GetLatchedValue = "Return handover from local operator") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp43 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Established") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp44 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Established") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp45 As Boolean = (Me.D82in_Request_by_Local_Operator.GetLatchedValue = "Request to deactivate the level Crossing") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp46 As Boolean = (Me.D82in_Request_by_Local_Operator.GetLatchedValue = "Request to deactivate the level Crossing") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp47 As Boolean = (Me.D82in_Request_by_Local_Operator.GetLatchedValue = "Request to activate the level Crossing") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp48 As Boolean = (Me.D81in_Local_Operation_Handover.GetLatchedValue = "Allow handover to local operator") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp49 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "No Handover") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      Dim Temp50 As Boolean = (Me.d8in_Handover_To_Local_Operator_State.GetLatchedValue = "Initiated") And (Me.D83in_Con_Use_Local_Operation.GetLatchedValue = True)
      ' Snapshot taken at the start of each iteration, before the If blocks, because every block
      ' overwrites all ChgFlg values. Without it, the first block that fires would clear the flags
      ' the later blocks test.
      Dim Temp51 As Boolean = ChgFlg17
      ' From the second iteration on, this snapshot holds what the previous iteration's blocks
      ' left. If any block fired, only the last one's flag is still True. Otherwise the flags from
      ' the first stage remain.
      Dim Temp52 As Boolean = ChgFlg8
      Dim Temp53 As Boolean = ChgFlg3
      Dim Temp54 As Boolean = ChgFlg5
      Dim Temp55 As Boolean = ChgFlg9
      Dim Temp56 As Boolean = ChgFlg2
      Dim Temp57 As Boolean = ChgFlg11
      Dim Temp58 As Boolean = ChgFlg10
      Dim Temp59 As Boolean = ChgFlg13
      Dim Temp60 As Boolean = ChgFlg4
      Dim Temp61 As Boolean = ChgFlg1
      Dim Temp62 As Boolean = ChgFlg15
      Dim Temp63 As Boolean = ChgFlg16
      Dim Temp64 As Boolean = ChgFlg14
      Dim Temp65 As Boolean = ChgFlg12
      Dim Temp66 As Boolean = ChgFlg6
      Dim Temp67 As Boolean = ChgFlg7
      ' A transition is replayed only when three things hold: its flag was set in this pass, its
      ' expression is True unmasked, and it is False masked. The block leaves only its own flag
      ' set and clears OperatedStates. That lets the single RtsRunToCompletion call fire exactly
      ' that transition, even if its states were already touched earlier in the pass.
      If Temp51 And Temp34 And Not Temp17 Then
        ' Replaying flag 17 moves REQUEST_TO_DEACTIVATE to REQUEST_TO_ACTIVATE only if that is
        ' still the request region's current state. Otherwise the call finds no match and returns
        ' False.
        ChgFlg17 = True
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 8 replays NO_HANDOVER to HANDOVER_INITIATED.
      If Temp52 And Temp35 And Not Temp18 Then
        ChgFlg17 = False
        ChgFlg8 = True
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 3 replays WAITING to NO_HANDOVER.
      If Temp53 And Temp36 And Not Temp19 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = True
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 5 replays HANDOVER_INITIATED to NO_HANDOVER.
      If Temp54 And Temp37 And Not Temp20 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = True
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 9 replays NO_HANDOVER to HANDOVER_ESTABLISHED.
      If Temp55 And Temp38 And Not Temp21 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = True
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 2 replays WAITING to HANDOVER_INITIATED.
      If Temp56 And Temp39 And Not Temp22 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = True
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 11 replays RETURN to ALLOW.
      If Temp57 And Temp40 And Not Temp23 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = True
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 10 replays ALLOW to RETURN.
      If Temp58 And Temp41 And Not Temp24 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = True
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 13 replays WAITING_1 to RETURN.
      If Temp59 And Temp42 And Not Temp25 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = True
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 4 replays HANDOVER_INITIATED to HANDOVER_ESTABLISHED.
      If Temp60 And Temp43 And Not Temp26 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = True
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 1 replays WAITING to HANDOVER_ESTABLISHED.
      If Temp61 And Temp44 And Not Temp27 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = True
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 15 replays WAITING_2 to REQUEST_TO_DEACTIVATE.
      If Temp62 And Temp45 And Not Temp28 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = True
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 16 replays REQUEST_TO_ACTIVATE to REQUEST_TO_DEACTIVATE.
      If Temp63 And Temp46 And Not Temp29 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = True
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 14 replays WAITING_2 to REQUEST_TO_ACTIVATE.
      If Temp64 And Temp47 And Not Temp30 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = True
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 12 replays WAITING_1 to ALLOW.
      If Temp65 And Temp48 And Not Temp31 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = True
        ChgFlg6 = False
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 6 replays HANDOVER_ESTABLISHED to NO_HANDOVER.
      If Temp66 And Temp49 And Not Temp32 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = True
        ChgFlg7 = False
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
      ' Flag 7 replays HANDOVER_ESTABLISHED to HANDOVER_INITIATED. This is the last block, so
      ' whenever it fires, its flag setting is what the next iteration's snapshot sees.
      If Temp67 And Temp50 And Not Temp33 Then
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg10 = False
        ChgFlg13 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg15 = False
        ChgFlg16 = False
        ChgFlg14 = False
        ChgFlg12 = False
        ChgFlg6 = False
        ChgFlg7 = True
        OperatedStates = ""
        Call RtsRunToCompletion(LocalRetValue, True)
      End If
    Loop
    ' Cleared so that no edge carries into the next SMQueueStep. The next pass recomputes every
    ' flag from ChgFlgLast.
    ChgFlg17 = False
    ChgFlg8 = False
    ChgFlg3 = False
    ChgFlg5 = False
    ChgFlg9 = False
    ChgFlg2 = False
    ChgFlg11 = False
    ChgFlg10 = False
    ChgFlg13 = False
    ChgFlg4 = False
    ChgFlg1 = False
    ChgFlg15 = False
    ChgFlg16 = False
    ChgFlg14 = False
    ChgFlg12 = False
    ChgFlg6 = False
    ChgFlg7 = False
  End Sub

  ''' <summary>
  ''' Returns True only when three things hold: change events are active, ThisState has not been
  ''' entered or exited yet in this pass, and the flag is set. With ChangeEventActive False it
  ''' always returns False, which is why the start-up loop in SMQueueStep can fire only the default
  ''' entry.
  ''' </summary>
  Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
    Dim LocalRetValue As Boolean = False
    ' Checked first, so with change events off neither the flag nor OperatedStates is examined.
    If ChangeEventActive = True Then
      ' The trailing "|" makes this a whole-id match against the "|"-terminated entries that the
      ' enter and exit routines append.
      If OperatedStates.Contains(ThisState & "|") = False Then
        ' ExprValue receives a ChgFlg value from RtsRunToCompletion, so it is an edge flag, not
        ' the raw trigger expression.
        If ExprValue = True Then LocalRetValue = True
      End If
    End If
    SenseTrigger = LocalRetValue
  End Function

  ''' <summary>
  ''' Rising-edge test. Last False and now True gives True. True then True gives False, so an input
  ''' held at "Established" over many passes triggers once. True then False gives False.
  ''' </summary>
  Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
    Dim LocalRetValue As Boolean = False
    If (ExprValue = True) And (LastExprValue = False) Then LocalRetValue = True
    EvalTrigger = LocalRetValue
  End Function

  ''' <summary>
  ''' Uses Or rather than OrElse, so every port's Decrement is called on each iteration, not just up
  ''' to the first True.
  ''' </summary>
  Function DecrementInPorts() As Boolean
    Dim RetValue As Boolean = False
    ' The ports are called in this order, D81in first and d8in last. Because every call runs, the
    ' order affects only the sequence of Decrement calls.
    RetValue = RetValue Or Me.D81in_Local_Operation_Handover.Decrement
    RetValue = RetValue Or Me.D82in_Request_by_Local_Operator.Decrement
    RetValue = RetValue Or Me.D83in_Con_Use_Local_Operation.Decrement
    RetValue = RetValue Or Me.d8in_Handover_To_Local_Operator_State.Decrement
    DecrementInPorts = RetValue
  End Function

  ''' <summary>
  ''' Applies the same setting to all four input ports. RunChangeEvents must reset it to False
  ''' before taking the unmasked readings.
  ''' </summary>
  Sub MaskInPorts(ByVal What As Boolean)
    Call Me.D81in_Local_Operation_Handover.Mask(What)
    Call Me.D82in_Request_by_Local_Operator.Mask(What)
    Call Me.D83in_Con_Use_Local_Operation.Mask(What)
    Call Me.d8in_Handover_To_Local_Operator_State.Mask(What)
  End Sub

  ''' <summary>
  ''' SMQueueStep reaches the queue only through this method, so an override changes which queue is
  ''' dispatched.
  ''' </summary>
  Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
    Return TheQueue
  End Function

  Protected Class F_Control_Local_OperationSMQueue
    Inherits SMSupport.SMQueue
    ''' <summary>
    ''' Only records the sender; the Select has no cases, so no message id is acted on.
    ''' </summary>
    Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
      ' CType throws InvalidCastException if Target is not an F_Control_Local_Operation, so this
      ' queue can dispatch only to instances of this class or its subclasses.
      Dim TargetFSM As F_Control_Local_Operation = CType(Target, F_Control_Local_Operation)
      ' Each dispatched message overwrites Sender, so after several messages the last one's sender
      ' remains.
      TargetFSM.Sender = Msg.GetSender
      Select Case Msg.GetId
      End Select
    End Sub
  End Class

  Class TypeConverter
    Inherits SMSupport.TypeConverterBase
  End Class

  ''' <summary>
  ''' NotIn is the value of a region that has not been entered, or that
  ''' RtsExitSSOf_CONTROL_LOCAL_OPERATION has left. SMGInitialize starts every region there.
  ''' </summary>
  Public Enum RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States As Integer
    ''' <summary>
    ''' WAITING is 0, the default of an Integer field, so before SMGInitialize this region already
    ''' reads as WAITING.
    ''' </summary>
    RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_WAITING = 0
    RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_HANDOVER_INITIATED = 1
    RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_HANDOVER_ESTABLISHED = 2
    RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_NO_HANDOVER = 3
    ''' <summary>
    ''' No check in RtsRunToCompletion tests for this value, so a region at NotIn fires no triggered
    ''' transition.
    ''' </summary>
    RtsF_Control_Local_OperationCOMMAND_HANDOVER_TO_LOCAL_OPERATION_States_NotIn_COMMAND_HANDOVER_TO_LOCAL_OPERATION = 4
  End Enum

  Public Enum RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States As Integer
    ''' <summary>
    ''' ALLOW is 0, so before SMGInitialize the input region reads as ALLOW.
    ''' </summary>
    RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_ALLOW = 0
    RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_RETURN = 1
    RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_WAITING_1 = 2
    RtsF_Control_Local_OperationRECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR_States_NotIn_RECEIVE_INPUT_FOR_lOCAL_OPERATION_BY_LOCAL_OPERATOR = 3
  End Enum

  Public Enum RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States As Integer
    ''' <summary>
    ''' WAITING_2 is 0, so before SMGInitialize the request region reads as WAITING_2.
    ''' </summary>
    RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_WAITING_2 = 0
    RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_REQUEST_TO_ACTIVATE = 1
    RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_REQUEST_TO_DEACTIVATE = 2
    RtsF_Control_Local_OperationREQUEST_BY_LOCAL_OPERATOR_States_NotIn_REQUEST_BY_LOCAL_OPERATOR = 3
  End Enum

  ''' <summary>
  ''' NotIn_F_Control_Local_Operation is the only value that enables the default-entry branch of
  ''' RtsRunToCompletion.
  ''' </summary>
  Public Enum RtsF_Control_Local_Operation_States As Integer
    ''' <summary>
    ''' Value 0 is also the field's default before SMGInitialize runs.
    ''' </summary>
    RtsF_Control_Local_Operation_States_CONTROL_LOCAL_OPERATION = 0
    RtsF_Control_Local_Operation_States_NotIn_F_Control_Local_Operation = 1
  End Enum

End Class
End Namespace

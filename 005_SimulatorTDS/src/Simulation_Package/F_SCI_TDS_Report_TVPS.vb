' Runs a hierarchical state machine that turns latched input-port values into messages sent
' through P2out. Queued messages reach the public Rts handlers through the nested queue's
' DispatchOne; each handler locks RtsBusy, applies its event, then loops RtsRunToCompletion until
' a pass fires nothing. SMQueueStep makes the initial step into WAITING on its first call,
' dispatches the queue, then calls SMStep and RunChangeEvents, whose rising-edge ChgFlg flags
' drive the remaining transitions. Entering a leaf state sends an occupancy status carrying
' cOp2_Fillinglevel and the stored change trigger. SMGInitialize creates RtsBusy and sets every
' region to NotIn, which the first pass needs.
Imports SySimFWK
Imports SMSupport
Imports SimSupport
Namespace Simulation_Package
''' <summary>
''' Derives from SMQueued so the framework can feed it messages through GetQueue and SMQueueStep;
''' ToolboxItem(False) keeps the class out of a designer toolbox.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_SCI_TDS_Report_TVPS
Inherits SMQueued

	''' <summary>
	''' Last trigger stored by a Change_Trigger event while in WAITING or REPORT_TVPS_MESSAGES.
	''' Every Msg_TVPS_Occupancy_Status built in this class passes it as its final argument, so a
	''' status sent before any Change_Trigger carries the field's default value, and a new trigger
	''' shows up only in statuses sent after it arrived.
	''' </summary>
	Private mem_Last_Change_Trigger As ChangeTrigger
	''' <summary>
	''' One field per region of the state hierarchy: the top region (WAITING or
	''' REPORT_TVPS_MESSAGES) and the six nested regions below it. A region's field holds its enum's
	''' NotIn value while the region is inactive, and the Rts methods compare these fields to decide
	''' which transitions and event reactions may run.
	''' </summary>
	Private RtsCurrent_F_SCI_TDS_Report_TVPS As RtsF_SCI_TDS_Report_TVPS_States
	Private RtsCurrent_OCCUPANCY_STATUS As RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States
	Private RtsCurrent_OPERATING As RtsF_SCI_TDS_Report_TVPSOPERATING_States
	Private RtsCurrent_DISTURBED As RtsF_SCI_TDS_Report_TVPSDISTURBED_States
	Private RtsCurrent_OCCUPIED As RtsF_SCI_TDS_Report_TVPSOCCUPIED_States
	Private RtsCurrent_PERFORM_FC_P_OR_FC_P_A As RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States
	Private RtsCurrent_REPORT_ADDITIONAL_MESSAGES As RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States
	''' <summary>
	''' Semaphore created in SMGInitialize; each public event handler holds it across its event step
	''' and completion loop, and SMGInitialize holds it while resetting the region fields.
	''' </summary>
	Private RtsBusy As RtsSemaphore
	''' <summary>
	''' Each numbered pair is an edge detector: ChgFlgLastN keeps expression N's value from the
	''' previous RunChangeEvents, and ChgFlgN is set when that expression has just turned True, to
	''' be read by SenseTrigger in RtsRunToCompletion. The numbers match the ExprN locals in
	''' RunChangeEvents; for example 1 watches the PDI connection state and 14 watches the perform
	''' flag turning False. RunChangeEvents clears every ChgFlgN before returning, so a flag set in
	''' one step does not survive into the next.
	''' </summary>
	Private ChgFlgLast2 As Boolean
	Private ChgFlg2 As Boolean
	Private ChgFlgLast15 As Boolean
	Private ChgFlg15 As Boolean
	Private ChgFlgLast4 As Boolean
	Private ChgFlg4 As Boolean
	Private ChgFlgLast3 As Boolean
	Private ChgFlg3 As Boolean
	Private ChgFlgLast12 As Boolean
	Private ChgFlg12 As Boolean
	Private ChgFlgLast9 As Boolean
	Private ChgFlg9 As Boolean
	Private ChgFlgLast13 As Boolean
	Private ChgFlg13 As Boolean
	Private ChgFlgLast17 As Boolean
	Private ChgFlg17 As Boolean
	Private ChgFlgLast14 As Boolean
	Private ChgFlg14 As Boolean
	Private ChgFlgLast16 As Boolean
	Private ChgFlg16 As Boolean
	Private ChgFlgLast8 As Boolean
	Private ChgFlg8 As Boolean
	Private ChgFlgLast7 As Boolean
	Private ChgFlg7 As Boolean
	Private ChgFlgLast6 As Boolean
	Private ChgFlg6 As Boolean
	Private ChgFlgLast5 As Boolean
	Private ChgFlg5 As Boolean
	Private ChgFlgLast11 As Boolean
	Private ChgFlg11 As Boolean
	Private ChgFlgLast1 As Boolean
	Private ChgFlg1 As Boolean
	Private ChgFlgLast10 As Boolean
	Private ChgFlg10 As Boolean
	Private Const TickDivider As Single = 0.05F
	''' <summary>
	''' Set by SMStep to the step time and reset to Nothing by SMGInitialize.
	''' </summary>
	Private CurrentTime As SMSupport.Time
	''' <summary>
	''' Pipe-terminated list of state ids entered or exited since the last reset, such as
	''' "idA|idB|". SenseTrigger refuses a change-event transition out of a state whose id is
	''' listed, so a state touched earlier in a change-event batch can't be left again by another
	''' flag in that batch. The Contains check before each append keeps an id from being listed
	''' twice, and RunChangeEvents empties the list before each batch.
	''' </summary>
	Private OperatedStates As String = ""
	''' <summary>
	''' False until the first SMQueueStep has run the initial completion loop, which makes that loop
	''' run once per instance.
	''' </summary>
	Private SMStarted As Boolean
	''' <summary>
	''' Set by DispatchOne to the sender of the message being handled, just before the handler runs.
	''' </summary>
	Protected Sender As Object
	''' <summary>
	''' Per-instance queue returned by GetQueue and drained by SMQueueStep.
	''' </summary>
	Private TheQueue As New F_SCI_TDS_Report_TVPSSMQueue()
	''' <summary>
	''' Receives EnterState with the state id and its "::"-joined path from every RtsEnter_ method.
	''' </summary>
	Private WithEvents SimCore As OSimDeviceCore
	''' <summary>
	''' The one output port declared here: it carries occupancy statuses, FC_P and FC_P_A failure
	''' reports and command rejections.
	''' </summary>
	Protected P2out As OOutputPort(Of SCI_TDS_Report_TVPS)
	Protected p7in As OInputPort(Of Request_Command_Rejected_ILS)
	Protected p6in As OInputPort(Of Perform_UFL)
	''' <summary>
	''' Data inputs read through GetLatchedValue. The string ports are compared with exact literals
	''' such as "vacant" or "technical disturbed", so a value outside the listed literals matches no
	''' branch and selects no sub-state.
	''' </summary>
	Protected d50in_PDI_Connection_State As OInputPort(Of String)
	Protected d9in_Occupancy_Status As OInputPort(Of String)
	Protected d13in_Able_To_Be_Forced_To_Clear As OInputPort(Of Boolean)
	Protected d10in_Fillinglevel As OInputPort(Of Integer)
	Protected d19in_Process_State As OInputPort(Of String)
	Protected d18in_Perform_FC_P_Or_FC_P_A As OInputPort(Of Boolean)
	''' <summary>
	''' Set True by an Execute_UFL event just before the re-entry it causes; cOp2_Fillinglevel
	''' clears it on its first read, so only the first occupancy status after a UFL carries the
	''' latched fill level.
	''' </summary>
	Private mem_UFL As Boolean
	Protected p86in As OInputPort(Of Report_Change_Trigger)
	Protected p87in As OInputPort(Of ReportReasonForFailure)
	Protected p3inout As OInputOutputPort(Of F_SCI_Specific)

	''' <summary>
	''' Returns the latched fill level once per UFL and clears mem_UFL while doing so; every other
	''' call returns 65535. Example: Execute_UFL arrives in OPERATING with "vacant" latched and a
	''' fill level of 40, so entering VACANT sends 40 and the next status message sends 65535. When
	''' the re-entry reaches no leaf, mem_UFL stays set and the next leaf entry, whenever it comes,
	''' receives the fill level instead.
	''' </summary>
	Public Function cOp2_Fillinglevel() As Integer
		Dim Result As Integer
		If mem_UFL Then
			mem_UFL = False
			Result = d10in_Fillinglevel.GetLatchedValue()
		ElseIf Not mem_UFL Then
			Result = 65535
		End If
		Return Result
	End Function

	''' <summary>
	''' Performs at most one transition per call and reports through RetValue whether one fired.
	''' With ChangeEventsActive False every SenseTrigger test fails, so only the initial step from
	''' NotIn into WAITING can fire, and callers that loop while RetValue is True stop after one or
	''' two passes. With it True, the first block whose state is active, whose flag is set and whose
	''' state id is absent from OperatedStates fires and the method returns, so block order sets
	''' priority when several flags are set together.
	''' </summary>
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
		Dim StateId As String = Nothing
		' Occupancy transitions are tried only while the top region is in REPORT_TVPS_MESSAGES and
		' at least one of its two sub-regions is active. Once the top region is left,
		' RtsExitSSOf_REPORT_TVPS_MESSAGES has set both sub-regions to NotIn and this block is
		' skipped.
		If RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES And (Not (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_NotIn_OCCUPANCY_STATUS) Or Not (RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_NotIn_REPORT_ADDITIONAL_MESSAGES)) Then
			' ChgFlg2 is set when the perform flag on d18in has just turned True. Exiting
			' OPERATING also exits its active child through RtsExitSSOf_OPERATING, and the PERFORM
			' default then picks a sub-state from the process-state string.
			If RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING Then
				StateId = "4bbc4879-a880-4788-8fd7-026e105efa43"
				If SenseTrigger(ChgFlg2, ChangeEventsActive, StateId) Then
					RtsExit_OPERATING()
					SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "2e295714-0946-4569-9479-4e6bc19f7445", 0, SimPrimitives.NullString)
					RtsDefault_PERFORM_FC_P_OR_FC_P_A()
					RetValue = True
					Return
				End If
			End If
			' ChgFlg3 is set when the occupancy status has just become "technical disturbed". This
			' block sits after the ChgFlg2 block, so when both flags rise together the perform
			' branch fires first and the region is no longer OPERATING on later passes.
			If RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING Then
				StateId = "4bbc4879-a880-4788-8fd7-026e105efa43"
				If SenseTrigger(ChgFlg3, ChangeEventsActive, StateId) Then
					RtsExit_OPERATING()
					SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "f59e105c-1531-4c9f-8bae-292bfe561f5d", 0, SimPrimitives.NullString)
					RtsEnter_TECHNICAL_DISTRUBED()
					RetValue = True
					Return
				End If
			End If
			' ChgFlg13 is set when the occupancy status has just stopped being "technical
			' disturbed". The region returns through RtsDefault_OPERATING, which picks VACANT,
			' DISTURBED or OCCUPIED from the new string, or no child at all when the string
			' matches none of its literals.
			If RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_TECHNICAL_DISTRUBED Then
				StateId = "f5a0ff60-2090-4a4d-ba1a-eec97b854ee7"
				If SenseTrigger(ChgFlg13, ChangeEventsActive, StateId) Then
					RtsExit_TECHNICAL_DISTRUBED()
					SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "1b8268f9-8fe6-49fb-85dd-07fe7f2efbc2", 0, SimPrimitives.NullString)
					RtsDefault_OPERATING()
					RetValue = True
					Return
				End If
			End If
			' The three PERFORM blocks share ChgFlg14, set when the perform flag has just turned
			' False, and try the same order as RtsDefault_OCCUPANCY_STATUS: perform flag True,
			' then "technical disturbed", then OPERATING. The first notified id is common to the
			' three exits, and the second is the id RtsDefault_OCCUPANCY_STATUS notifies for the
			' same branch, so the runtime sees matching branch ids on both paths.
			If RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A Then
				StateId = "4775a59a-d4ac-444c-9bd5-f93efd8c05f6"
				If SenseTrigger(ChgFlg14, ChangeEventsActive, StateId) And d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() Then
					RtsExit_PERFORM_FC_P_OR_FC_P_A()
					SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "aebcd2e5-fe85-49e5-ab10-9ae5d0fba25e", 0, SimPrimitives.NullString)
					SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "08afd9da-014c-422b-8c80-f2976936f99f", 0, SimPrimitives.NullString)
					RtsDefault_PERFORM_FC_P_OR_FC_P_A()
					RetValue = True
					Return
				End If
			End If
			If RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A Then
				StateId = "4775a59a-d4ac-444c-9bd5-f93efd8c05f6"
				' "technical disturbed" is preferred over the plain return to OPERATING in the
				' next block.
				If SenseTrigger(ChgFlg14, ChangeEventsActive, StateId) And d9in_Occupancy_Status.GetLatchedValue() = "technical disturbed" Then
					RtsExit_PERFORM_FC_P_OR_FC_P_A()
					SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "aebcd2e5-fe85-49e5-ab10-9ae5d0fba25e", 0, SimPrimitives.NullString)
					SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "3d5704c7-4561-4219-8a8d-1511f3b8285f", 0, SimPrimitives.NullString)
					RtsEnter_TECHNICAL_DISTRUBED()
					RetValue = True
					Return
				End If
			End If
			If RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A Then
				StateId = "4775a59a-d4ac-444c-9bd5-f93efd8c05f6"
				' Fallback when neither guard above held; RtsDefault_OPERATING then chooses the
				' child from the occupancy string.
				If SenseTrigger(ChgFlg14, ChangeEventsActive, StateId) Then
					RtsExit_PERFORM_FC_P_OR_FC_P_A()
					SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "aebcd2e5-fe85-49e5-ab10-9ae5d0fba25e", 0, SimPrimitives.NullString)
					SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "815036dd-b636-460c-bada-3085e3944323", 0, SimPrimitives.NullString)
					RtsDefault_OPERATING()
					RetValue = True
					Return
				End If
			End If
		End If
		' ChgFlg7 is set when the able-to-be-forced-to-clear input has just turned False, and
		' ChgFlg8 in the next block when it has just turned True. The two DISTURBED sub-states
		' therefore toggle on the Boolean's edges, and each entry sends a fresh status with the
		' matching AbilityToBeForcedToClear value.
		If RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_ABLE_TO_BE_FORCED_TO_CLEAR Then
			StateId = "16272b28-1209-4144-9882-bd8ff0b16e6b"
			If SenseTrigger(ChgFlg7, ChangeEventsActive, StateId) Then
				RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "84725e78-206d-4297-af2d-692bfd224a3a", 0, SimPrimitives.NullString)
				RtsEnter_UNABLE_TO_BE_FOCDED_TO_CLEAR()
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_UNABLE_TO_BE_FOCDED_TO_CLEAR Then
			StateId = "451b4ef1-a4a5-41c5-b6a8-819fb7329b79"
			If SenseTrigger(ChgFlg8, ChangeEventsActive, StateId) Then
				RtsExit_UNABLE_TO_BE_FOCDED_TO_CLEAR()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "ea993594-0335-4606-b1b9-2427679cb1c2", 0, SimPrimitives.NullString)
				RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
				RetValue = True
				Return
			End If
		End If
		' Same toggle for the OCCUPIED sub-states, driven by ChgFlg11 and ChgFlg12, which watch
		' the same Boolean input through their own flag pairs.
		If RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_ABLE_TO_BE_FORCED_TO_CLEAR_1 Then
			StateId = "8524b480-de2c-4761-b424-369fa7375257"
			If SenseTrigger(ChgFlg11, ChangeEventsActive, StateId) Then
				RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR_1()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "fde5983d-e549-4e82-9fc9-6f6f1fc67810", 0, SimPrimitives.NullString)
				RtsEnter_UNABLE_TO_BE_FORCED_TO_CLEAR()
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_UNABLE_TO_BE_FORCED_TO_CLEAR Then
			StateId = "64bdefc9-360d-4e0b-aad5-73731b439fa3"
			If SenseTrigger(ChgFlg12, ChangeEventsActive, StateId) Then
				RtsExit_UNABLE_TO_BE_FORCED_TO_CLEAR()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "4d6297f3-cec7-4b67-a95d-b93d2b13ce6b", 0, SimPrimitives.NullString)
				RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR_1()
				RetValue = True
				Return
			End If
		End If
		' ChgFlg4 watches the exact string "occupied in", while RtsDefault_OPERATING accepts both
		' "occupied in" and "occupied out". RtsDefault_OCCUPIED then reads the
		' able-to-be-forced-to-clear input to pick the child whose entry sends the Occupied
		' status.
		If RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_VACANT Then
			StateId = "8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c"
			If SenseTrigger(ChgFlg4, ChangeEventsActive, StateId) Then
				RtsExit_VACANT()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "c60710ed-1ea8-443c-a2e8-2978895b7ad8", 0, SimPrimitives.NullString)
				RtsDefault_OCCUPIED()
				RetValue = True
				Return
			End If
		End If
		' From VACANT, a change to "unreliable in" or "unreliable out" sets ChgFlg5;
		' RtsDefault_DISTURBED then reads the able-to-be-forced-to-clear input to pick its child,
		' whose entry sends the Disturbed status.
		If RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_VACANT Then
			StateId = "8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c"
			If SenseTrigger(ChgFlg5, ChangeEventsActive, StateId) Then
				RtsExit_VACANT()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "148ed1b8-dec7-4456-a40c-407bba929c71", 0, SimPrimitives.NullString)
				RtsDefault_DISTURBED()
				RetValue = True
				Return
			End If
		End If
		' ChgFlg6 is set when the status has just become "vacant"; leaving DISTURBED first exits
		' its active child, and entering VACANT directly sends the Vacant status.
		If RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_DISTURBED Then
			StateId = "97e35b4d-c1fb-4f27-bfa5-9bab37f6e117"
			If SenseTrigger(ChgFlg6, ChangeEventsActive, StateId) Then
				RtsExit_DISTURBED()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "883d1c75-7724-4c30-b877-daa1bda19944", 0, SimPrimitives.NullString)
				RtsEnter_VACANT()
				RetValue = True
				Return
			End If
		End If
		' OCCUPIED has two exits: ChgFlg9 (status just became unreliable) leads to DISTURBED, and
		' ChgFlg10 in the next block (status just became "vacant") leads to VACANT. Both exit the
		' active OCCUPIED child first.
		If RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_OCCUPIED Then
			StateId = "65f05337-c6c1-49a9-a1da-55349df8dbd3"
			If SenseTrigger(ChgFlg9, ChangeEventsActive, StateId) Then
				RtsExit_OCCUPIED()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "b4214ba6-9c72-4499-97e6-9dcd66b1804b", 0, SimPrimitives.NullString)
				RtsDefault_DISTURBED()
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_OCCUPIED Then
			StateId = "65f05337-c6c1-49a9-a1da-55349df8dbd3"
			If SenseTrigger(ChgFlg10, ChangeEventsActive, StateId) Then
				RtsExit_OCCUPIED()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "af8e86a1-0b14-4f9c-83a9-b182fe55c965", 0, SimPrimitives.NullString)
				RtsEnter_VACANT()
				RetValue = True
				Return
			End If
		End If
		' ChgFlg15 is set when the process state has just become "Sweeping train detected"; this
		' block comes before the ChgFlg16 block for the same state.
		If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN Then
			StateId = "948e2407-55ed-4371-8709-809c0dcfaa87"
			If SenseTrigger(ChgFlg15, ChangeEventsActive, StateId) Then
				RtsExit_WAITING_FOR_SWEEPING_TRAIN()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "bda1fbf5-a45e-483d-8177-e8f42d6e1265", 0, SimPrimitives.NullString)
				RtsEnter_SWEEPING_TRAIN_DETECTED()
				RetValue = True
				Return
			End If
		End If
		' ChgFlg16 and ChgFlg17 evaluate the same expression, "Waiting for an acknowledgment", so
		' one edge of that string moves WAITING_FOR_SWEEPING_TRAIN or SWEEPING_TRAIN_DETECTED,
		' whichever is active, to WAITING_FOR_ACKNOWLEDGEMENT.
		If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN Then
			StateId = "948e2407-55ed-4371-8709-809c0dcfaa87"
			If SenseTrigger(ChgFlg16, ChangeEventsActive, StateId) Then
				RtsExit_WAITING_FOR_SWEEPING_TRAIN()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "b065679f-e725-4ab7-ae71-76ea93b48cd4", 0, SimPrimitives.NullString)
				RtsEnter_WAITING_FOR_ACKNOWLEDGEMENT()
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED Then
			StateId = "e5b7bded-c776-42c9-add3-f76ac18d3f8c"
			If SenseTrigger(ChgFlg17, ChangeEventsActive, StateId) Then
				RtsExit_SWEEPING_TRAIN_DETECTED()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "55ffcb5c-e6a9-4f14-bfde-630cd2706abf", 0, SimPrimitives.NullString)
				RtsEnter_WAITING_FOR_ACKNOWLEDGEMENT()
				RetValue = True
				Return
			End If
		End If
		' Initial step. NotIn is the value SMGInitialize sets, so the first completion pass
		' notifies the initial pseudo-state and its transition and enters WAITING without any
		' trigger; this is the one transition here that does not go through SenseTrigger.
		If RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_NotIn_F_SCI_TDS_Report_TVPS Then
			StateId = "fa93eebb-c0f5-4923-a5a2-f45f2558a9e1"
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "fa93eebb-c0f5-4923-a5a2-f45f2558a9e1", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "fa93eebb-c0f5-4923-a5a2-f45f2558a9e1", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "a9ac4311-1f26-46e9-bc21-4972f1e5c43d", 0, SimPrimitives.NullString)
			RtsEnter_WAITING()
			RetValue = True
		Else
			If RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES Then
				StateId = "ec2c5c6b-5a48-43fc-82ca-bc073b314993"
				' ChgFlg1 is set when the PDI connection state has just entered one of
				' READY_FOR_PDI_NO_SCP, READY_FOR_PDI or SUSPENDED. Exiting REPORT_TVPS_MESSAGES
				' exits both of its sub-regions before WAITING is entered.
				If SenseTrigger(ChgFlg1, ChangeEventsActive, StateId) Then
					RtsExit_REPORT_TVPS_MESSAGES()
					SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "bf7c79b7-5ddf-4f10-9be6-b30b0dfca9f8", 0, SimPrimitives.NullString)
					RtsEnter_WAITING()
					RetValue = True
					Return
				End If
			End If
			' Reached when nothing fired, which ends the callers' completion loops.
			RetValue = False
		End If
	End Sub

	''' <summary>
	''' Registers this instance with the simulation runtime under the class id RtsGetAttributeValue
	''' reports for $ClassID, passing the shared inject, get and set callbacks, then sets every
	''' region to NotIn while holding RtsBusy. No state is entered here; the first SMQueueStep
	''' performs the initial step.
	''' </summary>
	Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
		SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimPrimitives.SimInitialize()
		CurrentTime = Nothing
		SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.Register, "2410ff00-fdcc-4d7a-8598-e13fe24db1c2", 0, SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
		RtsBase.RtsCreateSemaphore(RtsBusy)
		RtsBase.RtsLock(RtsBusy)
		RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_NotIn_F_SCI_TDS_Report_TVPS
		RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_NotIn_OCCUPANCY_STATUS
		RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_NotIn_OPERATING
		RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_NotIn_DISTURBED
		RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_NotIn_OCCUPIED
		RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_NotIn_PERFORM_FC_P_OR_FC_P_A
		RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_NotIn_REPORT_ADDITIONAL_MESSAGES
		RtsBase.RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' Removes the registration made in SMGInitialize; no region field is reset here.
	''' </summary>
	Public Sub SMGTerminate()
		SimPrimitives.RtsUnregister(Me)
	End Sub

	''' <summary>
	''' Every RtsEnter_ method follows one order: record the id in OperatedStates, notify the
	''' runtime, pass the id and path to SimCore, set the region field, and for leaf states send the
	''' status last, so the message is built after the region field already shows the new state.
	''' </summary>
	Private Sub RtsEnter_REPORT_TVPS_MESSAGES()
		If Not OperatedStates.Contains("ec2c5c6b-5a48-43fc-82ca-bc073b314993|") Then OperatedStates &= "ec2c5c6b-5a48-43fc-82ca-bc073b314993|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "ec2c5c6b-5a48-43fc-82ca-bc073b314993", 0, SimPrimitives.NullString)
		SimCore.EnterState("ec2c5c6b-5a48-43fc-82ca-bc073b314993", "REPORT_TVPS_MESSAGES")
		RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES
	End Sub

	''' <summary>
	''' WAITING sends nothing on entry. It is entered by the initial step and when ChgFlg1 ends
	''' REPORT_TVPS_MESSAGES, and Start_Status_Report is the one event that leaves it.
	''' </summary>
	Private Sub RtsEnter_WAITING()
		If Not OperatedStates.Contains("61919504-e982-40f9-9b8e-b9ae6e77b796|") Then OperatedStates &= "61919504-e982-40f9-9b8e-b9ae6e77b796|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "61919504-e982-40f9-9b8e-b9ae6e77b796", 0, SimPrimitives.NullString)
		SimCore.EnterState("61919504-e982-40f9-9b8e-b9ae6e77b796", "WAITING")
		RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_WAITING
	End Sub

	Private Sub RtsEnter_OPERATING()
		If Not OperatedStates.Contains("4bbc4879-a880-4788-8fd7-026e105efa43|") Then OperatedStates &= "4bbc4879-a880-4788-8fd7-026e105efa43|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "4bbc4879-a880-4788-8fd7-026e105efa43", 0, SimPrimitives.NullString)
		SimCore.EnterState("4bbc4879-a880-4788-8fd7-026e105efa43", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING")
		RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING
	End Sub

	''' <summary>
	''' Leaf with no children: sends Disturbed, NotAble and DisturbanceStatus.Technical, whereas the
	''' two DISTURBED sub-states send DisturbanceStatus.Operational.
	''' </summary>
	Private Sub RtsEnter_TECHNICAL_DISTRUBED()
		If Not OperatedStates.Contains("f5a0ff60-2090-4a4d-ba1a-eec97b854ee7|") Then OperatedStates &= "f5a0ff60-2090-4a4d-ba1a-eec97b854ee7|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "f5a0ff60-2090-4a4d-ba1a-eec97b854ee7", 0, SimPrimitives.NullString)
		SimCore.EnterState("f5a0ff60-2090-4a4d-ba1a-eec97b854ee7", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::TECHNICAL_DISTRUBED")
		RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_TECHNICAL_DISTRUBED
		P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Disturbed, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, cOp2_Fillinglevel(), DisturbanceStatus.Technical, mem_Last_Change_Trigger))
	End Sub

	''' <summary>
	''' Composite entry only; the status is sent by whichever sub-state
	''' RtsDefault_PERFORM_FC_P_OR_FC_P_A enters afterwards.
	''' </summary>
	Private Sub RtsEnter_PERFORM_FC_P_OR_FC_P_A()
		If Not OperatedStates.Contains("4775a59a-d4ac-444c-9bd5-f93efd8c05f6|") Then OperatedStates &= "4775a59a-d4ac-444c-9bd5-f93efd8c05f6|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "4775a59a-d4ac-444c-9bd5-f93efd8c05f6", 0, SimPrimitives.NullString)
		SimCore.EnterState("4775a59a-d4ac-444c-9bd5-f93efd8c05f6", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::PERFORM_FC_P_OR_FC_P_A")
		RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A
	End Sub

	''' <summary>
	''' Leaf: sends Vacant with NotAble and no disturbance type; reached by default from OPERATING
	''' and by the "vacant" edges from DISTURBED and OCCUPIED.
	''' </summary>
	Private Sub RtsEnter_VACANT()
		If Not OperatedStates.Contains("8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c|") Then OperatedStates &= "8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c", 0, SimPrimitives.NullString)
		SimCore.EnterState("8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::VACANT")
		RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_VACANT
		P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Vacant, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, cOp2_Fillinglevel(), DisturbanceStatus.NotApplicable, mem_Last_Change_Trigger))
	End Sub

	''' <summary>
	''' Composite entry with no message; RtsDefault_DISTURBED enters a child right after, and that
	''' child sends the status.
	''' </summary>
	Private Sub RtsEnter_DISTURBED()
		If Not OperatedStates.Contains("97e35b4d-c1fb-4f27-bfa5-9bab37f6e117|") Then OperatedStates &= "97e35b4d-c1fb-4f27-bfa5-9bab37f6e117|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "97e35b4d-c1fb-4f27-bfa5-9bab37f6e117", 0, SimPrimitives.NullString)
		SimCore.EnterState("97e35b4d-c1fb-4f27-bfa5-9bab37f6e117", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::DISTURBED")
		RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_DISTURBED
	End Sub

	Private Sub RtsEnter_OCCUPIED()
		If Not OperatedStates.Contains("65f05337-c6c1-49a9-a1da-55349df8dbd3|") Then OperatedStates &= "65f05337-c6c1-49a9-a1da-55349df8dbd3|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "65f05337-c6c1-49a9-a1da-55349df8dbd3", 0, SimPrimitives.NullString)
		SimCore.EnterState("65f05337-c6c1-49a9-a1da-55349df8dbd3", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::OCCUPIED")
		RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_OCCUPIED
	End Sub

	''' <summary>
	''' Leaf under DISTURBED: Disturbed, Able, DisturbanceStatus.Operational. The state below
	''' differs in sending NotAble, so a toggle of the able input yields two statuses that differ in
	''' that one field.
	''' </summary>
	Private Sub RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
		If Not OperatedStates.Contains("16272b28-1209-4144-9882-bd8ff0b16e6b|") Then OperatedStates &= "16272b28-1209-4144-9882-bd8ff0b16e6b|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "16272b28-1209-4144-9882-bd8ff0b16e6b", 0, SimPrimitives.NullString)
		SimCore.EnterState("16272b28-1209-4144-9882-bd8ff0b16e6b", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::DISTURBED::ABLE_TO_BE_FORCED_TO_CLEAR")
		RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_ABLE_TO_BE_FORCED_TO_CLEAR
		P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Disturbed, AbilityToBeForcedToClear.Able, POM_Status.NotApplicable, cOp2_Fillinglevel(), DisturbanceStatus.Operational, mem_Last_Change_Trigger))
	End Sub

	Private Sub RtsEnter_UNABLE_TO_BE_FOCDED_TO_CLEAR()
		If Not OperatedStates.Contains("451b4ef1-a4a5-41c5-b6a8-819fb7329b79|") Then OperatedStates &= "451b4ef1-a4a5-41c5-b6a8-819fb7329b79|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "451b4ef1-a4a5-41c5-b6a8-819fb7329b79", 0, SimPrimitives.NullString)
		SimCore.EnterState("451b4ef1-a4a5-41c5-b6a8-819fb7329b79", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::DISTURBED::UNABLE_TO_BE_FOCDED_TO_CLEAR")
		RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_UNABLE_TO_BE_FOCDED_TO_CLEAR
		P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Disturbed, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, cOp2_Fillinglevel(), DisturbanceStatus.Operational, mem_Last_Change_Trigger))
	End Sub

	''' <summary>
	''' The two OCCUPIED leaves mirror the DISTURBED pair with OccupancyStatus.Occupied and
	''' DisturbanceStatus.NotApplicable.
	''' </summary>
	Private Sub RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR_1()
		If Not OperatedStates.Contains("8524b480-de2c-4761-b424-369fa7375257|") Then OperatedStates &= "8524b480-de2c-4761-b424-369fa7375257|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "8524b480-de2c-4761-b424-369fa7375257", 0, SimPrimitives.NullString)
		SimCore.EnterState("8524b480-de2c-4761-b424-369fa7375257", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::OCCUPIED::ABLE_TO_BE_FORCED_TO_CLEAR")
		RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_ABLE_TO_BE_FORCED_TO_CLEAR_1
		P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Occupied, AbilityToBeForcedToClear.Able, POM_Status.NotApplicable, cOp2_Fillinglevel(), DisturbanceStatus.NotApplicable, mem_Last_Change_Trigger))
	End Sub

	Private Sub RtsEnter_UNABLE_TO_BE_FORCED_TO_CLEAR()
		If Not OperatedStates.Contains("64bdefc9-360d-4e0b-aad5-73731b439fa3|") Then OperatedStates &= "64bdefc9-360d-4e0b-aad5-73731b439fa3|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "64bdefc9-360d-4e0b-aad5-73731b439fa3", 0, SimPrimitives.NullString)
		SimCore.EnterState("64bdefc9-360d-4e0b-aad5-73731b439fa3", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::OCCUPIED::UNABLE_TO_BE_FORCED_TO_CLEAR")
		RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_UNABLE_TO_BE_FORCED_TO_CLEAR
		P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Occupied, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, cOp2_Fillinglevel(), DisturbanceStatus.NotApplicable, mem_Last_Change_Trigger))
	End Sub

	''' <summary>
	''' The three PERFORM leaves send WaitingForASweepingTrain, SweepingTrainDetected and
	''' WaitingForAnAcknowledgment respectively, each with NotAble and no disturbance type.
	''' </summary>
	Private Sub RtsEnter_WAITING_FOR_SWEEPING_TRAIN()
		If Not OperatedStates.Contains("948e2407-55ed-4371-8709-809c0dcfaa87|") Then OperatedStates &= "948e2407-55ed-4371-8709-809c0dcfaa87|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "948e2407-55ed-4371-8709-809c0dcfaa87", 0, SimPrimitives.NullString)
		SimCore.EnterState("948e2407-55ed-4371-8709-809c0dcfaa87", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_SWEEPING_TRAIN")
		RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN
		P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.WaitingForASweepingTrain, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, cOp2_Fillinglevel(), DisturbanceStatus.NotApplicable, mem_Last_Change_Trigger))
	End Sub

	Private Sub RtsEnter_SWEEPING_TRAIN_DETECTED()
		If Not OperatedStates.Contains("e5b7bded-c776-42c9-add3-f76ac18d3f8c|") Then OperatedStates &= "e5b7bded-c776-42c9-add3-f76ac18d3f8c|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "e5b7bded-c776-42c9-add3-f76ac18d3f8c", 0, SimPrimitives.NullString)
		SimCore.EnterState("e5b7bded-c776-42c9-add3-f76ac18d3f8c", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED")
		RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED
		P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.SweepingTrainDetected, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, cOp2_Fillinglevel(), DisturbanceStatus.NotApplicable, mem_Last_Change_Trigger))
	End Sub

	Private Sub RtsEnter_WAITING_FOR_ACKNOWLEDGEMENT()
		If Not OperatedStates.Contains("b0951b09-9939-4e6e-a97d-9701563bc662|") Then OperatedStates &= "b0951b09-9939-4e6e-a97d-9701563bc662|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "b0951b09-9939-4e6e-a97d-9701563bc662", 0, SimPrimitives.NullString)
		SimCore.EnterState("b0951b09-9939-4e6e-a97d-9701563bc662", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_ACKNOWLEDGEMENT")
		RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT
		P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.WaitingForAnAcknowledgment, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, cOp2_Fillinglevel(), DisturbanceStatus.NotApplicable, mem_Last_Change_Trigger))
	End Sub

	''' <summary>
	''' The one state of the additional-messages region. It sends nothing on entry, but the failure
	''' and command-rejected handlers act only while it is active.
	''' </summary>
	Private Sub RtsEnter_REPORTING()
		If Not OperatedStates.Contains("68ab86e5-db71-458f-987e-9fbe88b622e3|") Then OperatedStates &= "68ab86e5-db71-458f-987e-9fbe88b622e3|"
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "68ab86e5-db71-458f-987e-9fbe88b622e3", 0, SimPrimitives.NullString)
		SimCore.EnterState("68ab86e5-db71-458f-987e-9fbe88b622e3", "REPORT_TVPS_MESSAGES::REPORT_ADDITIONAL_MESSAGES::REPORTING")
		RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING
	End Sub

	''' <summary>
	''' Each RtsExit_ method acts only when its state is the active one, so calling it for an
	''' inactive state has no effect. It notifies the exit, then delegates to RtsExitSSOf_, which
	''' records the id and exits any active child before marking the child region NotIn; a parent's
	''' exit notice therefore precedes its children's.
	''' </summary>
	Private Sub RtsExit_REPORT_TVPS_MESSAGES()
		If RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "ec2c5c6b-5a48-43fc-82ca-bc073b314993", 0, SimPrimitives.NullString)
			RtsExitSSOf_REPORT_TVPS_MESSAGES()
		End If
	End Sub

	Private Sub RtsExit_WAITING()
		If RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_WAITING Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "61919504-e982-40f9-9b8e-b9ae6e77b796", 0, SimPrimitives.NullString)
			RtsExitSSOf_WAITING()
		End If
	End Sub

	''' <summary>
	''' Called before every transition out of OPERATING; through RtsExitSSOf_OPERATING it also exits
	''' VACANT, DISTURBED or OCCUPIED and their children, so the whole active subtree lands in
	''' OperatedStates.
	''' </summary>
	Private Sub RtsExit_OPERATING()
		If RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "4bbc4879-a880-4788-8fd7-026e105efa43", 0, SimPrimitives.NullString)
			RtsExitSSOf_OPERATING()
		End If
	End Sub

	Private Sub RtsExit_TECHNICAL_DISTRUBED()
		If RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_TECHNICAL_DISTRUBED Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "f5a0ff60-2090-4a4d-ba1a-eec97b854ee7", 0, SimPrimitives.NullString)
			RtsExitSSOf_TECHNICAL_DISTRUBED()
		End If
	End Sub

	Private Sub RtsExit_PERFORM_FC_P_OR_FC_P_A()
		If RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "4775a59a-d4ac-444c-9bd5-f93efd8c05f6", 0, SimPrimitives.NullString)
			RtsExitSSOf_PERFORM_FC_P_OR_FC_P_A()
		End If
	End Sub

	Private Sub RtsExit_VACANT()
		If RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_VACANT Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c", 0, SimPrimitives.NullString)
			RtsExitSSOf_VACANT()
		End If
	End Sub

	Private Sub RtsExit_DISTURBED()
		If RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_DISTURBED Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "97e35b4d-c1fb-4f27-bfa5-9bab37f6e117", 0, SimPrimitives.NullString)
			RtsExitSSOf_DISTURBED()
		End If
	End Sub

	Private Sub RtsExit_OCCUPIED()
		If RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_OCCUPIED Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "65f05337-c6c1-49a9-a1da-55349df8dbd3", 0, SimPrimitives.NullString)
			RtsExitSSOf_OCCUPIED()
		End If
	End Sub

	Private Sub RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
		If RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_ABLE_TO_BE_FORCED_TO_CLEAR Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "16272b28-1209-4144-9882-bd8ff0b16e6b", 0, SimPrimitives.NullString)
			RtsExitSSOf_ABLE_TO_BE_FORCED_TO_CLEAR()
		End If
	End Sub

	Private Sub RtsExit_UNABLE_TO_BE_FOCDED_TO_CLEAR()
		If RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_UNABLE_TO_BE_FOCDED_TO_CLEAR Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "451b4ef1-a4a5-41c5-b6a8-819fb7329b79", 0, SimPrimitives.NullString)
			RtsExitSSOf_UNABLE_TO_BE_FOCDED_TO_CLEAR()
		End If
	End Sub

	Private Sub RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR_1()
		If RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_ABLE_TO_BE_FORCED_TO_CLEAR_1 Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "8524b480-de2c-4761-b424-369fa7375257", 0, SimPrimitives.NullString)
			RtsExitSSOf_ABLE_TO_BE_FORCED_TO_CLEAR_1()
		End If
	End Sub

	Private Sub RtsExit_UNABLE_TO_BE_FORCED_TO_CLEAR()
		If RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_UNABLE_TO_BE_FORCED_TO_CLEAR Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "64bdefc9-360d-4e0b-aad5-73731b439fa3", 0, SimPrimitives.NullString)
			RtsExitSSOf_UNABLE_TO_BE_FORCED_TO_CLEAR()
		End If
	End Sub

	Private Sub RtsExit_WAITING_FOR_SWEEPING_TRAIN()
		If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "948e2407-55ed-4371-8709-809c0dcfaa87", 0, SimPrimitives.NullString)
			RtsExitSSOf_WAITING_FOR_SWEEPING_TRAIN()
		End If
	End Sub

	Private Sub RtsExit_SWEEPING_TRAIN_DETECTED()
		If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "e5b7bded-c776-42c9-add3-f76ac18d3f8c", 0, SimPrimitives.NullString)
			RtsExitSSOf_SWEEPING_TRAIN_DETECTED()
		End If
	End Sub

	Private Sub RtsExit_WAITING_FOR_ACKNOWLEDGEMENT()
		If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "b0951b09-9939-4e6e-a97d-9701563bc662", 0, SimPrimitives.NullString)
			RtsExitSSOf_WAITING_FOR_ACKNOWLEDGEMENT()
		End If
	End Sub

	Private Sub RtsExit_REPORTING()
		If RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "68ab86e5-db71-458f-987e-9fbe88b622e3", 0, SimPrimitives.NullString)
			RtsExitSSOf_REPORTING()
		End If
	End Sub

	''' <summary>
	''' Initial choice for the occupancy region, by priority: perform flag True goes to PERFORM,
	''' else "technical disturbed" goes to TECHNICAL_DISTRUBED, else OPERATING. Example: perform
	''' flag False and status "vacant" ends in OPERATING/VACANT and sends a Vacant status. The
	''' pseudo-state enter and exit are notified back to back before each branch's two transition
	''' ids.
	''' </summary>
	Private Sub RtsDefault_OCCUPANCY_STATUS()
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "6aa7b0d1-9846-415c-a54b-9978b7528359", 0, SimPrimitives.NullString)
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "6aa7b0d1-9846-415c-a54b-9978b7528359", 0, SimPrimitives.NullString)
		If d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "b18c07be-6fba-4678-b1a1-00c22f7dee37", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "08afd9da-014c-422b-8c80-f2976936f99f", 0, SimPrimitives.NullString)
			RtsDefault_PERFORM_FC_P_OR_FC_P_A()
		ElseIf d9in_Occupancy_Status.GetLatchedValue() = "technical disturbed" Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "b18c07be-6fba-4678-b1a1-00c22f7dee37", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "3d5704c7-4561-4219-8a8d-1511f3b8285f", 0, SimPrimitives.NullString)
			RtsEnter_TECHNICAL_DISTRUBED()
		Else
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "b18c07be-6fba-4678-b1a1-00c22f7dee37", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "815036dd-b636-460c-bada-3085e3944323", 0, SimPrimitives.NullString)
			RtsDefault_OPERATING()
		End If
	End Sub

	''' <summary>
	''' Enters the parent before defaulting its two orthogonal sub-regions. The occupancy region is
	''' defaulted first, so its status message goes out before REPORTING becomes active.
	''' </summary>
	Private Sub RtsDefault_REPORT_TVPS_MESSAGES()
		RtsEnter_REPORT_TVPS_MESSAGES()
		RtsDefault_OCCUPANCY_STATUS()
		RtsDefault_REPORT_ADDITIONAL_MESSAGES()
	End Sub

	''' <summary>
	''' Enters OPERATING, then picks a child from the occupancy string: "unreliable in" or
	''' "unreliable out" to DISTURBED, "occupied in" or "occupied out" to OCCUPIED, "vacant" to
	''' VACANT. Any other string leaves RtsCurrent_OPERATING as it was, which after any exit of
	''' OPERATING is NotIn_OPERATING, so no child is entered, no status is sent and the child
	''' transitions stay idle until OPERATING is entered again.
	''' </summary>
	Private Sub RtsDefault_OPERATING()
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "38a9bc3a-a90f-43a7-98bd-0d4ce504995d", 0, SimPrimitives.NullString)
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "38a9bc3a-a90f-43a7-98bd-0d4ce504995d", 0, SimPrimitives.NullString)
		RtsEnter_OPERATING()
		If d9in_Occupancy_Status.GetLatchedValue() = "unreliable in" Or d9in_Occupancy_Status.GetLatchedValue() = "unreliable out" Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "d15cf288-6cd4-48dc-9997-dc7f9ec224af", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "01b5c7ac-35de-4ac0-8755-2c964012b0c2", 0, SimPrimitives.NullString)
			RtsDefault_DISTURBED()
		ElseIf d9in_Occupancy_Status.GetLatchedValue() = "occupied in" Or d9in_Occupancy_Status.GetLatchedValue() = "occupied out" Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "d15cf288-6cd4-48dc-9997-dc7f9ec224af", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "65b09294-c5e8-4c8b-a9d3-150bbf55a64f", 0, SimPrimitives.NullString)
			RtsDefault_OCCUPIED()
		ElseIf d9in_Occupancy_Status.GetLatchedValue() = "vacant" Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "d15cf288-6cd4-48dc-9997-dc7f9ec224af", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "bb825d48-d852-4f91-a0ee-fe1729c74c56", 0, SimPrimitives.NullString)
			RtsEnter_VACANT()
		End If
	End Sub

	''' <summary>
	''' Enters DISTURBED, then picks ABLE_TO_BE_FORCED_TO_CLEAR when the Boolean input is True and
	''' UNABLE_TO_BE_FOCDED_TO_CLEAR otherwise. Unlike the string-based defaults, a child is entered
	''' in both cases, so a status message goes out.
	''' </summary>
	Private Sub RtsDefault_DISTURBED()
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "e2fbe046-dd67-4d9a-a585-229b52be73cf", 0, SimPrimitives.NullString)
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "e2fbe046-dd67-4d9a-a585-229b52be73cf", 0, SimPrimitives.NullString)
		RtsEnter_DISTURBED()
		If d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue() Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "629b816c-f339-44d8-b85f-9720b5635e55", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "87d24d02-cd03-4d29-bedb-fb9929e672a9", 0, SimPrimitives.NullString)
			RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
		Else
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "629b816c-f339-44d8-b85f-9720b5635e55", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "f52d5dcc-ea22-4248-a613-56b278cc8761", 0, SimPrimitives.NullString)
			RtsEnter_UNABLE_TO_BE_FOCDED_TO_CLEAR()
		End If
	End Sub

	''' <summary>
	''' Same choice for OCCUPIED on the same Boolean input, ending in ABLE_TO_BE_FORCED_TO_CLEAR_1
	''' or UNABLE_TO_BE_FORCED_TO_CLEAR.
	''' </summary>
	Private Sub RtsDefault_OCCUPIED()
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "0cff8f5c-f551-4ac5-958a-aea271aeafd6", 0, SimPrimitives.NullString)
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "0cff8f5c-f551-4ac5-958a-aea271aeafd6", 0, SimPrimitives.NullString)
		RtsEnter_OCCUPIED()
		If d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue() Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "96d71afc-c8e7-4fa9-854a-863f1029d0b1", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "00b290d5-b593-44cf-8797-d65298c77143", 0, SimPrimitives.NullString)
			RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR_1()
		Else
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "96d71afc-c8e7-4fa9-854a-863f1029d0b1", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "7b6c0d03-6936-4d3f-a1b2-c119fae07104", 0, SimPrimitives.NullString)
			RtsEnter_UNABLE_TO_BE_FORCED_TO_CLEAR()
		End If
	End Sub

	''' <summary>
	''' Enters PERFORM, then maps the exact process-state strings "Sweeping train detected",
	''' "Waiting for an acknowledgment" and "Waiting for sweeping train" to their sub-states.
	''' Another string enters no sub-state, so no status is sent and the sub-state transitions can't
	''' fire until PERFORM is entered again.
	''' </summary>
	Private Sub RtsDefault_PERFORM_FC_P_OR_FC_P_A()
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "4b2af330-da32-4e19-ad27-0a7f1fa75cf7", 0, SimPrimitives.NullString)
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "4b2af330-da32-4e19-ad27-0a7f1fa75cf7", 0, SimPrimitives.NullString)
		RtsEnter_PERFORM_FC_P_OR_FC_P_A()
		If d19in_Process_State.GetLatchedValue() = "Sweeping train detected" Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "4f9a9884-1d5f-4266-b889-5f30e78db665", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "bbebe1c4-3e3c-4e29-ad44-5e4a9d04222e", 0, SimPrimitives.NullString)
			RtsEnter_SWEEPING_TRAIN_DETECTED()
		ElseIf d19in_Process_State.GetLatchedValue() = "Waiting for an acknowledgment" Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "4f9a9884-1d5f-4266-b889-5f30e78db665", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "32b5029c-08c0-471f-bf26-0c57019988de", 0, SimPrimitives.NullString)
			RtsEnter_WAITING_FOR_ACKNOWLEDGEMENT()
		ElseIf d19in_Process_State.GetLatchedValue() = "Waiting for sweeping train" Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "4f9a9884-1d5f-4266-b889-5f30e78db665", 0, SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "933a281f-9d3e-4aa0-81d4-2b420c159daf", 0, SimPrimitives.NullString)
			RtsEnter_WAITING_FOR_SWEEPING_TRAIN()
		End If
	End Sub

	''' <summary>
	''' The additional-messages region has one target, REPORTING, entered with no condition.
	''' </summary>
	Private Sub RtsDefault_REPORT_ADDITIONAL_MESSAGES()
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "5c5492d0-7e18-426e-ab84-fee03714772b", 0, SimPrimitives.NullString)
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "5c5492d0-7e18-426e-ab84-fee03714772b", 0, SimPrimitives.NullString)
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "8a03ae5d-40af-434f-abbf-56dc4ac7b074", 0, SimPrimitives.NullString)
		RtsEnter_REPORTING()
	End Sub

	Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_SCI_TDS_Report_TVPS)
	End Sub

	''' <summary>
	''' Shared callback registered in SMGInitialize. For a known field name it writes the field's
	''' string form into Value and returns the converter's result; an unknown name leaves Result at
	''' 0 and Value unchanged. $ClassID returns the id used for registration and $Model the id
	''' passed to SimSetModelId.
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_TDS_Report_TVPS)
		Dim Result As Integer = 0
		If Name = "mem_Last_Change_Trigger" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.mem_Last_Change_Trigger, "ChangeTrigger")
		If Name = "RtsCurrent_F_SCI_TDS_Report_TVPS" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_TDS_Report_TVPS, "RtsF_SCI_TDS_Report_TVPS_States")
		If Name = "RtsCurrent_OCCUPANCY_STATUS" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OCCUPANCY_STATUS, "RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States")
		If Name = "RtsCurrent_OPERATING" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING, "RtsF_SCI_TDS_Report_TVPSOPERATING_States")
		If Name = "RtsCurrent_DISTURBED" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_DISTURBED, "RtsF_SCI_TDS_Report_TVPSDISTURBED_States")
		If Name = "RtsCurrent_OCCUPIED" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OCCUPIED, "RtsF_SCI_TDS_Report_TVPSOCCUPIED_States")
		If Name = "RtsCurrent_PERFORM_FC_P_OR_FC_P_A" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_PERFORM_FC_P_OR_FC_P_A, "RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States")
		If Name = "RtsCurrent_REPORT_ADDITIONAL_MESSAGES" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORT_ADDITIONAL_MESSAGES, "RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States")
		If Name = "RtsBusy" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		If Name = "RtsCurrent_F_SCI_TDS_Report_TVPS" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_TDS_Report_TVPS, "RtsF_SCI_TDS_Report_TVPS_States")
		If Name = "RtsCurrent_OCCUPANCY_STATUS" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OCCUPANCY_STATUS, "RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States")
		If Name = "RtsCurrent_OPERATING" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING, "RtsF_SCI_TDS_Report_TVPSOPERATING_States")
		If Name = "RtsCurrent_DISTURBED" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_DISTURBED, "RtsF_SCI_TDS_Report_TVPSDISTURBED_States")
		If Name = "RtsCurrent_OCCUPIED" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OCCUPIED, "RtsF_SCI_TDS_Report_TVPSOCCUPIED_States")
		If Name = "RtsCurrent_PERFORM_FC_P_OR_FC_P_A" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_PERFORM_FC_P_OR_FC_P_A, "RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States")
		If Name = "RtsCurrent_REPORT_ADDITIONAL_MESSAGES" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORT_ADDITIONAL_MESSAGES, "RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States")
		If Name = "RtsBusy" Then Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		If Name = "$ClassID" Then Value = "2410ff00-fdcc-4d7a-8598-e13fe24db1c2"
		If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		' Returns the count followed by the names, each prefixed by "|", as
		' "17|mem_Last_Change_Trigger|..."; the leading count equals the seventeen names appended
		' below.
		If Name = "$AttributeNames" Then
			Value = "17"
			Value = Value & "|mem_Last_Change_Trigger"
			Value = Value & "|RtsCurrent_F_SCI_TDS_Report_TVPS"
			Value = Value & "|RtsCurrent_OCCUPANCY_STATUS"
			Value = Value & "|RtsCurrent_OPERATING"
			Value = Value & "|RtsCurrent_DISTURBED"
			Value = Value & "|RtsCurrent_OCCUPIED"
			Value = Value & "|RtsCurrent_PERFORM_FC_P_OR_FC_P_A"
			Value = Value & "|RtsCurrent_REPORT_ADDITIONAL_MESSAGES"
			Value = Value & "|RtsBusy"
			Value = Value & "|RtsCurrent_F_SCI_TDS_Report_TVPS"
			Value = Value & "|RtsCurrent_OCCUPANCY_STATUS"
			Value = Value & "|RtsCurrent_OPERATING"
			Value = Value & "|RtsCurrent_DISTURBED"
			Value = Value & "|RtsCurrent_OCCUPIED"
			Value = Value & "|RtsCurrent_PERFORM_FC_P_OR_FC_P_A"
			Value = Value & "|RtsCurrent_REPORT_ADDITIONAL_MESSAGES"
			Value = Value & "|RtsBusy"
		End If
		RetValue = Result
	End Sub

	''' <summary>
	''' Parses Value into the named field and returns the converter's result, or 0 for an unknown
	''' name. Writing an RtsCurrent_ field moves a region directly, without the entry or exit
	''' actions, notifications and status messages that the Rts methods produce.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_TDS_Report_TVPS)
		Dim Result As Integer = 0
		If Name = "mem_Last_Change_Trigger" Then Result = TypeConverterBase.ConvertFromString(pInstance.mem_Last_Change_Trigger, Value, "ChangeTrigger", GetType(ChangeTrigger))
		If Name = "RtsCurrent_F_SCI_TDS_Report_TVPS" Then Result = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_TDS_Report_TVPS, Value, "RtsF_SCI_TDS_Report_TVPS_States", GetType(RtsF_SCI_TDS_Report_TVPS_States))
		If Name = "RtsCurrent_OCCUPANCY_STATUS" Then Result = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OCCUPANCY_STATUS, Value, "RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States", GetType(RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States))
		If Name = "RtsCurrent_OPERATING" Then Result = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OPERATING, Value, "RtsF_SCI_TDS_Report_TVPSOPERATING_States", GetType(RtsF_SCI_TDS_Report_TVPSOPERATING_States))
		If Name = "RtsCurrent_DISTURBED" Then Result = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_DISTURBED, Value, "RtsF_SCI_TDS_Report_TVPSDISTURBED_States", GetType(RtsF_SCI_TDS_Report_TVPSDISTURBED_States))
		If Name = "RtsCurrent_OCCUPIED" Then Result = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OCCUPIED, Value, "RtsF_SCI_TDS_Report_TVPSOCCUPIED_States", GetType(RtsF_SCI_TDS_Report_TVPSOCCUPIED_States))
		If Name = "RtsCurrent_PERFORM_FC_P_OR_FC_P_A" Then Result = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_PERFORM_FC_P_OR_FC_P_A, Value, "RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States", GetType(RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States))
		If Name = "RtsCurrent_REPORT_ADDITIONAL_MESSAGES" Then Result = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_REPORT_ADDITIONAL_MESSAGES, Value, "RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States", GetType(RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States))
		If Name = "RtsBusy" Then Result = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
		RetValue = Result
	End Sub

	''' <summary>
	''' Public handlers share one shape: lock RtsBusy, apply the event to the active states, force
	''' RetValue True so at least one completion pass runs whatever the event step reported, loop
	''' RtsRunToCompletion until nothing fires, unlock. The loop runs with change events off, so it
	''' can complete only the initial step; edge-driven transitions wait for the next
	''' RunChangeEvents.
	''' </summary>
	Public Sub RtsChange_Trigger(ByVal ReportedChangeTrigger As ChangeTrigger)
		Dim RetValue As Boolean = False
		RtsBase.RtsLock(RtsBusy)
		RtsChange_Trigger_In_F_SCI_TDS_Report_TVPS(RetValue, ReportedChangeTrigger)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue, False)
		End While
		RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub RtsExecute_UFL()
		Dim RetValue As Boolean = False
		RtsBase.RtsLock(RtsBusy)
		RtsExecute_UFL_In_F_SCI_TDS_Report_TVPS(RetValue)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue, False)
		End While
		RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub RtsReason_FC_P_A_failed(ByVal ReportedReasonForFailure As ReasonForFailure)
		Dim RetValue As Boolean = False
		RtsBase.RtsLock(RtsBusy)
		RtsReason_FC_P_A_failed_In_F_SCI_TDS_Report_TVPS(RetValue, ReportedReasonForFailure)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue, False)
		End While
		RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub RtsReason_FC_P_failed(ByVal ReportedReasonForFailure As ReasonForFailure)
		Dim RetValue As Boolean = False
		RtsBase.RtsLock(RtsBusy)
		RtsReason_FC_P_failed_In_F_SCI_TDS_Report_TVPS(RetValue, ReportedReasonForFailure)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue, False)
		End While
		RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub RtsReport_Command_Rejected(ByVal ReportedReasonForRejection As ReasonForRejection)
		Dim RetValue As Boolean = False
		RtsBase.RtsLock(RtsBusy)
		RtsReport_Command_Rejected_In_F_SCI_TDS_Report_TVPS(RetValue, ReportedReasonForRejection)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue, False)
		End While
		RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub RtsStart_Status_Report()
		Dim RetValue As Boolean = False
		RtsBase.RtsLock(RtsBusy)
		RtsStart_Status_Report_In_F_SCI_TDS_Report_TVPS(RetValue)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue, False)
		End While
		RtsBase.RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' Accepted in WAITING and in REPORT_TVPS_MESSAGES; it only stores the trigger, which later
	''' status messages carry. Before the initial step the region is NotIn and the trigger is
	''' dropped.
	''' </summary>
	Private Sub RtsChange_Trigger_In_F_SCI_TDS_Report_TVPS(ByRef RetValue As Boolean, ByVal ReportedChangeTrigger As ChangeTrigger)
		If RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "bfe40af4-6af0-47d5-b767-2040bd2a571b", 0, SimPrimitives.NullString)
			mem_Last_Change_Trigger = ReportedChangeTrigger
			RetValue = True
		ElseIf RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_WAITING Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "f2db5015-9fd7-4602-974c-18cf79b4d70f", 0, SimPrimitives.NullString)
			mem_Last_Change_Trigger = ReportedChangeTrigger
			RetValue = True
		Else
			RetValue = False
		End If
	End Sub

	''' <summary>
	''' UFL counts only in REPORT_TVPS_MESSAGES and is handled entirely by the occupancy region; in
	''' WAITING or before the initial step it is ignored.
	''' </summary>
	Private Sub RtsExecute_UFL_In_F_SCI_TDS_Report_TVPS(ByRef RetValue As Boolean)
		If RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES Then
			RtsExecute_UFL_In_REPORT_TVPS_MESSAGES(RetValue)
			If RetValue Then
				RetValue = True
				Return
			End If
		End If
		RetValue = False
	End Sub

	''' <summary>
	''' RetValue arrives False from the caller, so the Or leaves just the region's result.
	''' </summary>
	Private Sub RtsExecute_UFL_In_REPORT_TVPS_MESSAGES(ByRef RetValue As Boolean)
		Dim SubResult As Boolean = False
		RtsExecute_UFL_In_OCCUPANCY_STATUS(SubResult)
		RetValue = RetValue Or SubResult
		If RetValue Then Return
		RetValue = False
	End Sub

	''' <summary>
	''' Re-enters the active occupancy sub-state so its leaf sends a fresh status carrying the fill
	''' level; mem_UFL is set after the exit but before the re-entry, because the leaf's entry reads
	''' it through cOp2_Fillinglevel. From OPERATING the target follows the priority of
	''' RtsDefault_OCCUPANCY_STATUS and reuses its branch ids; from PERFORM the region re-enters
	''' itself. In TECHNICAL_DISTRUBED nothing happens and RetValue is False.
	''' </summary>
	Private Sub RtsExecute_UFL_In_OCCUPANCY_STATUS(ByRef RetValue As Boolean)
		If RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING Then
			If d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() Then
				RtsExit_OPERATING()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "f5874081-46fe-4445-a740-0a7b2d7b41c9", 0, SimPrimitives.NullString)
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "08afd9da-014c-422b-8c80-f2976936f99f", 0, SimPrimitives.NullString)
				mem_UFL = True
				RtsDefault_PERFORM_FC_P_OR_FC_P_A()
				RetValue = True
			ElseIf d9in_Occupancy_Status.GetLatchedValue() = "technical disturbed" Then
				RtsExit_OPERATING()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "f5874081-46fe-4445-a740-0a7b2d7b41c9", 0, SimPrimitives.NullString)
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "3d5704c7-4561-4219-8a8d-1511f3b8285f", 0, SimPrimitives.NullString)
				mem_UFL = True
				RtsEnter_TECHNICAL_DISTRUBED()
				RetValue = True
			Else
				RtsExit_OPERATING()
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "f5874081-46fe-4445-a740-0a7b2d7b41c9", 0, SimPrimitives.NullString)
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "815036dd-b636-460c-bada-3085e3944323", 0, SimPrimitives.NullString)
				mem_UFL = True
				RtsDefault_OPERATING()
				RetValue = True
			End If
		ElseIf RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A Then
			RtsExit_PERFORM_FC_P_OR_FC_P_A()
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "a87896d7-bf3c-43c3-8ec2-0107873bd3da", 0, SimPrimitives.NullString)
			mem_UFL = True
			RtsDefault_PERFORM_FC_P_OR_FC_P_A()
			RetValue = True
		Else
			RetValue = False
		End If
	End Sub

	''' <summary>
	''' Failure reports pass through the REPORT_TVPS_MESSAGES and REPORT_ADDITIONAL_MESSAGES levels;
	''' a Msg_TVPS_FC_P_A_failed with the given reason goes out only while REPORTING is active, and
	''' is dropped otherwise.
	''' </summary>
	Private Sub RtsReason_FC_P_A_failed_In_F_SCI_TDS_Report_TVPS(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)
		If RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES Then
			RtsReason_FC_P_A_failed_In_REPORT_TVPS_MESSAGES(RetValue, ReportedReasonForFailure)
			If RetValue Then
				RetValue = True
				Return
			End If
		End If
		RetValue = False
	End Sub

	Private Sub RtsReason_FC_P_A_failed_In_REPORT_TVPS_MESSAGES(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)
		Dim SubResult As Boolean = False
		RtsReason_FC_P_A_failed_In_REPORT_ADDITIONAL_MESSAGES(SubResult, ReportedReasonForFailure)
		RetValue = RetValue Or SubResult
		If RetValue Then Return
		RetValue = False
	End Sub

	Private Sub RtsReason_FC_P_A_failed_In_REPORT_ADDITIONAL_MESSAGES(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)
		If RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "e916534f-b362-44b5-b29a-e7172d3cf4fd", 0, SimPrimitives.NullString)
			P2out.SendEvent(New Msg_TVPS_FC_P_A_failed(ReportedReasonForFailure))
			RetValue = True
		Else
			RetValue = False
		End If
	End Sub

	''' <summary>
	''' Same path as the FC_P_A report, ending in Msg_TVPS_FC_P_failed.
	''' </summary>
	Private Sub RtsReason_FC_P_failed_In_F_SCI_TDS_Report_TVPS(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)
		If RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES Then
			RtsReason_FC_P_failed_In_REPORT_TVPS_MESSAGES(RetValue, ReportedReasonForFailure)
			If RetValue Then
				RetValue = True
				Return
			End If
		End If
		RetValue = False
	End Sub

	Private Sub RtsReason_FC_P_failed_In_REPORT_TVPS_MESSAGES(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)
		Dim SubResult As Boolean = False
		RtsReason_FC_P_failed_In_REPORT_ADDITIONAL_MESSAGES(SubResult, ReportedReasonForFailure)
		RetValue = RetValue Or SubResult
		If RetValue Then Return
		RetValue = False
	End Sub

	Private Sub RtsReason_FC_P_failed_In_REPORT_ADDITIONAL_MESSAGES(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)
		If RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "df18490c-77c4-4472-830d-421e27c52a30", 0, SimPrimitives.NullString)
			P2out.SendEvent(New Msg_TVPS_FC_P_failed(ReportedReasonForFailure))
			RetValue = True
		Else
			RetValue = False
		End If
	End Sub

	''' <summary>
	''' Rejections follow the same two-level path as the failure reports and need REPORTING to be
	''' active.
	''' </summary>
	Private Sub RtsReport_Command_Rejected_In_F_SCI_TDS_Report_TVPS(ByRef RetValue As Boolean, ByVal ReportedReasonForRejection As ReasonForRejection)
		If RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES Then
			RtsReport_Command_Rejected_In_REPORT_TVPS_MESSAGES(RetValue, ReportedReasonForRejection)
			If RetValue Then
				RetValue = True
				Return
			End If
		End If
		RetValue = False
	End Sub

	Private Sub RtsReport_Command_Rejected_In_REPORT_TVPS_MESSAGES(ByRef RetValue As Boolean, ByVal ReportedReasonForRejection As ReasonForRejection)
		Dim SubResult As Boolean = False
		RtsReport_Command_Rejected_In_REPORT_ADDITIONAL_MESSAGES(SubResult, ReportedReasonForRejection)
		RetValue = RetValue Or SubResult
		If RetValue Then Return
		RetValue = False
	End Sub

	''' <summary>
	''' Only the Operational and Technical reasons produce a Msg_Command_Rejected, each carrying the
	''' same reason; any other ReasonForRejection value leaves RetValue False and sends nothing.
	''' </summary>
	Private Sub RtsReport_Command_Rejected_In_REPORT_ADDITIONAL_MESSAGES(ByRef RetValue As Boolean, ByVal ReportedReasonForRejection As ReasonForRejection)
		If RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING Then
			If ReportedReasonForRejection = ReasonForRejection.Operational Then
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "ae8bde11-9e73-43e7-80ec-ad18ae01d36b", 0, SimPrimitives.NullString)
				P2out.SendEvent(New Msg_Command_Rejected(ReasonForRejection.Operational))
				RetValue = True
				Return
			End If
			If ReportedReasonForRejection = ReasonForRejection.Technical Then
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "20ba8ffd-bcdf-41ff-b9cb-4dc08f924030", 0, SimPrimitives.NullString)
				P2out.SendEvent(New Msg_Command_Rejected(ReasonForRejection.Technical))
				RetValue = True
				Return
			End If
		End If
		RetValue = False
	End Sub

	''' <summary>
	''' The one event that leaves WAITING. Re-entering REPORT_TVPS_MESSAGES defaults both
	''' sub-regions, so when the inputs select a leaf the current occupancy status is sent at once.
	''' </summary>
	Private Sub RtsStart_Status_Report_In_F_SCI_TDS_Report_TVPS(ByRef RetValue As Boolean)
		If RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_WAITING Then
			RtsExit_WAITING()
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "0b58b91c-9da4-4d52-ba02-67784676fb2c", 0, SimPrimitives.NullString)
			RtsDefault_REPORT_TVPS_MESSAGES()
			RetValue = True
		Else
			RetValue = False
		End If
	End Sub

	''' <summary>
	''' Exits whichever occupancy sub-state is active and then REPORTING, marking both sub-regions
	''' NotIn; those NotIn values are what make the guard at the top of RtsRunToCompletion stop
	''' matching.
	''' </summary>
	Private Sub RtsExitSSOf_REPORT_TVPS_MESSAGES()
		If Not OperatedStates.Contains("ec2c5c6b-5a48-43fc-82ca-bc073b314993|") Then OperatedStates &= "ec2c5c6b-5a48-43fc-82ca-bc073b314993|"
		Select Case RtsCurrent_OCCUPANCY_STATUS
			Case RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING
				RtsExit_OPERATING()
			Case RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_TECHNICAL_DISTRUBED
				RtsExit_TECHNICAL_DISTRUBED()
			Case RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A
				RtsExit_PERFORM_FC_P_OR_FC_P_A()
		End Select
		RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_NotIn_OCCUPANCY_STATUS
		Select Case RtsCurrent_REPORT_ADDITIONAL_MESSAGES
			Case RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING
				RtsExit_REPORTING()
		End Select
		RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_NotIn_REPORT_ADDITIONAL_MESSAGES
	End Sub

	Private Sub RtsExitSSOf_WAITING()
		If Not OperatedStates.Contains("61919504-e982-40f9-9b8e-b9ae6e77b796|") Then OperatedStates &= "61919504-e982-40f9-9b8e-b9ae6e77b796|"
	End Sub

	''' <summary>
	''' Exits the active child of OPERATING and marks the child region NotIn_OPERATING; when no
	''' child was active, no Case matches and the field is simply set again.
	''' </summary>
	Private Sub RtsExitSSOf_OPERATING()
		If Not OperatedStates.Contains("4bbc4879-a880-4788-8fd7-026e105efa43|") Then OperatedStates &= "4bbc4879-a880-4788-8fd7-026e105efa43|"
		Select Case RtsCurrent_OPERATING
			Case RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_VACANT
				RtsExit_VACANT()
			Case RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_DISTURBED
				RtsExit_DISTURBED()
			Case RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_OCCUPIED
				RtsExit_OCCUPIED()
		End Select
		RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_NotIn_OPERATING
	End Sub

	Private Sub RtsExitSSOf_TECHNICAL_DISTRUBED()
		If Not OperatedStates.Contains("f5a0ff60-2090-4a4d-ba1a-eec97b854ee7|") Then OperatedStates &= "f5a0ff60-2090-4a4d-ba1a-eec97b854ee7|"
	End Sub

	Private Sub RtsExitSSOf_PERFORM_FC_P_OR_FC_P_A()
		If Not OperatedStates.Contains("4775a59a-d4ac-444c-9bd5-f93efd8c05f6|") Then OperatedStates &= "4775a59a-d4ac-444c-9bd5-f93efd8c05f6|"
		Select Case RtsCurrent_PERFORM_FC_P_OR_FC_P_A
			Case RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN
				RtsExit_WAITING_FOR_SWEEPING_TRAIN()
			Case RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED
				RtsExit_SWEEPING_TRAIN_DETECTED()
			Case RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT
				RtsExit_WAITING_FOR_ACKNOWLEDGEMENT()
		End Select
		RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_NotIn_PERFORM_FC_P_OR_FC_P_A
	End Sub

	Private Sub RtsExitSSOf_VACANT()
		If Not OperatedStates.Contains("8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c|") Then OperatedStates &= "8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c|"
	End Sub

	Private Sub RtsExitSSOf_DISTURBED()
		If Not OperatedStates.Contains("97e35b4d-c1fb-4f27-bfa5-9bab37f6e117|") Then OperatedStates &= "97e35b4d-c1fb-4f27-bfa5-9bab37f6e117|"
		Select Case RtsCurrent_DISTURBED
			Case RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_ABLE_TO_BE_FORCED_TO_CLEAR
				RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
			Case RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_UNABLE_TO_BE_FOCDED_TO_CLEAR
				RtsExit_UNABLE_TO_BE_FOCDED_TO_CLEAR()
		End Select
		RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_NotIn_DISTURBED
	End Sub

	Private Sub RtsExitSSOf_OCCUPIED()
		If Not OperatedStates.Contains("65f05337-c6c1-49a9-a1da-55349df8dbd3|") Then OperatedStates &= "65f05337-c6c1-49a9-a1da-55349df8dbd3|"
		Select Case RtsCurrent_OCCUPIED
			Case RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_ABLE_TO_BE_FORCED_TO_CLEAR_1
				RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR_1()
			Case RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_UNABLE_TO_BE_FORCED_TO_CLEAR
				RtsExit_UNABLE_TO_BE_FORCED_TO_CLEAR()
		End Select
		RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_NotIn_OCCUPIED
	End Sub

	''' <summary>
	''' Leaf exits have no child to exit, so they only record the id.
	''' </summary>
	Private Sub RtsExitSSOf_ABLE_TO_BE_FORCED_TO_CLEAR()
		If Not OperatedStates.Contains("16272b28-1209-4144-9882-bd8ff0b16e6b|") Then OperatedStates &= "16272b28-1209-4144-9882-bd8ff0b16e6b|"
	End Sub

	Private Sub RtsExitSSOf_UNABLE_TO_BE_FOCDED_TO_CLEAR()
		If Not OperatedStates.Contains("451b4ef1-a4a5-41c5-b6a8-819fb7329b79|") Then OperatedStates &= "451b4ef1-a4a5-41c5-b6a8-819fb7329b79|"
	End Sub

	Private Sub RtsExitSSOf_ABLE_TO_BE_FORCED_TO_CLEAR_1()
		If Not OperatedStates.Contains("8524b480-de2c-4761-b424-369fa7375257|") Then OperatedStates &= "8524b480-de2c-4761-b424-369fa7375257|"
	End Sub

	Private Sub RtsExitSSOf_UNABLE_TO_BE_FORCED_TO_CLEAR()
		If Not OperatedStates.Contains("64bdefc9-360d-4e0b-aad5-73731b439fa3|") Then OperatedStates &= "64bdefc9-360d-4e0b-aad5-73731b439fa3|"
	End Sub

	Private Sub RtsExitSSOf_WAITING_FOR_SWEEPING_TRAIN()
		If Not OperatedStates.Contains("948e2407-55ed-4371-8709-809c0dcfaa87|") Then OperatedStates &= "948e2407-55ed-4371-8709-809c0dcfaa87|"
	End Sub

	Private Sub RtsExitSSOf_SWEEPING_TRAIN_DETECTED()
		If Not OperatedStates.Contains("e5b7bded-c776-42c9-add3-f76ac18d3f8c|") Then OperatedStates &= "e5b7bded-c776-42c9-add3-f76ac18d3f8c|"
	End Sub

	Private Sub RtsExitSSOf_WAITING_FOR_ACKNOWLEDGEMENT()
		If Not OperatedStates.Contains("b0951b09-9939-4e6e-a97d-9701563bc662|") Then OperatedStates &= "b0951b09-9939-4e6e-a97d-9701563bc662|"
	End Sub

	Private Sub RtsExitSSOf_REPORTING()
		If Not OperatedStates.Contains("68ab86e5-db71-458f-987e-9fbe88b622e3|") Then OperatedStates &= "68ab86e5-db71-458f-987e-9fbe88b622e3|"
	End Sub

	''' <summary>
	''' Stores the step time and hands back a TTL of 10000.0 on every call; no state logic runs
	''' here.
	''' </summary>
	Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		Dim NewTTL As SMSupport.Duration = 10000.0
		CurrentTime = NewCurrentTime
		TTL = NewTTL
	End Sub

	''' <summary>
	''' Step order: on the first call, run the initial completion loop from NotIn into WAITING; then
	''' dispatch the queued messages, update time through SMStep, and last evaluate input edges in
	''' RunChangeEvents, so transitions driven by input changes start from the states the queued
	''' events left behind. The CurrentTime parameter shadows the field until SMStep stores it.
	''' </summary>
	Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		If Not SMStarted Then
			Dim RetValue As Boolean = True
			While RetValue
				RtsRunToCompletion(RetValue, False)
			End While
			SMStarted = True
		End If
		GetQueue().DispatchAllExisting(Me)
		SMStep(CurrentTime, TTL)
		RunChangeEvents()
	End Sub

	''' <summary>
	''' Turns input changes into transitions: compute each trigger expression and its rising-edge
	''' flag against the previous call, run seventeen completion passes with change events on, store
	''' the expressions as the new last values, run the port loop, then clear every flag. One pass
	''' fires at most one transition, so the seventeen passes bound how many transitions one step
	''' can chain.
	''' </summary>
	Public Sub RunChangeEvents()
		Dim RetValue As Boolean = False
		' Example: the perform flag was False at the previous call and is True now, so Expr2 is
		' True, ChgFlgLast2 is False and ChgFlg2 becomes True; if it stays True until the next
		' call, ChgFlg2 is False again there.
		Dim Expr2 As Boolean = d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
		ChgFlg2 = EvalTrigger(Expr2, ChgFlgLast2)
		Dim Expr15 As Boolean = d19in_Process_State.GetLatchedValue() = "Sweeping train detected"
		ChgFlg15 = EvalTrigger(Expr15, ChgFlgLast15)
		Dim Expr4 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "occupied in"
		ChgFlg4 = EvalTrigger(Expr4, ChgFlgLast4)
		Dim Expr3 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "technical disturbed"
		ChgFlg3 = EvalTrigger(Expr3, ChgFlgLast3)
		Dim Expr12 As Boolean = d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue()
		ChgFlg12 = EvalTrigger(Expr12, ChgFlgLast12)
		Dim Expr9 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "unreliable in" Or d9in_Occupancy_Status.GetLatchedValue() = "unreliable out"
		ChgFlg9 = EvalTrigger(Expr9, ChgFlgLast9)
		Dim Expr13 As Boolean = d9in_Occupancy_Status.GetLatchedValue() <> "technical disturbed"
		ChgFlg13 = EvalTrigger(Expr13, ChgFlgLast13)
		Dim Expr17 As Boolean = d19in_Process_State.GetLatchedValue() = "Waiting for an acknowledgment"
		ChgFlg17 = EvalTrigger(Expr17, ChgFlgLast17)
		Dim Expr14 As Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
		ChgFlg14 = EvalTrigger(Expr14, ChgFlgLast14)
		Dim Expr16 As Boolean = d19in_Process_State.GetLatchedValue() = "Waiting for an acknowledgment"
		ChgFlg16 = EvalTrigger(Expr16, ChgFlgLast16)
		Dim Expr8 As Boolean = d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue()
		ChgFlg8 = EvalTrigger(Expr8, ChgFlgLast8)
		Dim Expr7 As Boolean = Not d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue()
		ChgFlg7 = EvalTrigger(Expr7, ChgFlgLast7)
		Dim Expr6 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "vacant"
		ChgFlg6 = EvalTrigger(Expr6, ChgFlgLast6)
		Dim Expr5 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "unreliable in" Or d9in_Occupancy_Status.GetLatchedValue() = "unreliable out"
		ChgFlg5 = EvalTrigger(Expr5, ChgFlgLast5)
		Dim Expr11 As Boolean = Not d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue()
		ChgFlg11 = EvalTrigger(Expr11, ChgFlgLast11)
		' Expr1 is True for any of these three values, so moving between two of them keeps it True
		' and raises no new edge on ChgFlg1.
		Dim Expr1 As Boolean = d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"
		ChgFlg1 = EvalTrigger(Expr1, ChgFlgLast1)
		Dim Expr10 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "vacant"
		ChgFlg10 = EvalTrigger(Expr10, ChgFlgLast10)
		' OperatedStates is cleared before the passes and not between them. Example: in
		' TECHNICAL_DISTRUBED the status turns "vacant" while the perform flag rises; pass one
		' fires ChgFlg13 and enters OPERATING, recording its id, so in pass two SenseTrigger
		' blocks ChgFlg2 and the region stays in OPERATING/VACANT.
		OperatedStates = ""
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		' Last values are stored before the port loop, which reads its own masked and unmasked
		' values instead of these.
		ChgFlgLast2 = Expr2
		ChgFlgLast15 = Expr15
		ChgFlgLast4 = Expr4
		ChgFlgLast3 = Expr3
		ChgFlgLast12 = Expr12
		ChgFlgLast9 = Expr9
		ChgFlgLast13 = Expr13
		ChgFlgLast17 = Expr17
		ChgFlgLast14 = Expr14
		ChgFlgLast16 = Expr16
		ChgFlgLast8 = Expr8
		ChgFlgLast7 = Expr7
		ChgFlgLast6 = Expr6
		ChgFlgLast5 = Expr5
		ChgFlgLast11 = Expr11
		ChgFlgLast1 = Expr1
		ChgFlgLast10 = Expr10
		' Repeats while DecrementInPorts returns True. Each iteration reads every trigger
		' expression twice, first with the input ports masked and then unmasked, and compares the
		' two reads.
		While DecrementInPorts()
			MaskInPorts(True)
			Dim MaskedExpr2 As Boolean = d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
			Dim MaskedExpr15 As Boolean = d19in_Process_State.GetLatchedValue() = "Sweeping train detected"
			Dim MaskedExpr4 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "occupied in"
			Dim MaskedExpr3 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "technical disturbed"
			Dim MaskedExpr12 As Boolean = d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue()
			Dim MaskedExpr9 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "unreliable in" Or d9in_Occupancy_Status.GetLatchedValue() = "unreliable out"
			Dim MaskedExpr13 As Boolean = d9in_Occupancy_Status.GetLatchedValue() <> "technical disturbed"
			Dim MaskedExpr17 As Boolean = d19in_Process_State.GetLatchedValue() = "Waiting for an acknowledgment"
			Dim MaskedExpr14 As Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
			Dim MaskedExpr16 As Boolean = d19in_Process_State.GetLatchedValue() = "Waiting for an acknowledgment"
			Dim MaskedExpr8 As Boolean = d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue()
			Dim MaskedExpr7 As Boolean = Not d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue()
			Dim MaskedExpr6 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "vacant"
			Dim MaskedExpr5 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "unreliable in" Or d9in_Occupancy_Status.GetLatchedValue() = "unreliable out"
			Dim MaskedExpr11 As Boolean = Not d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue()
			Dim MaskedExpr1 As Boolean = d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"
			Dim MaskedExpr10 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "vacant"
			' Unmasking here means the Actual reads below see the ports unmasked; the firing test
			' needs the two sets to differ only in the mask state.
			MaskInPorts(False)
			Dim ActualExpr2 As Boolean = d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
			Dim ActualExpr15 As Boolean = d19in_Process_State.GetLatchedValue() = "Sweeping train detected"
			Dim ActualExpr4 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "occupied in"
			Dim ActualExpr3 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "technical disturbed"
			Dim ActualExpr12 As Boolean = d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue()
			Dim ActualExpr9 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "unreliable in" Or d9in_Occupancy_Status.GetLatchedValue() = "unreliable out"
			Dim ActualExpr13 As Boolean = d9in_Occupancy_Status.GetLatchedValue() <> "technical disturbed"
			Dim ActualExpr17 As Boolean = d19in_Process_State.GetLatchedValue() = "Waiting for an acknowledgment"
			Dim ActualExpr14 As Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
			Dim ActualExpr16 As Boolean = d19in_Process_State.GetLatchedValue() = "Waiting for an acknowledgment"
			Dim ActualExpr8 As Boolean = d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue()
			Dim ActualExpr7 As Boolean = Not d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue()
			Dim ActualExpr6 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "vacant"
			Dim ActualExpr5 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "unreliable in" Or d9in_Occupancy_Status.GetLatchedValue() = "unreliable out"
			Dim ActualExpr11 As Boolean = Not d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue()
			Dim ActualExpr1 As Boolean = d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"
			Dim ActualExpr10 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "vacant"
			' SavedFlgN copies the flags at the start of each iteration, so the clears done by one
			' firing don't stop a later flag in the same iteration. A firing leaves its own flag
			' alone set, so a later iteration can re-fire at most that flag.
			Dim SavedFlg2 As Boolean = ChgFlg2
			Dim SavedFlg15 As Boolean = ChgFlg15
			Dim SavedFlg4 As Boolean = ChgFlg4
			Dim SavedFlg3 As Boolean = ChgFlg3
			Dim SavedFlg12 As Boolean = ChgFlg12
			Dim SavedFlg9 As Boolean = ChgFlg9
			Dim SavedFlg13 As Boolean = ChgFlg13
			Dim SavedFlg17 As Boolean = ChgFlg17
			Dim SavedFlg14 As Boolean = ChgFlg14
			Dim SavedFlg16 As Boolean = ChgFlg16
			Dim SavedFlg8 As Boolean = ChgFlg8
			Dim SavedFlg7 As Boolean = ChgFlg7
			Dim SavedFlg6 As Boolean = ChgFlg6
			Dim SavedFlg5 As Boolean = ChgFlg5
			Dim SavedFlg11 As Boolean = ChgFlg11
			Dim SavedFlg1 As Boolean = ChgFlg1
			Dim SavedFlg10 As Boolean = ChgFlg10
			' Example: ChgFlg2 is set, the perform flag reads False while masked and True
			' unmasked, so this block fires with ChgFlg2 alone set and a fresh OperatedStates,
			' letting the pass take only the OPERATING-to-PERFORM transition.
			If SavedFlg2 And ActualExpr2 And Not MaskedExpr2 Then
				ChgFlg2 = True
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg15 And ActualExpr15 And Not MaskedExpr15 Then
				ChgFlg2 = False
				ChgFlg15 = True
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg4 And ActualExpr4 And Not MaskedExpr4 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = True
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg3 And ActualExpr3 And Not MaskedExpr3 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = True
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg12 And ActualExpr12 And Not MaskedExpr12 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = True
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg9 And ActualExpr9 And Not MaskedExpr9 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = True
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg13 And ActualExpr13 And Not MaskedExpr13 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = True
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg17 And ActualExpr17 And Not MaskedExpr17 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = True
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg14 And ActualExpr14 And Not MaskedExpr14 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = True
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg16 And ActualExpr16 And Not MaskedExpr16 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = True
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg8 And ActualExpr8 And Not MaskedExpr8 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = True
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg7 And ActualExpr7 And Not MaskedExpr7 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = True
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg6 And ActualExpr6 And Not MaskedExpr6 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = True
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg5 And ActualExpr5 And Not MaskedExpr5 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = True
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg11 And ActualExpr11 And Not MaskedExpr11 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = True
				ChgFlg1 = False
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg1 And ActualExpr1 And Not MaskedExpr1 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = True
				ChgFlg10 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If SavedFlg10 And ActualExpr10 And Not MaskedExpr10 Then
				ChgFlg2 = False
				ChgFlg15 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg12 = False
				ChgFlg9 = False
				ChgFlg13 = False
				ChgFlg17 = False
				ChgFlg14 = False
				ChgFlg16 = False
				ChgFlg8 = False
				ChgFlg7 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg11 = False
				ChgFlg1 = False
				ChgFlg10 = True
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
		End While
		' Clears every edge flag so nothing set in this call reaches SenseTrigger before the next
		' RunChangeEvents recomputes the flags.
		ChgFlg2 = False
		ChgFlg15 = False
		ChgFlg4 = False
		ChgFlg3 = False
		ChgFlg12 = False
		ChgFlg9 = False
		ChgFlg13 = False
		ChgFlg17 = False
		ChgFlg14 = False
		ChgFlg16 = False
		ChgFlg8 = False
		ChgFlg7 = False
		ChgFlg6 = False
		ChgFlg5 = False
		ChgFlg11 = False
		ChgFlg1 = False
		ChgFlg10 = False
	End Sub

	''' <summary>
	''' True only when change events are active, the state's id followed by "|" is absent from
	''' OperatedStates, and the flag is set; the "|" suffix makes the test match a whole id.
	''' Example: flag True, events active, OPERATING's id already listed gives False.
	''' </summary>
	Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
		Dim Result As Boolean = False
		If ChangeEventActive Then
			If Not OperatedStates.Contains(ThisState & "|") Then
				If ExprValue Then Result = True
			End If
		End If
		Return Result
	End Function

	''' <summary>
	''' Rising-edge test: True only for a False-to-True change. (True, False) gives True; (True,
	''' True), (False, True) and (False, False) give False, so a held or falling expression does not
	''' retrigger.
	''' </summary>
	Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
		Dim Result As Boolean = False
		If ExprValue And Not LastExprValue Then Result = True
		Return Result
	End Function

	''' <summary>
	''' Calls Decrement on all ten input ports and returns True if any returned True; VB's Or does
	''' not short-circuit, so every port is decremented on each call even after one has returned
	''' True.
	''' </summary>
	Public Function DecrementInPorts() As Boolean
		Dim Result As Boolean = False
		Result = Result Or d10in_Fillinglevel.Decrement()
		Result = Result Or d13in_Able_To_Be_Forced_To_Clear.Decrement()
		Result = Result Or d18in_Perform_FC_P_Or_FC_P_A.Decrement()
		Result = Result Or d19in_Process_State.Decrement()
		Result = Result Or d50in_PDI_Connection_State.Decrement()
		Result = Result Or d9in_Occupancy_Status.Decrement()
		Result = Result Or p6in.Decrement()
		Result = Result Or p7in.Decrement()
		Result = Result Or p86in.Decrement()
		Result = Result Or p87in.Decrement()
		Return Result
	End Function

	''' <summary>
	''' Applies one mask setting to the same ten ports DecrementInPorts covers; RunChangeEvents
	''' masks, reads, then unmasks before its second set of reads.
	''' </summary>
	Public Sub MaskInPorts(ByVal What As Boolean)
		d10in_Fillinglevel.Mask(What)
		d13in_Able_To_Be_Forced_To_Clear.Mask(What)
		d18in_Perform_FC_P_Or_FC_P_A.Mask(What)
		d19in_Process_State.Mask(What)
		d50in_PDI_Connection_State.Mask(What)
		d9in_Occupancy_Status.Mask(What)
		p6in.Mask(What)
		p7in.Mask(What)
		p86in.Mask(What)
		p87in.Mask(What)
	End Sub

	''' <summary>
	''' Overridable so a subclass can supply another queue; SMQueueStep drains whatever this
	''' returns.
	''' </summary>
	Public Overridable Function GetQueue() As SMQueue
		Return TheQueue
	End Function

	Protected Class F_SCI_TDS_Report_TVPSSMQueue
	Inherits SMQueue

		''' <summary>
		''' Routes one queued message to the matching public Rts handler; the CType to this class
		''' throws InvalidCastException if the target is another SMQueued type.
		''' </summary>
		Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)

		Dim TargetInstance As F_SCI_TDS_Report_TVPS
		TargetInstance = CType(Target, F_SCI_TDS_Report_TVPS)

		' Set before the handler runs, so Sender refers to the message being handled.
		TargetInstance.Sender = Msg.GetSender()

		' Ids not listed fall through without action. Execute_UFL and Start_Status_Report carry no
		' data; their casts throw InvalidCastException if a message's id and type disagree.
		Select Case Msg.GetId()
				Case 43
					Dim m1 As Change_Trigger = CType(Msg, Change_Trigger)
					TargetInstance.RtsChange_Trigger(m1.ReportedChangeTrigger)
				Case 49
					Dim m1 As Execute_UFL = CType(Msg, Execute_UFL)
					TargetInstance.RtsExecute_UFL()
				Case 17
					Dim m1 As Reason_FC_P_A_failed = CType(Msg, Reason_FC_P_A_failed)
					TargetInstance.RtsReason_FC_P_A_failed(m1.ReportedReasonForFailure)
				Case 36
					Dim m1 As Reason_FC_P_failed = CType(Msg, Reason_FC_P_failed)
					TargetInstance.RtsReason_FC_P_failed(m1.ReportedReasonForFailure)
				Case 52
					Dim m1 As Report_Command_Rejected = CType(Msg, Report_Command_Rejected)
					TargetInstance.RtsReport_Command_Rejected(m1.ReportedReasonForRejection)
				Case 5
					Dim m1 As Start_Status_Report = CType(Msg, Start_Status_Report)
					TargetInstance.RtsStart_Status_Report()

		End Select
		End Sub
	End Class

	Public Class TypeConverter
	Inherits TypeConverterBase
	End Class

	''' <summary>
	''' In each region enum the NotIn_ member is the last value and marks the region inactive;
	''' SMGInitialize and the RtsExitSSOf_ methods write it, and RtsRunToCompletion's guard tests
	''' for it.
	''' </summary>
	Public Enum RtsF_SCI_TDS_Report_TVPSDISTURBED_States As Integer
		RtsF_SCI_TDS_Report_TVPSDISTURBED_States_ABLE_TO_BE_FORCED_TO_CLEAR = 0
		RtsF_SCI_TDS_Report_TVPSDISTURBED_States_UNABLE_TO_BE_FOCDED_TO_CLEAR = 1
		RtsF_SCI_TDS_Report_TVPSDISTURBED_States_NotIn_DISTURBED = 2
	End Enum

	Public Enum RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States As Integer
		RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING = 0
		RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_TECHNICAL_DISTRUBED = 1
		RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A = 2
		RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_NotIn_OCCUPANCY_STATUS = 3
	End Enum

	Public Enum RtsF_SCI_TDS_Report_TVPSOCCUPIED_States As Integer
		RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_ABLE_TO_BE_FORCED_TO_CLEAR_1 = 0
		RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_UNABLE_TO_BE_FORCED_TO_CLEAR = 1
		RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_NotIn_OCCUPIED = 2
	End Enum

	Public Enum RtsF_SCI_TDS_Report_TVPSOPERATING_States As Integer
		RtsF_SCI_TDS_Report_TVPSOPERATING_States_VACANT = 0
		RtsF_SCI_TDS_Report_TVPSOPERATING_States_DISTURBED = 1
		RtsF_SCI_TDS_Report_TVPSOPERATING_States_OCCUPIED = 2
		RtsF_SCI_TDS_Report_TVPSOPERATING_States_NotIn_OPERATING = 3
	End Enum

	Public Enum RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States As Integer
		RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN = 0
		RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED = 1
		RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT = 2
		RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_NotIn_PERFORM_FC_P_OR_FC_P_A = 3
	End Enum

	Public Enum RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States As Integer
		RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING = 0
		RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_NotIn_REPORT_ADDITIONAL_MESSAGES = 1
	End Enum

	''' <summary>
	''' Top-level values: SMGInitialize sets NotIn_F_SCI_TDS_Report_TVPS, and the first completion
	''' pass moves the region to WAITING.
	''' </summary>
	Public Enum RtsF_SCI_TDS_Report_TVPS_States As Integer
		RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES = 0
		RtsF_SCI_TDS_Report_TVPS_States_WAITING = 1
		RtsF_SCI_TDS_Report_TVPS_States_NotIn_F_SCI_TDS_Report_TVPS = 2
	End Enum

End Class
End Namespace

' Simulates a train detection point report: latched text inputs for passing status and direction
' become Msg_TDP_Status events on P52out. Three nested regions model this: outer, status and
' passed-direction, and one enum field tracks each. SMQueueStep takes the initial transition into
' WAITING on its first call, dispatches queued Start_Status_Report messages, advances time, then
' runs RunChangeEvents. That method turns rising edges of input comparisons into transitions
' between NOT_PASSED, PASSED and DISTURBED. Enter and exit helpers record state ids in
' OperatedStates, and SenseTrigger uses that record to stop a state touched in a round from taking
' another change transition.
Option Strict Off
Option Explicit On

Imports SMSupport
Imports SySimFWK
Imports SimSupport

Namespace Simulation_Package

''' <summary>
'''Inner class for SubS_TDS: F_SCI_TDS_Report_TDP
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_SCI_TDS_Report_TDP
	Inherits SMSupport.SMQueued
	

	' states
	Enum RtsF_SCI_TDS_Report_TDP_States
		RtsF_SCI_TDS_Report_TDP_States_REPORTING_TDP_STATUS = 0
		RtsF_SCI_TDS_Report_TDP_States_NotIn_F_SCI_TDS_Report_TDP = 1
	End Enum
	''' <summary>
	''' Outer region state: NotIn from SMGInitialize until the first SMQueueStep takes the initial
	''' transition, then REPORTING_TDP_STATUS. The ChgFlg1 restart exits and re-enters the outer
	''' state inside one call, so the field holds REPORTING_TDP_STATUS again whenever that call
	''' returns.
	''' </summary>
	Private RtsCurrent_F_SCI_TDS_Report_TDP As RtsF_SCI_TDS_Report_TDP_States
	''' <summary>
	''' Sub-states of REPORTING_TDP_STATUS. NotIn_REPORTING_TDP_STATUS is set only in SMGInitialize
	''' and when the outer state is exited through RtsExitSSOf_REPORTING_TDP_STATUS.
	''' </summary>
	Enum RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States
		RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_WAITING = 0
		RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NOT_PASSED = 1
		RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_PASSED = 2
		RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_DISTURBED = 3
		RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NotIn_REPORTING_TDP_STATUS = 4
	End Enum
	''' <summary>
	''' Set by the enter helpers of the four status sub-states. The status exit helpers do not reset
	''' it, so the enter call that follows them overwrites it.
	''' </summary>
	Private RtsCurrent_REPORTING_TDP_STATUS As RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States
	''' <summary>
	''' Direction sub-states inside PASSED. WITHOUT_DIRECTION has no outgoing transition in
	''' RtsRunToCompletion, so the machine leaves it only when PASSED itself is exited.
	''' </summary>
	Enum RtsF_SCI_TDS_Report_TDPPASSED_States
		RtsF_SCI_TDS_Report_TDPPASSED_States_IN_REFENCE_DIRECTION = 0
		RtsF_SCI_TDS_Report_TDPPASSED_States_AGAINST_REFENCE_DIRECTION = 1
		RtsF_SCI_TDS_Report_TDPPASSED_States_WITHOUT_DIRECTION = 2
		RtsF_SCI_TDS_Report_TDPPASSED_States_NotIn_PASSED = 3
	End Enum
	''' <summary>
	''' Holds NotIn_PASSED whenever the status region is outside PASSED, because RtsExitSSOf_PASSED
	''' resets it on every exit from PASSED.
	''' </summary>
	Private RtsCurrent_PASSED As RtsF_SCI_TDS_Report_TDPPASSED_States
	''' <summary>
	''' Semaphore created and held by SMGInitialize while the regions are reset.
	''' RtsStart_Status_Report also holds it across the whole start and completion loop.
	''' </summary>
	Private RtsBusy As SMSupport.RtsSemaphore
	''' <summary>
	''' Tests the transitions in a fixed order: direction sub-states first, then status sub-states,
	''' then the outer region. It fires the first one whose guard holds and returns True, or returns
	''' False when none fires. With ChangeEventsActive False every SenseTrigger guard is False, so
	''' only the unguarded initial transition out of NotIn can fire. Callers either loop until False
	''' to settle the machine, or, in RunChangeEvents, call it once for each guard with change
	''' events on.
	''' </summary>
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
		Dim ThisState As String = Nothing
		If RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_IN_REFENCE_DIRECTION Then
			ThisState = "a36b8d7b-303d-4974-9de1-3f0559d04ce9"
			' IN_REFENCE_DIRECTION moves to AGAINST_REFENCE_DIRECTION when the direction input has
			' just become "against reference direction" (ChgFlg6). The new sub-state sends Passed
			' with AgainstRefernceDirection.
			If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) Then
				Call RtsExit_IN_REFENCE_DIRECTION()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "808124cf-d554-4949-9a5e-1d032ed07916")
				Call RtsEnter_AGAINST_REFENCE_DIRECTION()
				RetValue = True
				Exit Sub
			End If
		End If
		If RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_AGAINST_REFENCE_DIRECTION Then
			ThisState = "d05915d8-f993-4630-92d9-741957d9cdcc"
			' The reverse flip: ChgFlg7 is a rising edge of the direction input equal to
			' "reference direction". It leads back to IN_REFENCE_DIRECTION, which sends Passed
			' with ReferenceDirection.
			If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) Then
				Call RtsExit_AGAINST_REFENCE_DIRECTION()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "637690cb-695b-4ecb-913e-94efa73342d6")
				Call RtsEnter_IN_REFENCE_DIRECTION()
				RetValue = True
				Exit Sub
			End If
		End If
		' NOT_PASSED moves to PASSED when the status input has just become "passed". It goes
		' through RtsDefault_PASSED, so the direction latched at this moment picks the direction
		' sub-state.
		If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NOT_PASSED Then
			ThisState = "bc0e5e4a-d559-4038-bea7-aa183a38dcc8"
			If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then
				Call RtsExit_NOT_PASSED()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "03f7ff9d-befb-47ee-9e4c-240ef452742c")
				Call RtsDefault_PASSED()
				RetValue = True
				Exit Sub
			End If
		End If
		' Second transition out of NOT_PASSED. ChgFlg3 is a rising edge of the status input equal
		' to "TDP disturbed", and it leads to DISTURBED, which sends Disturbed without direction.
		If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NOT_PASSED Then
			ThisState = "bc0e5e4a-d559-4038-bea7-aa183a38dcc8"
			If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then
				Call RtsExit_NOT_PASSED()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "8891af6b-3978-4d2a-8450-92033496fbfe")
				Call RtsEnter_DISTURBED()
				RetValue = True
				Exit Sub
			End If
		End If
		' Leaving PASSED through RtsExit_PASSED also exits the active direction sub-state. For
		' example, in PASSED::IN_REFENCE_DIRECTION, suppose the direction turns against and the
		' status turns "not passed" in the same round. The first call fires the flip to
		' AGAINST_REFENCE_DIRECTION and records only the direction ids, so PASSED's own id is
		' still free. The second call then fires this transition, and NotPassed is sent after the
		' direction message.
		If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_PASSED Then
			ThisState = "0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8"
			If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then
				Call RtsExit_PASSED()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "aa0c0261-e0fb-40a0-9849-961fe6dd80bf")
				Call RtsEnter_NOT_PASSED()
				RetValue = True
				Exit Sub
			End If
		End If
		' PASSED moves to DISTURBED on a rising edge of "TDP disturbed" (ChgFlg5). It is tested
		' after the ChgFlg4 block, and the status input can match only one string, so both edges
		' never hold together in the first nine calls.
		If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_PASSED Then
			ThisState = "0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8"
			If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then
				Call RtsExit_PASSED()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "cae7c592-55e4-483f-b986-f1aece62c07f")
				Call RtsEnter_DISTURBED()
				RetValue = True
				Exit Sub
			End If
		End If
		' DISTURBED moves back to NOT_PASSED on a rising edge of "not passed" (ChgFlg8). ChgFlg8
		' tests the same comparison as ChgFlg4 but is a separate flag, so each source state has
		' its own trigger in the replay loop.
		If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_DISTURBED Then
			ThisState = "a1479aab-dc82-4486-8c7a-62a2acc5bd32"
			If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState) Then
				Call RtsExit_DISTURBED()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "091ce724-d9bd-428e-8187-e2514521ca24")
				Call RtsEnter_NOT_PASSED()
				RetValue = True
				Exit Sub
			End If
		End If
		' DISTURBED moves to PASSED on a rising edge of "passed" (ChgFlg9). Like the NOT_PASSED
		' case, this enters through RtsDefault_PASSED, so a direction message follows.
		If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_DISTURBED Then
			ThisState = "a1479aab-dc82-4486-8c7a-62a2acc5bd32"
			If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState) Then
				Call RtsExit_DISTURBED()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "caf3d48a-8bfa-498b-ae64-936ba2ad3d49")
				Call RtsDefault_PASSED()
				RetValue = True
				Exit Sub
			End If
		End If
		'GENERIC TRANSITIONS
		If RtsCurrent_F_SCI_TDS_Report_TDP = RtsF_SCI_TDS_Report_TDP_States.RtsF_SCI_TDS_Report_TDP_States_NotIn_F_SCI_TDS_Report_TDP Then
			' The initial transition has no guard, so it fires on the first completion call even
			' with change events off. Its id gets an entry and an exit notification back to back,
			' and then the default path enters REPORTING_TDP_STATUS and WAITING.
			ThisState = "7dbe5a1c-b41e-44cc-8a35-bb26e70da7eb"
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyEntry, "7dbe5a1c-b41e-44cc-8a35-bb26e70da7eb")
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyExit, "7dbe5a1c-b41e-44cc-8a35-bb26e70da7eb")
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "59f3a38c-0488-4ffb-ae7b-df1eb1409fd5")
			Call RtsDefault_REPORTING_TDP_STATUS()
			RetValue = True
			Exit Sub
		End If
		' Restart on ChgFlg1. Whatever status sub-state is active, the whole outer state is exited
		' and re-entered through the default path, so the machine lands in WAITING, which sends no
		' message. RtsEnter_REPORTING_TDP_STATUS records the outer id, so this cannot fire a
		' second time in the same round.
		If RtsCurrent_F_SCI_TDS_Report_TDP = RtsF_SCI_TDS_Report_TDP_States.RtsF_SCI_TDS_Report_TDP_States_REPORTING_TDP_STATUS Then
			ThisState = "daa4715b-36c4-4334-a63f-96bc117cb8f8"
			If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then
				Call RtsExit_REPORTING_TDP_STATUS()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "e978a260-dd8c-4ebf-8554-2cb429631417")
				Call RtsDefault_REPORTING_TDP_STATUS()
				RetValue = True
				Exit Sub
			End If
		End If
		' No guard held, so callers that loop on RetValue stop here.
		RetValue = False
	End Sub
	''' <summary>
	''' Replaced by SMStep on each step; nothing in this class reads it for transitions.
	''' </summary>
	Private CurrentTime As SMSupport.Time
	Private Const TickDivider As Single = 0.05

	''' <summary>
	''' Pipe-terminated list of state ids entered or exited since the last reset. Each id is
	''' appended once because of the Contains check. RunChangeEvents clears it before each
	''' change-triggered round, and SenseTrigger reads it.
	''' </summary>
	Private OperatedStates As String = ""
	''' <summary>
	''' Set after the first SMQueueStep has settled the initial transition, so that settling runs
	''' only once.
	''' </summary>
	Private SMStarted As Boolean
	''' <summary>
	''' Sender of the message being dispatched, written by DispatchOne before the operation runs.
	''' </summary>
	Protected Sender As Object
	Private WithEvents SimCore As SySimFWK.OSimDeviceCore
	Private TheQueue As New F_SCI_TDS_Report_TDPSMQueue
	''' <summary>
	''' Receives a Msg_TDP_Status on entry to NOT_PASSED, DISTURBED and each of the three direction
	''' sub-states. WAITING, PASSED itself and REPORTING_TDP_STATUS send nothing.
	''' </summary>
	Protected P52out As SySimFWK.OOutputPort(Of SCI_TDS_TDP)
	''' <summary>
	''' Only its rising edge into one of three connection values is used; this edge drives the
	''' ChgFlg1 restart to WAITING.
	''' </summary>
	Protected d50in_PDI_Connection_State As SySimFWK.OInputPort(Of String)
	''' <summary>
	''' Status input compared as exact strings with "not passed", "passed" and "TDP disturbed". When
	''' a report starts, any other value sends WAITING to DISTURBED.
	''' </summary>
	Protected d53in_Reported_TDP_Status As SySimFWK.OInputPort(Of String)
	''' <summary>
	''' Direction input read by RtsDefault_PASSED and by the flip guards. A value other than the two
	''' direction strings gives WITHOUT_DIRECTION.
	''' </summary>
	Protected d54int_Reported_TDP_Direction As SySimFWK.OInputPort(Of String)
	Protected p3inout As SySimFWK.OInputOutputPort(Of F_SCI_Specific)
	''' <summary>
	''' Registers the model id and this instance with the simulator and hands over the inject,
	''' get-attribute and set-attribute callbacks. It then puts all three regions in NotIn under the
	''' semaphore. It must run before SMQueueStep, whose first call takes the initial transition out
	''' of this NotIn state.
	''' </summary>
	Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
		Call SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		Call SimPrimitives.SimInitialize()
		Me.CurrentTime = New SMSupport.Time
		Call SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.notifyInject, "230b5836-1a44-4181-a04d-56943456c075", 0, SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
		Call SMSupport.RtsBase.RtsCreateSemaphore(Me.RtsBusy)
		Call SMSupport.RtsBase.RtsLock(Me.RtsBusy)
		Me.RtsCurrent_F_SCI_TDS_Report_TDP = RtsF_SCI_TDS_Report_TDP_States.RtsF_SCI_TDS_Report_TDP_States_NotIn_F_SCI_TDS_Report_TDP
		Me.RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NotIn_REPORTING_TDP_STATUS
		Me.RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_NotIn_PASSED
		Call SMSupport.RtsBase.RtsUnlock(Me.RtsBusy)
	End Sub
	''' <summary>
	''' Unregisters this instance from the simulator; no state fields are reset.
	''' </summary>
	Public Sub SMGTerminate()
		Call SimPrimitives.RtsUnregister(Me)
	End Sub
	''' <summary>
	''' All enter helpers share one pattern. Each records its id once, notifies entry, reports the
	''' state path to SimCore, then sets its region's field. Leaf reporting states also send a
	''' Msg_TDP_Status.
	''' </summary>
	Private Sub RtsEnter_REPORTING_TDP_STATUS()
		If Not OperatedStates.Contains("daa4715b-36c4-4334-a63f-96bc117cb8f8|") Then
			OperatedStates += "daa4715b-36c4-4334-a63f-96bc117cb8f8|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyEntry, "daa4715b-36c4-4334-a63f-96bc117cb8f8")
		Me.SimCore.EnterState("daa4715b-36c4-4334-a63f-96bc117cb8f8", "REPORTING_TDP_STATUS")
		Me.RtsCurrent_F_SCI_TDS_Report_TDP = RtsF_SCI_TDS_Report_TDP_States.RtsF_SCI_TDS_Report_TDP_States_REPORTING_TDP_STATUS
	End Sub
	''' <summary>
	''' WAITING is the only status sub-state that sends nothing; it lasts until a
	''' Start_Status_Report is dispatched.
	''' </summary>
	Private Sub RtsEnter_WAITING()
		If Not OperatedStates.Contains("b758fecb-8527-4545-984a-0caddf4758bc|") Then
			OperatedStates += "b758fecb-8527-4545-984a-0caddf4758bc|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyEntry, "b758fecb-8527-4545-984a-0caddf4758bc")
		Me.SimCore.EnterState("b758fecb-8527-4545-984a-0caddf4758bc", "REPORTING_TDP_STATUS::WAITING")
		Me.RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_WAITING
	End Sub
	''' <summary>
	''' The field is set before the message is sent, so the region already shows NOT_PASSED if
	''' anything reads it during SendEvent.
	''' </summary>
	Private Sub RtsEnter_NOT_PASSED()
		If Not OperatedStates.Contains("bc0e5e4a-d559-4038-bea7-aa183a38dcc8|") Then
			OperatedStates += "bc0e5e4a-d559-4038-bea7-aa183a38dcc8|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyEntry, "bc0e5e4a-d559-4038-bea7-aa183a38dcc8")
		Me.SimCore.EnterState("bc0e5e4a-d559-4038-bea7-aa183a38dcc8", "REPORTING_TDP_STATUS::NOT_PASSED")
		Me.RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NOT_PASSED
		Call Me.P52out.SendEvent(New Msg_TDP_Status(StateOfPassing.NotPassed, DirectionOfPassing.WithoutIndicatedDirection))
	End Sub
	''' <summary>
	''' Entering PASSED sends nothing by itself. The direction sub-state that RtsDefault_PASSED
	''' enters right after it sends the Passed message.
	''' </summary>
	Private Sub RtsEnter_PASSED()
		If Not OperatedStates.Contains("0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8|") Then
			OperatedStates += "0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyEntry, "0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8")
		Me.SimCore.EnterState("0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8", "REPORTING_TDP_STATUS::PASSED")
		Me.RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_PASSED
	End Sub
	''' <summary>
	''' Reached from WAITING on an unknown status, and from NOT_PASSED or PASSED on "TDP disturbed".
	''' </summary>
	Private Sub RtsEnter_DISTURBED()
		If Not OperatedStates.Contains("a1479aab-dc82-4486-8c7a-62a2acc5bd32|") Then
			OperatedStates += "a1479aab-dc82-4486-8c7a-62a2acc5bd32|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyEntry, "a1479aab-dc82-4486-8c7a-62a2acc5bd32")
		Me.SimCore.EnterState("a1479aab-dc82-4486-8c7a-62a2acc5bd32", "REPORTING_TDP_STATUS::DISTURBED")
		Me.RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_DISTURBED
		Call Me.P52out.SendEvent(New Msg_TDP_Status(StateOfPassing.Disturbed, DirectionOfPassing.WithoutIndicatedDirection))
	End Sub
	''' <summary>
	''' Reached from RtsDefault_PASSED or from the AGAINST flip.
	''' </summary>
	Private Sub RtsEnter_IN_REFENCE_DIRECTION()
		If Not OperatedStates.Contains("a36b8d7b-303d-4974-9de1-3f0559d04ce9|") Then
			OperatedStates += "a36b8d7b-303d-4974-9de1-3f0559d04ce9|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyEntry, "a36b8d7b-303d-4974-9de1-3f0559d04ce9")
		Me.SimCore.EnterState("a36b8d7b-303d-4974-9de1-3f0559d04ce9", "REPORTING_TDP_STATUS::PASSED::IN_REFENCE_DIRECTION")
		Me.RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_IN_REFENCE_DIRECTION
		Call Me.P52out.SendEvent(New Msg_TDP_Status(StateOfPassing.Passed, DirectionOfPassing.ReferenceDirection))
	End Sub
	''' <summary>
	''' Reached from RtsDefault_PASSED or from the IN_REFENCE flip.
	''' </summary>
	Private Sub RtsEnter_AGAINST_REFENCE_DIRECTION()
		If Not OperatedStates.Contains("d05915d8-f993-4630-92d9-741957d9cdcc|") Then
			OperatedStates += "d05915d8-f993-4630-92d9-741957d9cdcc|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyEntry, "d05915d8-f993-4630-92d9-741957d9cdcc")
		Me.SimCore.EnterState("d05915d8-f993-4630-92d9-741957d9cdcc", "REPORTING_TDP_STATUS::PASSED::AGAINST_REFENCE_DIRECTION")
		Me.RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_AGAINST_REFENCE_DIRECTION
		Call Me.P52out.SendEvent(New Msg_TDP_Status(StateOfPassing.Passed, DirectionOfPassing.AgainstRefernceDirection))
	End Sub
	''' <summary>
	''' Fallback sub-state for any direction value other than the two known strings.
	''' </summary>
	Private Sub RtsEnter_WITHOUT_DIRECTION()
		If Not OperatedStates.Contains("b9fd6540-c1ec-4549-a209-c505bf0b4cd2|") Then
			OperatedStates += "b9fd6540-c1ec-4549-a209-c505bf0b4cd2|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyEntry, "b9fd6540-c1ec-4549-a209-c505bf0b4cd2")
		Me.SimCore.EnterState("b9fd6540-c1ec-4549-a209-c505bf0b4cd2", "REPORTING_TDP_STATUS::PASSED::WITHOUT_DIRECTION")
		Me.RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_WITHOUT_DIRECTION
		Call Me.P52out.SendEvent(New Msg_TDP_Status(StateOfPassing.Passed, DirectionOfPassing.WithoutIndicatedDirection))
	End Sub
	''' <summary>
	''' Exit helpers act only when their state is current, so a call for an inactive state is a
	''' no-op. The matching RtsExitSSOf helper then exits nested sub-states and records the id.
	''' </summary>
	Private Sub RtsExit_REPORTING_TDP_STATUS()
		If Me.RtsCurrent_F_SCI_TDS_Report_TDP = RtsF_SCI_TDS_Report_TDP_States.RtsF_SCI_TDS_Report_TDP_States_REPORTING_TDP_STATUS Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyExit, "daa4715b-36c4-4334-a63f-96bc117cb8f8")
			Call RtsExitSSOf_REPORTING_TDP_STATUS()
		End If
	End Sub
	Private Sub RtsExit_WAITING()
		If Me.RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_WAITING Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyExit, "b758fecb-8527-4545-984a-0caddf4758bc")
			Call RtsExitSSOf_WAITING()
		End If
	End Sub
	Private Sub RtsExit_NOT_PASSED()
		If Me.RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NOT_PASSED Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyExit, "bc0e5e4a-d559-4038-bea7-aa183a38dcc8")
			Call RtsExitSSOf_NOT_PASSED()
		End If
	End Sub
	''' <summary>
	''' PASSED's exit notification is sent before its direction sub-state's exit notification,
	''' because the nested exit runs inside RtsExitSSOf_PASSED.
	''' </summary>
	Private Sub RtsExit_PASSED()
		If Me.RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_PASSED Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyExit, "0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8")
			Call RtsExitSSOf_PASSED()
		End If
	End Sub
	Private Sub RtsExit_DISTURBED()
		If Me.RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_DISTURBED Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyExit, "a1479aab-dc82-4486-8c7a-62a2acc5bd32")
			Call RtsExitSSOf_DISTURBED()
		End If
	End Sub
	Private Sub RtsExit_IN_REFENCE_DIRECTION()
		If Me.RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_IN_REFENCE_DIRECTION Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyExit, "a36b8d7b-303d-4974-9de1-3f0559d04ce9")
			Call RtsExitSSOf_IN_REFENCE_DIRECTION()
		End If
	End Sub
	Private Sub RtsExit_AGAINST_REFENCE_DIRECTION()
		If Me.RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_AGAINST_REFENCE_DIRECTION Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyExit, "d05915d8-f993-4630-92d9-741957d9cdcc")
			Call RtsExitSSOf_AGAINST_REFENCE_DIRECTION()
		End If
	End Sub
	Private Sub RtsExit_WITHOUT_DIRECTION()
		If Me.RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_WITHOUT_DIRECTION Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyExit, "b9fd6540-c1ec-4549-a209-c505bf0b4cd2")
			Call RtsExitSSOf_WITHOUT_DIRECTION()
		End If
	End Sub
	''' <summary>
	''' Default entry, used both by the initial transition and by the ChgFlg1 restart. It notifies
	''' the default id, enters the outer state, notifies the default transition, then enters
	''' WAITING.
	''' </summary>
	Private Sub RtsDefault_REPORTING_TDP_STATUS()
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyEntry, "a9fe2322-82c1-43ed-bb54-e762d030e006")
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyExit, "a9fe2322-82c1-43ed-bb54-e762d030e006")
		Call RtsEnter_REPORTING_TDP_STATUS()
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "db78c57b-3d50-4cfa-bbbb-cce9bbae0442")
		Call RtsEnter_WAITING()
	End Sub
	''' <summary>
	''' Enters PASSED and chooses the direction sub-state from the direction input latched at this
	''' moment. For example, if the status turns "passed" while the direction reads "reference
	''' direction", the path is PASSED, then IN_REFENCE_DIRECTION, which sends Passed with
	''' ReferenceDirection. A later direction change is handled by the flip transitions in
	''' RtsRunToCompletion.
	''' </summary>
	Private Sub RtsDefault_PASSED()
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyEntry, "f5f6b762-a988-4131-acfa-ee53cb71c588")
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyExit, "f5f6b762-a988-4131-acfa-ee53cb71c588")
		Call RtsEnter_PASSED()
		If Me.d54int_Reported_TDP_Direction.GetLatchedValue() = "against reference direction" Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "9fcf4839-0e8f-48f0-9654-bdb97f6e0361")
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "609cd1aa-2c0d-4e71-b1b2-8308f585abcb")
			Call RtsEnter_AGAINST_REFENCE_DIRECTION()
			Exit Sub
		Else
			If Me.d54int_Reported_TDP_Direction.GetLatchedValue() = "reference direction" Then
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "9fcf4839-0e8f-48f0-9654-bdb97f6e0361")
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "6d928495-309b-4c36-94aa-3d1ae7bb3202")
				Call RtsEnter_IN_REFENCE_DIRECTION()
				Exit Sub
			Else
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "9fcf4839-0e8f-48f0-9654-bdb97f6e0361")
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "1119496e-97ab-40a7-9771-b5043fae6a7c")
				Call RtsEnter_WITHOUT_DIRECTION()
			End If
		End If

	End Sub

	Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef [TheEvent] As String, ByRef Params As SimStringArray, ByRef pInstance As F_SCI_TDS_Report_TDP)
	End Sub

	''' <summary>
	''' Reads state for the simulator by name. A known attribute is converted to text in Value, and
	''' RetValue carries the converter's result. Each attribute name is tested twice, and the second
	''' match repeats the same conversion. "$AttributeNames" returns the count 8 followed by eight
	''' pipe-separated names, each of the four attributes listed twice. For unknown names, RetValue
	''' stays 0 and Value is unchanged.
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, buflen As Integer, ByRef pInstance As F_SCI_TDS_Report_TDP)
		Dim RetAttributeVal As Integer = 0
		If Name = "RtsCurrent_F_SCI_TDS_Report_TDP" Then
			RetAttributeVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_TDS_Report_TDP, "RtsF_SCI_TDS_Report_TDP_States")
		End If
		If Name = "RtsCurrent_REPORTING_TDP_STATUS" Then
			RetAttributeVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_TDP_STATUS, "RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States")
		End If
		If Name = "RtsCurrent_PASSED" Then
			RetAttributeVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_PASSED, "RtsF_SCI_TDS_Report_TDPPASSED_States")
		End If
		If Name = "RtsBusy" Then
			RetAttributeVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If
		If Name = "RtsCurrent_F_SCI_TDS_Report_TDP" Then
			RetAttributeVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_TDS_Report_TDP, "RtsF_SCI_TDS_Report_TDP_States")
		End If
		If Name = "RtsCurrent_REPORTING_TDP_STATUS" Then
			RetAttributeVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_TDP_STATUS, "RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States")
		End If
		If Name = "RtsCurrent_PASSED" Then
			RetAttributeVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_PASSED, "RtsF_SCI_TDS_Report_TDPPASSED_States")
		End If
		If Name = "RtsBusy" Then
			RetAttributeVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If
		If Name = "$ClassID" Then
			Value = "230b5836-1a44-4181-a04d-56943456c075"
		End If
		If Name = "$Model" Then
			Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		End If
		If Name = "$AttributeNames" Then
			Value = "8"
			Value += "|RtsCurrent_F_SCI_TDS_Report_TDP"
			Value += "|RtsCurrent_REPORTING_TDP_STATUS"
			Value += "|RtsCurrent_PASSED"
			Value += "|RtsBusy"
			Value += "|RtsCurrent_F_SCI_TDS_Report_TDP"
			Value += "|RtsCurrent_REPORTING_TDP_STATUS"
			Value += "|RtsCurrent_PASSED"
			Value += "|RtsBusy"
		End If
		RetValue = RetAttributeVal
	End Sub

	''' <summary>
	''' Writes a region's field from text. It assigns the enum directly without calling any enter or
	''' exit helper, so no notification, SimCore update or port message is produced. Unknown names
	''' return 0.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_TDS_Report_TDP)
		Dim RetAttributeVal As Integer = 0
		If Name = "RtsCurrent_F_SCI_TDS_Report_TDP" Then
			RetAttributeVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_TDS_Report_TDP, Value, "RtsF_SCI_TDS_Report_TDP_States", GetType(RtsF_SCI_TDS_Report_TDP_States))
		End If
		If Name = "RtsCurrent_REPORTING_TDP_STATUS" Then
			RetAttributeVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_REPORTING_TDP_STATUS, Value, "RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States", GetType(RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States))
		End If
		If Name = "RtsCurrent_PASSED" Then
			RetAttributeVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_PASSED, Value, "RtsF_SCI_TDS_Report_TDPPASSED_States", GetType(RtsF_SCI_TDS_Report_TDPPASSED_States))
		End If
		If Name = "RtsBusy" Then
			RetAttributeVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
		End If
		RetValue = RetAttributeVal
	End Sub


	'OPERATIONS
	Public Sub RtsStart_Status_Report()
		' lock the state machine
		Dim l_RtsRunToCompletion As Boolean = False
		' Holds the semaphore while the report is started and the machine settles. The start
		' call's result is overwritten with True so the completion loop runs at least once. With
		' change events off, the loop stops at the first call that fires nothing, normally right
		' away.
		Call SMSupport.RtsBase.RtsLock(RtsBusy)
		Call RtsStart_Status_Report_In_F_SCI_TDS_Report_TDP(l_RtsRunToCompletion)
		l_RtsRunToCompletion = True
		' is the state machine ready for completion
		While l_RtsRunToCompletion
			Call RtsRunToCompletion(l_RtsRunToCompletion)
		End While

		' unlock the state machine
		Call SMSupport.RtsBase.RtsUnlock(RtsBusy)

	End Sub

	''' <summary>
	''' Passes the start on to the status region only while the outer state is active. Otherwise it
	''' returns False and nothing changes.
	''' </summary>
	Private Sub RtsStart_Status_Report_In_F_SCI_TDS_Report_TDP(ByRef RetValue As Boolean)

		If RtsCurrent_F_SCI_TDS_Report_TDP = RtsF_SCI_TDS_Report_TDP_States.RtsF_SCI_TDS_Report_TDP_States_REPORTING_TDP_STATUS Then
			Call RtsStart_Status_Report_In_REPORTING_TDP_STATUS(RetValue)
			If RetValue Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False

	End Sub

	''' <summary>
	''' Acts only in WAITING, so a Start_Status_Report in any other sub-state is ignored. It reads
	''' the latched status: "not passed" leads to NOT_PASSED, and "passed" leads to PASSED with a
	''' direction chosen by RtsDefault_PASSED. Any other value leads to DISTURBED. All three
	''' branches first notify the shared transition id from WAITING, then a branch-specific id.
	''' </summary>
	Private Sub RtsStart_Status_Report_In_REPORTING_TDP_STATUS(ByRef RetValue As Boolean)

		If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_WAITING Then
			If Me.d53in_Reported_TDP_Status.GetLatchedValue() = "not passed" Then
				Call RtsExit_WAITING()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "014354fe-aa70-4774-9681-52c1518ae209")
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "4f9a8b0e-52ea-4512-a8ad-9a13508e8751")
				Call RtsEnter_NOT_PASSED()
				RetValue = True
				Exit Sub
			Else
				If Me.d53in_Reported_TDP_Status.GetLatchedValue() = "passed" Then
					Call RtsExit_WAITING()
					SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "014354fe-aa70-4774-9681-52c1518ae209")
					SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "6be2132f-e676-4dc0-b612-5e5a916c231a")
					Call RtsDefault_PASSED()
					RetValue = True
					Exit Sub
				Else
					Call RtsExit_WAITING()
					SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "014354fe-aa70-4774-9681-52c1518ae209")
					SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.notifyTransition, "20fab99b-46a3-4565-906c-3c654d41e4a2")
					Call RtsEnter_DISTURBED()
					RetValue = True
					Exit Sub
				End If
			End If
		End If
		RetValue = False

	End Sub

	''' <summary>
	''' Exits whichever status sub-state is active, which also exits any direction sub-state under
	''' PASSED, then marks the status region NotIn.
	''' </summary>
	Private Sub RtsExitSSOf_REPORTING_TDP_STATUS()
		If Not OperatedStates.Contains("daa4715b-36c4-4334-a63f-96bc117cb8f8|") Then
			OperatedStates += "daa4715b-36c4-4334-a63f-96bc117cb8f8|"
		End If
		Select Case RtsCurrent_REPORTING_TDP_STATUS
			Case RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_WAITING
				Call RtsExit_WAITING()
			Case RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NOT_PASSED
				Call RtsExit_NOT_PASSED()
			Case RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_PASSED
				Call RtsExit_PASSED()
			Case RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_DISTURBED
				Call RtsExit_DISTURBED()
		End Select
		Me.RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NotIn_REPORTING_TDP_STATUS

	End Sub

	''' <summary>
	''' Leaf exits only record the id. This still blocks the state from a further change transition
	''' in the current round.
	''' </summary>
	Private Sub RtsExitSSOf_WAITING()
		If Not OperatedStates.Contains("b758fecb-8527-4545-984a-0caddf4758bc|") Then
			OperatedStates += "b758fecb-8527-4545-984a-0caddf4758bc|"
		End If

	End Sub

	Private Sub RtsExitSSOf_NOT_PASSED()
		If Not OperatedStates.Contains("bc0e5e4a-d559-4038-bea7-aa183a38dcc8|") Then
			OperatedStates += "bc0e5e4a-d559-4038-bea7-aa183a38dcc8|"
		End If

	End Sub

	''' <summary>
	''' Exits the active direction sub-state and then resets the direction region to NotIn_PASSED,
	''' so no direction state stays active outside PASSED.
	''' </summary>
	Private Sub RtsExitSSOf_PASSED()
		If Not OperatedStates.Contains("0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8|") Then
			OperatedStates += "0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8|"
		End If
		Select Case RtsCurrent_PASSED
			Case RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_IN_REFENCE_DIRECTION
				Call RtsExit_IN_REFENCE_DIRECTION()
			Case RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_AGAINST_REFENCE_DIRECTION
				Call RtsExit_AGAINST_REFENCE_DIRECTION()
			Case RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_WITHOUT_DIRECTION
				Call RtsExit_WITHOUT_DIRECTION()
		End Select
		Me.RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_NotIn_PASSED

	End Sub

	Private Sub RtsExitSSOf_DISTURBED()
		If Not OperatedStates.Contains("a1479aab-dc82-4486-8c7a-62a2acc5bd32|") Then
			OperatedStates += "a1479aab-dc82-4486-8c7a-62a2acc5bd32|"
		End If

	End Sub

	Private Sub RtsExitSSOf_IN_REFENCE_DIRECTION()
		If Not OperatedStates.Contains("a36b8d7b-303d-4974-9de1-3f0559d04ce9|") Then
			OperatedStates += "a36b8d7b-303d-4974-9de1-3f0559d04ce9|"
		End If

	End Sub

	Private Sub RtsExitSSOf_AGAINST_REFENCE_DIRECTION()
		If Not OperatedStates.Contains("d05915d8-f993-4630-92d9-741957d9cdcc|") Then
			OperatedStates += "d05915d8-f993-4630-92d9-741957d9cdcc|"
		End If

	End Sub

	Private Sub RtsExitSSOf_WITHOUT_DIRECTION()
		If Not OperatedStates.Contains("b9fd6540-c1ec-4549-a209-c505bf0b4cd2|") Then
			OperatedStates += "b9fd6540-c1ec-4549-a209-c505bf0b4cd2|"
		End If

	End Sub

	''' <summary>
	''' Only stores the new time and returns a time-to-live of 10000. No transition in this machine
	''' depends on time, so TTL is reset to that value on every step.
	''' </summary>
	Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		Dim FuelRemaining As SMSupport.Duration = 10000.0
		Me.CurrentTime = NewCurrentTime

		'Reset fuel to a maximum value to avoid exceeding state time limits
		TTL = FuelRemaining
	End Sub


	''' <summary>
	''' One simulation cycle in a fixed order: initial settling on the first call only, then queued
	''' operations, then time, then change events. Dispatch runs before RunChangeEvents, so a report
	''' started in this cycle has already left WAITING when the input edges are checked, and those
	''' edges apply to the new sub-state.
	''' </summary>
	Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		If Not SMStarted Then
			Dim l_RtsRunToCompletion As Boolean = True
			' With change events off, the first call fires the initial transition into WAITING.
			' The next call finds no enabled transition and ends the loop.
			While l_RtsRunToCompletion
				Call RtsRunToCompletion(l_RtsRunToCompletion)
			End While

			SMStarted = True
		End If
		GetQueue.DispatchAllExisting(Me)       'process all operational calls
		Call SMStep(CurrentTime, TTL)

		Call RunChangeEvents()
	End Sub
	''' <summary>
	''' ChgFlgN is the rising-edge flag for guard N in the current round. ChgFlgLastN is that
	''' guard's value at the end of the previous round. The numbering matches the flag each
	''' transition block in RtsRunToCompletion tests.
	''' </summary>
	Private ChgFlg2 As Boolean
	Private ChgFlgLast2 As Boolean
	Private ChgFlg7 As Boolean
	Private ChgFlgLast7 As Boolean
	Private ChgFlg3 As Boolean
	Private ChgFlgLast3 As Boolean
	Private ChgFlg9 As Boolean
	Private ChgFlgLast9 As Boolean
	Private ChgFlg5 As Boolean
	Private ChgFlgLast5 As Boolean
	Private ChgFlg1 As Boolean
	Private ChgFlgLast1 As Boolean
	Private ChgFlg8 As Boolean
	Private ChgFlgLast8 As Boolean
	Private ChgFlg6 As Boolean
	Private ChgFlgLast6 As Boolean
	Private ChgFlg4 As Boolean
	Private ChgFlgLast4 As Boolean
	''' <summary>
	''' Computes each guard's rising edge against its last value. It then clears OperatedStates and
	''' makes nine completion calls with change events on, one per guard, so up to nine transitions
	''' can fire, each from a state not yet touched in this round. Next it saves the last values,
	''' replays pending port values in the loop below, and finally clears every flag.
	''' </summary>
	Public Sub RunChangeEvents()
		Dim l_RtsRunToCompletion As Boolean = False
		' For example, if the status read "not passed" last round and reads "passed" now,
		' ExprValue2 is True and ChgFlgLast2 is False, so ChgFlg2 is True and NOT_PASSED moves to
		' PASSED. Next round ChgFlgLast2 is True, so no new edge appears while the status stays
		' "passed".
		Dim ExprValue2 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "passed"
		ChgFlg2 = EvalTrigger(ExprValue2, ChgFlgLast2)
		Dim ExprValue7 As Boolean = Me.d54int_Reported_TDP_Direction.GetLatchedValue() = "reference direction"
		ChgFlg7 = EvalTrigger(ExprValue7, ChgFlgLast7)
		Dim ExprValue3 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "TDP disturbed"
		ChgFlg3 = EvalTrigger(ExprValue3, ChgFlgLast3)
		Dim ExprValue9 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "passed"
		ChgFlg9 = EvalTrigger(ExprValue9, ChgFlgLast9)
		Dim ExprValue5 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "TDP disturbed"
		ChgFlg5 = EvalTrigger(ExprValue5, ChgFlgLast5)
		' VB Or evaluates all three reads. The guard is True for any of the three connection
		' values, so moving between two of them gives no new edge.
		Dim ExprValue1 As Boolean = Me.d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or Me.d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or Me.d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"
		ChgFlg1 = EvalTrigger(ExprValue1, ChgFlgLast1)
		Dim ExprValue8 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "not passed"
		ChgFlg8 = EvalTrigger(ExprValue8, ChgFlgLast8)
		Dim ExprValue6 As Boolean = Me.d54int_Reported_TDP_Direction.GetLatchedValue() = "against reference direction"
		ChgFlg6 = EvalTrigger(ExprValue6, ChgFlgLast6)
		Dim ExprValue4 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "not passed"
		ChgFlg4 = EvalTrigger(ExprValue4, ChgFlgLast4)
		OperatedStates = ""
		' Nine calls cover the worst case in which every guard could fire. Each call fires at most
		' one transition, and SenseTrigger stops chains within the round. For example, a
		' NOT_PASSED to PASSED move in the first call blocks the PASSED exits in later calls.
		Call RtsRunToCompletion(l_RtsRunToCompletion, True)
		Call RtsRunToCompletion(l_RtsRunToCompletion, True)
		Call RtsRunToCompletion(l_RtsRunToCompletion, True)
		Call RtsRunToCompletion(l_RtsRunToCompletion, True)
		Call RtsRunToCompletion(l_RtsRunToCompletion, True)
		Call RtsRunToCompletion(l_RtsRunToCompletion, True)
		Call RtsRunToCompletion(l_RtsRunToCompletion, True)
		Call RtsRunToCompletion(l_RtsRunToCompletion, True)
		Call RtsRunToCompletion(l_RtsRunToCompletion, True)
		' Saved after the completion calls, so a guard that stays True gives no new edge in the
		' next round.
		ChgFlgLast2 = ExprValue2
		ChgFlgLast7 = ExprValue7
		ChgFlgLast3 = ExprValue3
		ChgFlgLast9 = ExprValue9
		ChgFlgLast5 = ExprValue5
		ChgFlgLast1 = ExprValue1
		ChgFlgLast8 = ExprValue8
		ChgFlgLast6 = ExprValue6
		ChgFlgLast4 = ExprValue4

		' Repeats while any input port reports a decrement. The Or in DecrementInPorts calls
		' Decrement on all three ports on every pass.
		While DecrementInPorts() = True
			' Each guard is read twice: once with the ports masked and once unmasked. A guard is
			' replayed only when its flag is still set, it is True unmasked and it was False
			' masked.
			Call MaskInPorts(True)
			Dim ExprValue22 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "passed"
			Dim ExprValue72 As Boolean = Me.d54int_Reported_TDP_Direction.GetLatchedValue() = "reference direction"
			Dim ExprValue32 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "TDP disturbed"
			Dim ExprValue92 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "passed"
			Dim ExprValue52 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "TDP disturbed"
			Dim ExprValue12 As Boolean = Me.d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or Me.d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or Me.d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"
			Dim ExprValue82 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "not passed"
			Dim ExprValue62 As Boolean = Me.d54int_Reported_TDP_Direction.GetLatchedValue() = "against reference direction"
			Dim ExprValue42 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "not passed"
			Call MaskInPorts(False)
			Dim CurExprValue2 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "passed"
			Dim CurExprValue7 As Boolean = Me.d54int_Reported_TDP_Direction.GetLatchedValue() = "reference direction"
			Dim CurExprValue3 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "TDP disturbed"
			Dim CurExprValue9 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "passed"
			Dim CurExprValue5 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "TDP disturbed"
			Dim CurExprValue1 As Boolean = Me.d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or Me.d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or Me.d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"
			Dim CurExprValue8 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "not passed"
			Dim CurExprValue6 As Boolean = Me.d54int_Reported_TDP_Direction.GetLatchedValue() = "against reference direction"
			Dim CurExprValue4 As Boolean = Me.d53in_Reported_TDP_Status.GetLatchedValue() = "not passed"
			' Copies are taken before any block runs, so every block in this pass tests the flags
			' as they stood at the start of the pass, even though each firing block rewrites all
			' nine.
			Dim ChgFlg22 As Boolean = ChgFlg2
			Dim ChgFlg72 As Boolean = ChgFlg7
			Dim ChgFlg32 As Boolean = ChgFlg3
			Dim ChgFlg92 As Boolean = ChgFlg9
			Dim ChgFlg52 As Boolean = ChgFlg5
			Dim ChgFlg12 As Boolean = ChgFlg1
			Dim ChgFlg82 As Boolean = ChgFlg8
			Dim ChgFlg62 As Boolean = ChgFlg6
			Dim ChgFlg42 As Boolean = ChgFlg4
			' Each block sets only its own flag, clears the other eight, clears OperatedStates and
			' makes one completion call. Only transitions guarded by this flag can then fire.
			' Because a firing block clears all the other flags, on the next pass only the flag of
			' the last block that fired can still be set.
			If (ChgFlg22 = True) And (CurExprValue2 = True) And (ExprValue22 = False) Then
				ChgFlg2 = True
				ChgFlg7 = False
				ChgFlg3 = False
				ChgFlg9 = False
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg4 = False
				OperatedStates = ""
				Call RtsRunToCompletion(l_RtsRunToCompletion, True)
			End If
			If (ChgFlg72 = True) And (CurExprValue7 = True) And (ExprValue72 = False) Then
				ChgFlg2 = False
				ChgFlg7 = True
				ChgFlg3 = False
				ChgFlg9 = False
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg4 = False
				OperatedStates = ""
				Call RtsRunToCompletion(l_RtsRunToCompletion, True)
			End If
			If (ChgFlg32 = True) And (CurExprValue3 = True) And (ExprValue32 = False) Then
				ChgFlg2 = False
				ChgFlg7 = False
				ChgFlg3 = True
				ChgFlg9 = False
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg4 = False
				OperatedStates = ""
				Call RtsRunToCompletion(l_RtsRunToCompletion, True)
			End If
			If (ChgFlg92 = True) And (CurExprValue9 = True) And (ExprValue92 = False) Then
				ChgFlg2 = False
				ChgFlg7 = False
				ChgFlg3 = False
				ChgFlg9 = True
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg4 = False
				OperatedStates = ""
				Call RtsRunToCompletion(l_RtsRunToCompletion, True)
			End If
			If (ChgFlg52 = True) And (CurExprValue5 = True) And (ExprValue52 = False) Then
				ChgFlg2 = False
				ChgFlg7 = False
				ChgFlg3 = False
				ChgFlg9 = False
				ChgFlg5 = True
				ChgFlg1 = False
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg4 = False
				OperatedStates = ""
				Call RtsRunToCompletion(l_RtsRunToCompletion, True)
			End If
			If (ChgFlg12 = True) And (CurExprValue1 = True) And (ExprValue12 = False) Then
				ChgFlg2 = False
				ChgFlg7 = False
				ChgFlg3 = False
				ChgFlg9 = False
				ChgFlg5 = False
				ChgFlg1 = True
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg4 = False
				OperatedStates = ""
				Call RtsRunToCompletion(l_RtsRunToCompletion, True)
			End If
			If (ChgFlg82 = True) And (CurExprValue8 = True) And (ExprValue82 = False) Then
				ChgFlg2 = False
				ChgFlg7 = False
				ChgFlg3 = False
				ChgFlg9 = False
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg8 = True
				ChgFlg6 = False
				ChgFlg4 = False
				OperatedStates = ""
				Call RtsRunToCompletion(l_RtsRunToCompletion, True)
			End If
			If (ChgFlg62 = True) And (CurExprValue6 = True) And (ExprValue62 = False) Then
				ChgFlg2 = False
				ChgFlg7 = False
				ChgFlg3 = False
				ChgFlg9 = False
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg8 = False
				ChgFlg6 = True
				ChgFlg4 = False
				OperatedStates = ""
				Call RtsRunToCompletion(l_RtsRunToCompletion, True)
			End If
			If (ChgFlg42 = True) And (CurExprValue4 = True) And (ExprValue42 = False) Then
				ChgFlg2 = False
				ChgFlg7 = False
				ChgFlg3 = False
				ChgFlg9 = False
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg4 = True
				OperatedStates = ""
				Call RtsRunToCompletion(l_RtsRunToCompletion, True)
			End If
		End While
		' Clears every flag so SenseTrigger sees no stale edge in completion calls made outside
		' this method.
		ChgFlg2 = False
		ChgFlg7 = False
		ChgFlg3 = False
		ChgFlg9 = False
		ChgFlg5 = False
		ChgFlg1 = False
		ChgFlg8 = False
		ChgFlg6 = False
		ChgFlg4 = False

	End Sub
	''' <summary>
	''' Guard test for every change transition. It returns True only when change events are active,
	''' the source state's id has not been entered or exited in this round, and the flag is set. For
	''' example, after NOT_PASSED to PASSED in the first call, PASSED's id is recorded, so the
	''' ChgFlg4 and ChgFlg5 blocks cannot leave PASSED in the same round.
	''' </summary>
	Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
		Dim ret As Boolean = False
		If ChangeEventActive Then
			If Not Me.OperatedStates.Contains(ThisState + "|") Then
				If ExprValue Then
					ret = True
				End If
			End If
		End If
		Return ret
	End Function
	''' <summary>
	''' Rising-edge test: (True, False) gives True, while (True, True), (False, False) and (False,
	''' True) give False.
	''' </summary>
	Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
		Dim ret As Boolean = False
		If (ExprValue = True) And (LastExprValue = False) Then
			ret = True
		End If
		Return ret
	End Function
	''' <summary>
	''' Or does not short-circuit, so all three ports are decremented on each call, and the result
	''' is True if any of them reported True.
	''' </summary>
	Public Function DecrementInPorts() As Boolean
		Dim ret As Boolean = False
		ret = ret Or Me.d50in_PDI_Connection_State.Decrement()
		ret = ret Or Me.d53in_Reported_TDP_Status.Decrement()
		ret = ret Or Me.d54int_Reported_TDP_Direction.Decrement()
		Return ret
	End Function
	''' <summary>
	''' Applies the same mask setting to all three input ports, so both reads of a guard in the
	''' replay loop see the ports in the same mode.
	''' </summary>
	Public Sub MaskInPorts(ByVal What As Boolean)
		Me.d50in_PDI_Connection_State.Mask(What)
		Me.d53in_Reported_TDP_Status.Mask(What)
		Me.d54int_Reported_TDP_Direction.Mask(What)
	End Sub
	''' <summary>
	''' SMQueueStep dispatches through this method, so an override changes which queue feeds the
	''' operations.
	''' </summary>
	Public Overridable Function GetQueue() As SMQueue
		Return TheQueue
	End Function

	Protected Class F_SCI_TDS_Report_TDPSMQueue
		Inherits SMSupport.SMQueue

		''' <summary>
		''' Records the sender on the target, then routes by message id. Only id 5 is handled: CType
		''' casts it to Start_Status_Report and throws InvalidCastException for any other type, and
		''' the call then runs RtsStart_Status_Report. Other ids are dropped with only the sender
		''' updated.
		''' </summary>
		Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
			Dim SCtarget As F_SCI_TDS_Report_TDP
			SCtarget = CType(Target, F_SCI_TDS_Report_TDP)
			SCtarget.Sender = Msg.GetSender
			Select Case Msg.GetId
				Case 5
					' define input parameters captured in the entry point message
					' define the input parameters used for code injection
					Dim MsgTyped As Start_Status_Report
					MsgTyped = CType(Msg, Start_Status_Report)
					' define the input parameters used for simple calls
					Call SCtarget.RtsStart_Status_Report()
			End Select
		End Sub

	End Class

	''' <summary>
	''' Adds no members to TypeConverterBase.
	''' </summary>
	Public Class TypeConverter : Inherits SMSupport.TypeConverterBase
	End Class
End Class
End Namespace

' Runs a two-level state machine: the top level follows an operating-state string and a
' critical-failure flag, and inside MONITOR_TIME_VALUES a sub-region times an inhibition period
' and a notification-of-availability period from wheel inputs, driving d14out_Monitoring_Time.
' Each SMQueueStep settles the initial default transition once, drains the message queue, and
' advances both timers through SMStep, where an elapsed timer fires its transition under the
' RtsBusy semaphore. It then calls RunChangeEvents, which turns rising edges of input expressions
' into ChgFlg flags and replays RtsRunToCompletion so that each flag can fire its transition.
' Every state entry or exit appends that state's id to OperatedStates, and SenseTrigger will not
' fire from a listed state, so one pass cannot move the same state twice. Entry and exit helpers
' start and stop the per-substate timers and return the sub-region to NotIn whenever
' MONITOR_TIME_VALUES is left.
Imports SMSupport
Imports SySimFWK
Imports EULYNX_Profile.Data_Types


Namespace Simulation_Package
''' <summary>
''' Inherits SMQueued so that SMQueueStep can drain the instance's own message queue before stepping
''' timers and evaluating change events.
''' </summary>
<System.ComponentModel.ToolboxItem(False)>Public Class F_Monitor_Time_Values
	Inherits SMSupport.SMQueued

	''' <summary>
	''' Every RtsEnter_ method calls EnterState on this object, so it must be assigned before the
	''' first step; a Nothing value would raise a NullReferenceException on the first state entry.
	''' </summary>
	Private WithEvents SimCore As OSimDeviceCore			' Here we will store the Instance Core Object of the model Instance
	' List of states in State Space
	Public Enum RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States
		RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NO_MONITORING
		RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME
		RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_NOTIFICATION_OF_AVAILABILITY
		RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NotIn_MONITOR_TIME_VALUES
	End Enum
	''' <summary>
	''' Top-region states; NotIn_F_Monitor_Time_Values is set at initialization and makes the first
	''' run-to-completion take the default transition.
	''' </summary>
	Public Enum RtsF_Monitor_Time_Values_States
		RtsF_Monitor_Time_Values_States_FALLBACK_MODE
		RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES
		RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE
		RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING
		RtsF_Monitor_Time_Values_States_NotIn_F_Monitor_Time_Values
	End Enum
	''' <summary>
	''' A sample class defining the model type TypeConverter which will manage the conversion of Complex data to string and vice versa
	''' </summary>
	Public Class TypeConverter
		Inherits SMSupport.TypeConverterBase
	End Class

	''' <summary>
	''' Active top-level state; RtsRunToCompletion reads it to pick which transitions may fire.
	''' </summary>
	Private RtsCurrent_F_Monitor_Time_Values As RtsF_Monitor_Time_Values_States			' Active state of region F_Monitor_Time_Values in Statemachine F_Monitor_Time_Values
	''' <summary>
	''' Active sub-region state; RtsExitSSOf_MONITOR_TIME_VALUES resets it to NotIn so the
	''' sub-region checks in RtsRunToCompletion cannot fire while the parent is inactive.
	''' </summary>
	Private RtsCurrent_MONITOR_TIME_VALUES As RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States			' Active state of region MONITOR_TIME_VALUES of state F_Monitor_Time_Values::MONITOR_TIME_VALUES
	''' <summary>
	''' Started on entry to MONITOR_INHIBITION_TIME with the D29 port value and stopped on its exit;
	''' SMStep steps it and fires its callback when it elapses.
	''' </summary>
	Private RtsAttMONITOR_INHIBITION_TIME_Timer1 As RtsTimer			' Attached Timer: F_Monitor_Time_Values::MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME
	''' <summary>
	''' Started on entry to MONITOR_NOTIFICATION_OF_AVAILABILITY with the D28 port value and stopped
	''' on its exit.
	''' </summary>
	Private RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1 As RtsTimer			' Attached Timer: F_Monitor_Time_Values::MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY
	''' <summary>
	''' Locked during SMGInitialize and around each timer-driven transition; SMQueueStep and
	''' RunChangeEvents in this class do not take it.
	''' </summary>
	Private RtsBusy As RtsSemaphore			' Semaphore for burst execution control
	''' <summary>
	''' Shared entry point used by SMStep; it forwards to the instance method that stops the timer,
	''' locks RtsBusy and runs the transition.
	''' </summary>
	Private Shared Sub RtsMONITOR_INHIBITION_TIME_Timer1_CallBack(ByRef pInstance As _
																 F_Monitor_Time_Values)
		pInstance.RtsMONITOR_INHIBITION_TIME_Timer1()
	End Sub
	Private Shared Sub RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1_CallBack(ByRef pInstance As _
																 F_Monitor_Time_Values)
		pInstance.RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1()
	End Sub
	''' <summary>
	''' Checks candidate transitions in a fixed order, sub-region first and then top region, fires
	''' the first one whose trigger holds, sets RetValue True and returns, so each call makes at
	''' most one transition. With ChangeEventsActive False every SenseTrigger returns False, leaving
	''' only the NotIn default transition able to fire.
	''' </summary>
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
		Dim ThisState As String
		' Business Body for (sub)state MONITOR_TIME_VALUES::NO_MONITORING
		If RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NO_MONITORING Then
			' The state id passed to SenseTrigger; if NO_MONITORING was already entered or exited
			' in this pass, its id is in OperatedStates and the transition is suppressed.
			ThisState = "edec4e9b-1f55-41c0-bacf-ea2347d3891c"
			' Rising edge of Last_Wheel_Out (ChgFlg5) with a nonzero notification delay. Example:
			' D28 latched at 5 and the wheel-out flag goes False to True, so the output is raised
			' and the notification timer starts with 5; with D28 at 0 the edge is ignored and the
			' state stays NO_MONITORING.
			If ((Me.D28in_Con_t_Delay_Of_Notification_Of_Availability.GetLatchedValue <> 0)) And SenseTrigger(Me.ChgFlg5, ChangeEventsActive, ThisState) Then
				'[condition: none]
				RtsExit_NO_MONITORING()
				' Actions performed on state transition: MONITOR_TIME_VALUES::NO_MONITORING -> MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY
				' Sort: Event
				' Trigger: none
				' Guard: none
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "5b12eabe-ad99-446c-b27f-3b691db2e664", 0, SimSupport.SimPrimitives.NullString)
				' The output is raised on the transition, before the entry action starts the
				' timer; it is lowered again by the timer transitions back to NO_MONITORING or
				' when MONITOR_TIME_VALUES is exited.
				Me.d14out_Monitoring_Time.SetValue(True)
				' MONITOR_TIME_VALUES::NO_MONITORING -> MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY
				RtsEnter_MONITOR_NOTIFICATION_OF_AVAILABILITY()
				' Returning right after one transition lets the caller's next call see the updated
				' state and OperatedStates.
				RetValue = True
				Exit Sub
			End If
		End If
		' Business Body for (sub)state MONITOR_TIME_VALUES::NO_MONITORING
		If RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NO_MONITORING Then
			ThisState = "edec4e9b-1f55-41c0-bacf-ea2347d3891c"
			' Requires Last_Wheel_Out currently False, a nonzero inhibition time, and a rising
			' edge of the Wheel_In, Wheel_Out or Undefined_Pattern pulse OR (ChgFlg6). Because the
			' block above is checked first, when both flags hold in one pass the move to
			' notification wins.
			If ((Me.d16in_Last_Wheel_Out.GetLatchedValue = False) And (Me.D29in_Con_t_Inhibition_Time.GetLatchedValue <> 0)) And SenseTrigger(Me.ChgFlg6, ChangeEventsActive, ThisState) Then
				'[condition: none]
				RtsExit_NO_MONITORING()
				' Actions performed on state transition: MONITOR_TIME_VALUES::NO_MONITORING -> MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME
				' Sort: Event
				' Trigger: none
				' Guard: none
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "08c44c4d-44f0-4bb3-b22a-3cc30518de12", 0, SimSupport.SimPrimitives.NullString)
				Me.d14out_Monitoring_Time.SetValue(True)
				' MONITOR_TIME_VALUES::NO_MONITORING -> MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME
				RtsEnter_MONITOR_INHIBITION_TIME()
				RetValue = True
				Exit Sub
			End If
		End If
		' Business Body for (sub)state MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME
		If RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME Then
			' Same id as the entry above, so a second transition out of this state in the same
			' pass is blocked.
			ThisState = "9d02f327-e36a-400f-ae75-782988a23148"
			' A rising Last_Wheel_Out edge (ChgFlg7) cuts the inhibition period short; the exit
			' stops the inhibition timer and the entry starts the notification timer, while the
			' output stays True because this transition does not touch it.
			If SenseTrigger(Me.ChgFlg7, ChangeEventsActive, ThisState) Then
				RtsExit_MONITOR_INHIBITION_TIME()
				' Actions performed on state transition: MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME -> MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY
				' Sort: Event
				' Trigger: none
				' Guard: none
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "2181ebea-5194-4953-bd8a-5a2ff70ae66f", 0, SimSupport.SimPrimitives.NullString)
				' MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME -> MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY
				RtsEnter_MONITOR_NOTIFICATION_OF_AVAILABILITY()
				RetValue = True
				Exit Sub
			End If
		End If
		' Business Body for (sub)state MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME
		If RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME Then
			ThisState = "9d02f327-e36a-400f-ae75-782988a23148"
			' Self-transition on a pulse edge while Last_Wheel_Out is False: the exit stops the
			' timer and the entry restarts it with the current D29 value, so each new pulse starts
			' the inhibition period over. It fires at most once per pass, because the exit puts
			' this state's id into OperatedStates.
			If ((Me.d16in_Last_Wheel_Out.GetLatchedValue = False)) And SenseTrigger(Me.ChgFlg8, ChangeEventsActive, ThisState) Then
				'[condition: none]
				RtsExit_MONITOR_INHIBITION_TIME()
				' Actions performed on state transition: MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME -> MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME
				' Sort: Event
				' Trigger: none
				' Guard: none
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "b62ec22a-dc37-47f1-8e34-a4475ec5d43f", 0, SimSupport.SimPrimitives.NullString)
				' MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME -> MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME
				RtsEnter_MONITOR_INHIBITION_TIME()
				RetValue = True
				Exit Sub
			End If
		End If
		' Business Body for (sub)state MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY
		If RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_NOTIFICATION_OF_AVAILABILITY Then
			ThisState = "ea751c8f-b208-480a-9fa3-b68a9d6ecd50"
			' Any pulse edge (ChgFlg9) ends notification early and starts inhibition; there is no
			' D29 guard here, so the inhibition timer is started with whatever D29 holds,
			' including 0.
			If SenseTrigger(Me.ChgFlg9, ChangeEventsActive, ThisState) Then
				RtsExit_MONITOR_NOTIFICATION_OF_AVAILABILITY()
				' Actions performed on state transition: MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY -> MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME
				' Sort: Event
				' Trigger: none
				' Guard: none
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "5896c445-fba8-4d8b-b4e3-2fb16912f9af", 0, SimSupport.SimPrimitives.NullString)
				' MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY -> MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME
				RtsEnter_MONITOR_INHIBITION_TIME()
				RetValue = True
				Exit Sub
			End If
		End If

		' Business Body for (sub)state F_Monitor_Time_Values::FALLBACK_MODE
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_FALLBACK_MODE Then
			' Top-region checks run after the sub-region checks, so in one call a sub-region move
			' takes priority over a top-level move.
			ThisState = "641fc76e-7b28-4463-81cb-9d089b3b4539"
			' FALLBACK_MODE is left only when the operating-state string becomes "BOOTING"
			' (ChgFlg1).
			If SenseTrigger(Me.ChgFlg1, ChangeEventsActive, ThisState) Then
				RtsExit_FALLBACK_MODE()
				' Actions performed on state transition: F_Monitor_Time_Values::FALLBACK_MODE -> F_Monitor_Time_Values::WAITING_FOR_FINISH_BOOTING
				' Sort: Event
				' Trigger: none
				' Guard: none
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "058963e9-4247-4a75-ba5b-740515c3ea9d", 0, SimSupport.SimPrimitives.NullString)
				' F_Monitor_Time_Values::FALLBACK_MODE -> F_Monitor_Time_Values::WAITING_FOR_FINISH_BOOTING
				RtsEnter_WAITING_FOR_FINISH_BOOTING()
				RetValue = True
				Exit Sub
			End If
		End If
		' No trigger is needed here, so this fires even with change events off; it is how the
		' first run-to-completion loop in SMQueueStep reaches WAITING_FOR_FINISH_BOOTING, and the
		' next call then returns False.
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_NotIn_F_Monitor_Time_Values Then
			ThisState = "f9670a59-c0b1-4c2a-b458-988d6769c76a"
			' Actions performed on default state transition: F_Monitor_Time_Values fork to F_Monitor_Time_Values::WAITING_FOR_FINISH_BOOTING
			' Sort: Default
			' Trigger: none
			' Guard: none
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateEnter, "f9670a59-c0b1-4c2a-b458-988d6769c76a", 0, SimSupport.SimPrimitives.NullString)
			' The default pseudo-state is reported as entered and exited with the same id so the
			' simulator sees a complete default transition.
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateExit, ThisState, 0, SimSupport.SimPrimitives.NullString)
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "a6e2a5a9-fed7-4e6e-b9e9-705f63cbd001", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_WAITING_FOR_FINISH_BOOTING()
			RetValue = True
			Exit Sub
		End If

		' Business Body for (sub)state F_Monitor_Time_Values::MONITOR_TIME_VALUES
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES Then
			ThisState = "752181d3-73c8-42a4-bdb4-5feca5fb52b8"
			' Critical failure rising (ChgFlg2) moves to TECHNICAL_DISTURBANCE;
			' RtsExit_MONITOR_TIME_VALUES also exits the active substate, stops its timer and
			' lowers the output.
			If SenseTrigger(Me.ChgFlg2, ChangeEventsActive, ThisState) Then
				RtsExit_MONITOR_TIME_VALUES()
				' Actions performed on state transition: F_Monitor_Time_Values::MONITOR_TIME_VALUES -> F_Monitor_Time_Values::TECHNICAL_DISTURBANCE
				' Sort: Event
				' Trigger: none
				' Guard: none
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "33d82c53-8d2a-4ee1-ab5e-6e7638615d8e", 0, SimSupport.SimPrimitives.NullString)
				' F_Monitor_Time_Values::MONITOR_TIME_VALUES -> F_Monitor_Time_Values::TECHNICAL_DISTURBANCE
				RtsEnter_TECHNICAL_DISTURBANCE()
				RetValue = True
				Exit Sub
			End If
		End If
		' Business Body for (sub)state F_Monitor_Time_Values::MONITOR_TIME_VALUES
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES Then
			ThisState = "752181d3-73c8-42a4-bdb4-5feca5fb52b8"
			' ChgFlg3 is the edge of the operating state becoming "BOOTING" or
			' "NO_OPERATING_VOLTAGE".
			If SenseTrigger(Me.ChgFlg3, ChangeEventsActive, ThisState) Then
				RtsExit_MONITOR_TIME_VALUES()
				' Actions performed on state transition: F_Monitor_Time_Values::MONITOR_TIME_VALUES -> F_Monitor_Time_Values::WAITING_FOR_FINISH_BOOTING
				' Sort: Event
				' Trigger: none
				' Guard: none
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "d7e3d7c2-577d-42e8-b2e9-423f4b08322b", 0, SimSupport.SimPrimitives.NullString)
				' F_Monitor_Time_Values::MONITOR_TIME_VALUES -> F_Monitor_Time_Values::WAITING_FOR_FINISH_BOOTING
				RtsEnter_WAITING_FOR_FINISH_BOOTING()
				RetValue = True
				Exit Sub
			End If
		End If
		' Business Body for (sub)state F_Monitor_Time_Values::MONITOR_TIME_VALUES
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES Then
			ThisState = "752181d3-73c8-42a4-bdb4-5feca5fb52b8"
			' ChgFlg4 is the edge of the operating state becoming "FALLBACK_MODE". When several of
			' these three flags are set in one pass, the first block wins and the rest are blocked
			' because MONITOR_TIME_VALUES is now in OperatedStates.
			If SenseTrigger(Me.ChgFlg4, ChangeEventsActive, ThisState) Then
				RtsExit_MONITOR_TIME_VALUES()
				' Actions performed on state transition: F_Monitor_Time_Values::MONITOR_TIME_VALUES -> F_Monitor_Time_Values::FALLBACK_MODE
				' Sort: Event
				' Trigger: none
				' Guard: none
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "09902a35-b783-4e8b-b9b6-89a6b7b5d082", 0, SimSupport.SimPrimitives.NullString)
				' F_Monitor_Time_Values::MONITOR_TIME_VALUES -> F_Monitor_Time_Values::FALLBACK_MODE
				RtsEnter_FALLBACK_MODE()
				RetValue = True
				Exit Sub
			End If
		End If

		' Business Body for (sub)state F_Monitor_Time_Values::TECHNICAL_DISTURBANCE
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE Then
			ThisState = "981bd2bd-d4ed-4efe-a444-5e69bcc0923c"
			' ChgFlg10 tracks the same "FALLBACK_MODE" edge as ChgFlg4, but fires from
			' TECHNICAL_DISTURBANCE.
			If SenseTrigger(Me.ChgFlg10, ChangeEventsActive, ThisState) Then
				RtsExit_TECHNICAL_DISTURBANCE()
				' Actions performed on state transition: F_Monitor_Time_Values::TECHNICAL_DISTURBANCE -> F_Monitor_Time_Values::FALLBACK_MODE
				' Sort: Event
				' Trigger: none
				' Guard: none
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "fd0fa81e-28ca-4064-83ea-e2ccf44c3543", 0, SimSupport.SimPrimitives.NullString)
				' F_Monitor_Time_Values::TECHNICAL_DISTURBANCE -> F_Monitor_Time_Values::FALLBACK_MODE
				RtsEnter_FALLBACK_MODE()
				RetValue = True
				Exit Sub
			End If
		End If
		' Business Body for (sub)state F_Monitor_Time_Values::TECHNICAL_DISTURBANCE
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE Then
			ThisState = "981bd2bd-d4ed-4efe-a444-5e69bcc0923c"
			' ChgFlg11 is the rising edge of Not critical-failure, i.e. the failure clearing;
			' re-entry uses the default path so the sub-region restarts at NO_MONITORING.
			If SenseTrigger(Me.ChgFlg11, ChangeEventsActive, ThisState) Then
				RtsExit_TECHNICAL_DISTURBANCE()
				' Actions performed on state transition: F_Monitor_Time_Values::TECHNICAL_DISTURBANCE -> F_Monitor_Time_Values::MONITOR_TIME_VALUES
				' Sort: Event
				' Trigger: none
				' Guard: none
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "b6318684-7931-4ec9-8fbc-96ca1028dc1d", 0, SimSupport.SimPrimitives.NullString)
				' F_Monitor_Time_Values::TECHNICAL_DISTURBANCE -> F_Monitor_Time_Values::MONITOR_TIME_VALUES
				RtsDefault_MONITOR_TIME_VALUES()
				RetValue = True
				Exit Sub
			End If
		End If

		' Business Body for (sub)state F_Monitor_Time_Values::WAITING_FOR_FINISH_BOOTING
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING Then
			ThisState = "f36b0177-d1ca-416c-9941-f4e97f505bec"
			' On the "INITIALISING" edge with the critical failure latched True, booting ends in
			' TECHNICAL_DISTURBANCE. This block must stay ahead of the next one, which has the
			' same trigger and no guard and would otherwise always win.
			If SenseTrigger(Me.ChgFlg12, ChangeEventsActive, ThisState) And Me.D32in_Critical_Failure_TVPS.GetLatchedValue Then
				RtsExit_WAITING_FOR_FINISH_BOOTING()
				' Actions performed on state transition: F_Monitor_Time_Values::WAITING_FOR_FINISH_BOOTING -> F_Monitor_Time_Values::TECHNICAL_DISTURBANCE
				' Sort: Event
				' Trigger: none
				' Guard: [F_Monitor_Time_Values::WAITING_FOR_FINISH_BOOTING::Critical_Failure_TVPS]
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "93583025-7016-48f4-99c8-232925a45759", 0, SimSupport.SimPrimitives.NullString)
				' Two action notifications are sent: the shared trigger action, then the action
				' specific to this branch.
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "dc1fefb4-3f37-4fc2-b02f-cb8910e7e54a", 0, SimSupport.SimPrimitives.NullString)
				' F_Monitor_Time_Values::WAITING_FOR_FINISH_BOOTING -> F_Monitor_Time_Values::TECHNICAL_DISTURBANCE
				RtsEnter_TECHNICAL_DISTURBANCE()
				RetValue = True
				Exit Sub
			End If
		End If
		' Business Body for (sub)state F_Monitor_Time_Values::WAITING_FOR_FINISH_BOOTING
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING Then
			ThisState = "f36b0177-d1ca-416c-9941-f4e97f505bec"
			' Reached with the same ChgFlg12 edge only when the guard above was False, so booting
			' ends in MONITOR_TIME_VALUES.
			If SenseTrigger(Me.ChgFlg12, ChangeEventsActive, ThisState) Then
				RtsExit_WAITING_FOR_FINISH_BOOTING()
				' Actions performed on state transition: F_Monitor_Time_Values::WAITING_FOR_FINISH_BOOTING -> F_Monitor_Time_Values::MONITOR_TIME_VALUES
				' Sort: Event
				' Trigger: none
				' Guard: none
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "93583025-7016-48f4-99c8-232925a45759", 0, SimSupport.SimPrimitives.NullString)
				' The shared trigger action is reported again here, since the guarded branch above
				' did not fire and so did not report it.
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "ce78c3df-5876-43ed-a86d-5c87d8c4bdbd", 0, SimSupport.SimPrimitives.NullString)
				RtsDefault_MONITOR_TIME_VALUES()
				RetValue = True
				Exit Sub
			End If
		End If

		' No candidate held; callers loop or replay until this is returned.
		RetValue = False
	End Sub
	''' <summary>
	''' Registers the instance and resets it to the not-started configuration; SMQueueStep's first
	''' call depends on both regions being NotIn so that the default transition fires.
	''' </summary>
	Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
		SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimSupport.SimPrimitives.SimInitialize()
		CurrentTime = New SMSupport.Time()
		' Registers the inject, get-attribute and set-attribute callbacks so the simulator can
		' read and write the state fields by name.
		SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifySimInitialize, "9377e9f1-1eba-4a32-b4ee-e1c47be4416c", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
		' Create Run Time Semaphore
		SMSupport.RtsBase.RtsCreateSemaphore(Me.RtsBusy)
		' The semaphore is held while timers and state fields are set up, so a timer callback
		' cannot run a transition against a half-initialized instance.
		SMSupport.RtsBase.RtsLock(Me.RtsBusy)
		' Create Run Time Timer(s)
		SMSupport.RtsBase.RtsCreateTimer(Me.RtsAttMONITOR_INHIBITION_TIME_Timer1)
		SMSupport.RtsBase.RtsCreateTimer(Me.RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1)
		' State Machine Initialization Section
		Me.RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_NotIn_F_Monitor_Time_Values
		' Both regions start at NotIn; the sub-region stays there until MONITOR_TIME_VALUES is
		' entered through RtsDefault_MONITOR_TIME_VALUES.
		Me.RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NotIn_MONITOR_TIME_VALUES
		' Release semaphore just created
		SMSupport.RtsBase.RtsUnlock(Me.RtsBusy)
	End Sub

	Public Sub SMGTerminate()
		' Only removes the registration; any timer still running is left as it is.
		SimSupport.SimPrimitives.RtsUnregister(Me)
	End Sub

	''' <summary>
	''' Each RtsEnter_ method records the id in OperatedStates, notifies the simulator and SimCore,
	''' then sets the current-state field, so the field changes only after the notifications are
	''' sent.
	''' </summary>
	Private Sub RtsEnter_FALLBACK_MODE()
		' The Contains check keeps each id in the list once even when a state is entered and
		' exited in the same pass.
		If Not (OperatedStates.Contains("641fc76e-7b28-4463-81cb-9d089b3b4539|")) Then
			OperatedStates = OperatedStates & ("641fc76e-7b28-4463-81cb-9d089b3b4539|")
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateEnter, "641fc76e-7b28-4463-81cb-9d089b3b4539", 0, SimSupport.SimPrimitives.NullString)
		Me.SimCore.EnterState("641fc76e-7b28-4463-81cb-9d089b3b4539", "FALLBACK_MODE")
		RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_FALLBACK_MODE
	End Sub

	''' <summary>
	''' Sets only the top-region field; callers go through RtsDefault_MONITOR_TIME_VALUES so the
	''' sub-region is entered right after.
	''' </summary>
	Private Sub RtsEnter_MONITOR_TIME_VALUES()
		If Not (OperatedStates.Contains("752181d3-73c8-42a4-bdb4-5feca5fb52b8|")) Then
			OperatedStates = OperatedStates & ("752181d3-73c8-42a4-bdb4-5feca5fb52b8|")
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateEnter, "752181d3-73c8-42a4-bdb4-5feca5fb52b8", 0, SimSupport.SimPrimitives.NullString)
		Me.SimCore.EnterState("752181d3-73c8-42a4-bdb4-5feca5fb52b8", "MONITOR_TIME_VALUES")
		RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES
	End Sub

	Private Sub RtsEnter_TECHNICAL_DISTURBANCE()
		If Not (OperatedStates.Contains("981bd2bd-d4ed-4efe-a444-5e69bcc0923c|")) Then
			OperatedStates = OperatedStates & ("981bd2bd-d4ed-4efe-a444-5e69bcc0923c|")
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateEnter, "981bd2bd-d4ed-4efe-a444-5e69bcc0923c", 0, SimSupport.SimPrimitives.NullString)
		Me.SimCore.EnterState("981bd2bd-d4ed-4efe-a444-5e69bcc0923c", "TECHNICAL_DISTURBANCE")
		RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE
	End Sub

	Private Sub RtsEnter_WAITING_FOR_FINISH_BOOTING()
		If Not (OperatedStates.Contains("f36b0177-d1ca-416c-9941-f4e97f505bec|")) Then
			OperatedStates = OperatedStates & ("f36b0177-d1ca-416c-9941-f4e97f505bec|")
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateEnter, "f36b0177-d1ca-416c-9941-f4e97f505bec", 0, SimSupport.SimPrimitives.NullString)
		Me.SimCore.EnterState("f36b0177-d1ca-416c-9941-f4e97f505bec", "WAITING_FOR_FINISH_BOOTING")
		RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING
	End Sub

	''' <summary>
	''' Entered from the default path and from both timer transitions; it has no timer, so the
	''' sub-region waits here for an input edge.
	''' </summary>
	Private Sub RtsEnter_NO_MONITORING()
		If Not (OperatedStates.Contains("edec4e9b-1f55-41c0-bacf-ea2347d3891c|")) Then
			OperatedStates = OperatedStates & ("edec4e9b-1f55-41c0-bacf-ea2347d3891c|")
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateEnter, "edec4e9b-1f55-41c0-bacf-ea2347d3891c", 0, SimSupport.SimPrimitives.NullString)
		Me.SimCore.EnterState("edec4e9b-1f55-41c0-bacf-ea2347d3891c", "MONITOR_TIME_VALUES::NO_MONITORING")
		RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NO_MONITORING
	End Sub

	Private Sub RtsEnter_MONITOR_INHIBITION_TIME()
		If Not (OperatedStates.Contains("9d02f327-e36a-400f-ae75-782988a23148|")) Then
			OperatedStates = OperatedStates & ("9d02f327-e36a-400f-ae75-782988a23148|")
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateEnter, "9d02f327-e36a-400f-ae75-782988a23148", 0, SimSupport.SimPrimitives.NullString)
		Me.SimCore.EnterState("9d02f327-e36a-400f-ae75-782988a23148", "MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME")
		RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME
		' The timer duration is read from the D29 port at entry time; changing D29 later does not
		' affect the running period until the state is entered again.
		SMSupport.RtsBase.RtsStartTimer(Me.RtsAttMONITOR_INHIBITION_TIME_Timer1, Me.D29in_Con_t_Inhibition_Time.GetLatchedValue, Me.CurrentTime)
	End Sub

	Private Sub RtsEnter_MONITOR_NOTIFICATION_OF_AVAILABILITY()
		If Not (OperatedStates.Contains("ea751c8f-b208-480a-9fa3-b68a9d6ecd50|")) Then
			OperatedStates = OperatedStates & ("ea751c8f-b208-480a-9fa3-b68a9d6ecd50|")
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateEnter, "ea751c8f-b208-480a-9fa3-b68a9d6ecd50", 0, SimSupport.SimPrimitives.NullString)
		Me.SimCore.EnterState("ea751c8f-b208-480a-9fa3-b68a9d6ecd50", "MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY")
		RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_NOTIFICATION_OF_AVAILABILITY
		' Duration taken from the D28 port at entry, the same value that guarded the transition
		' from NO_MONITORING.
		SMSupport.RtsBase.RtsStartTimer(Me.RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1, Me.D28in_Con_t_Delay_Of_Notification_Of_Availability.GetLatchedValue, Me.CurrentTime)
	End Sub

	''' <summary>
	''' Each RtsExit_ method acts only if its state is the active one, so calling it for an inactive
	''' state is a no-op; RtsExitSSOf_MONITOR_TIME_VALUES relies on this when it dispatches to the
	''' substate exits.
	''' </summary>
	Private Sub RtsExit_FALLBACK_MODE()
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_FALLBACK_MODE Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateExit, "641fc76e-7b28-4463-81cb-9d089b3b4539", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_FALLBACK_MODE()
		End If
	End Sub

	''' <summary>
	''' Exit order is notify, exit the substate (which stops its timer and resets the sub-region to
	''' NotIn), then lower the output.
	''' </summary>
	Private Sub RtsExit_MONITOR_TIME_VALUES()
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateExit, "752181d3-73c8-42a4-bdb4-5feca5fb52b8", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_MONITOR_TIME_VALUES()
			' Lowering the output here covers every way out of MONITOR_TIME_VALUES, including
			' leaves from NO_MONITORING where the output is already False.
			Me.d14out_Monitoring_Time.SetValue(False)
		End If
	End Sub

	Private Sub RtsExit_TECHNICAL_DISTURBANCE()
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateExit, "981bd2bd-d4ed-4efe-a444-5e69bcc0923c", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_TECHNICAL_DISTURBANCE()
		End If
	End Sub

	Private Sub RtsExit_WAITING_FOR_FINISH_BOOTING()
		If RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateExit, "f36b0177-d1ca-416c-9941-f4e97f505bec", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
		End If
	End Sub

	''' <summary>
	''' Substate exits do not change RtsCurrent_MONITOR_TIME_VALUES; the following entry, or
	''' RtsExitSSOf_MONITOR_TIME_VALUES, overwrites it.
	''' </summary>
	Private Sub RtsExit_NO_MONITORING()
		If RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NO_MONITORING Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateExit, "edec4e9b-1f55-41c0-bacf-ea2347d3891c", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_NO_MONITORING()
		End If
	End Sub

	Private Sub RtsExit_MONITOR_INHIBITION_TIME()
		If RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateExit, "9d02f327-e36a-400f-ae75-782988a23148", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_MONITOR_INHIBITION_TIME()
			' Stopping the timer after the exit bookkeeping means a timer can never outlive the
			' state it belongs to.
			SMSupport.RtsBase.RtsStopTimer(Me.RtsAttMONITOR_INHIBITION_TIME_Timer1)
		End If
	End Sub

	Private Sub RtsExit_MONITOR_NOTIFICATION_OF_AVAILABILITY()
		If RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_NOTIFICATION_OF_AVAILABILITY Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateExit, "ea751c8f-b208-480a-9fa3-b68a9d6ecd50", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_MONITOR_NOTIFICATION_OF_AVAILABILITY()
			SMSupport.RtsBase.RtsStopTimer(Me.RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1)
		End If
	End Sub

	''' <summary>
	''' Default entry into MONITOR_TIME_VALUES: the parent is entered before the child, so the
	''' top-region field is set before NO_MONITORING is entered.
	''' </summary>
	Private Sub RtsDefault_MONITOR_TIME_VALUES()
		' The default pseudo-state is announced as entered and exited with the same id, in the
		' same way as the top-level default transition.
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateEnter, "2d4a1eb6-2551-47e7-b7da-0694e97de22b", 0, SimSupport.SimPrimitives.NullString)
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyStateExit, "2d4a1eb6-2551-47e7-b7da-0694e97de22b", 0, SimSupport.SimPrimitives.NullString)
		RtsEnter_MONITOR_TIME_VALUES()
		' default for orthogonal region in: F_Monitor_Time_Values::MONITOR_TIME_VALUES
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "691b43e6-1733-4633-862a-fe5768b64f5f", 0, SimSupport.SimPrimitives.NullString)
		RtsEnter_NO_MONITORING()
	End Sub

	Private Shared Sub RtsInjectEvent(ByRef RetValue As System.Int32, ByRef TheEvent As System.String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Monitor_Time_Values)
	End Sub

	''' <summary>
	''' Serves name-based reads from the simulator. Known field names are converted to text with the
	''' type name given and the converter's result code is passed back; the $ names fill Value
	''' directly and return 0, and an unknown name returns 0 with Value unchanged.
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(ByRef RetValue As System.Int32, ByRef Name As System.String, ByRef Value As System.String, ByVal buflen As System.Int32, ByRef pInstance As F_Monitor_Time_Values)
		Dim Ret_Val As Int32 = 0
		If Name = "RtsCurrent_F_Monitor_Time_Values" Then _
			Ret_Val = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Monitor_Time_Values,
									  "RtsF_Monitor_Time_Values_States")
		If Name = "RtsCurrent_MONITOR_TIME_VALUES" Then _
			Ret_Val = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITOR_TIME_VALUES,
									  "RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States")
		If Name = "RtsBusy" Then _
			Ret_Val = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy,
									  "SMSupport.RtsSemaphore")
		If Name = "RtsCurrent_F_Monitor_Time_Values" Then _
			Ret_Val = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Monitor_Time_Values,
									  "RtsF_Monitor_Time_Values_States")
		If Name = "RtsCurrent_MONITOR_TIME_VALUES" Then _
			Ret_Val = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITOR_TIME_VALUES,
									  "RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States")
		If Name = "RtsBusy" Then _
			Ret_Val = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy,
									  "SMSupport.RtsSemaphore")
		' $ClassID and $Model return the same ids used during registration and SimSetModelId in
		' SMGInitialize.
		If Name = "$ClassID" Then Value = "9377e9f1-1eba-4a32-b4ee-e1c47be4416c"
		If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		If Name = "$AttributeNames" Then
			' The list is a count followed by pipe-separated names; the six entries name each of
			' the three fields twice, matching the repeated checks above.
			Value = "6"
			Value += "|RtsCurrent_F_Monitor_Time_Values"
			Value += "|RtsCurrent_MONITOR_TIME_VALUES"
			Value += "|RtsBusy"
			Value += "|RtsCurrent_F_Monitor_Time_Values"
			Value += "|RtsCurrent_MONITOR_TIME_VALUES"
			Value += "|RtsBusy"
		End If
		RetValue = Ret_Val
	End Sub

	''' <summary>
	''' Writes parse the text straight into the field, so setting a state here runs no entry or exit
	''' actions: timers, OperatedStates and the output port are left untouched.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue(ByRef RetValue As System.Int32, ByRef Name As System.String, ByRef Value As System.String, ByRef pInstance As F_Monitor_Time_Values)
		Dim Ret_Val As Int32 = 0
		If Name = "RtsCurrent_F_Monitor_Time_Values" Then _
			Ret_Val = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Monitor_Time_Values, Value, "RtsF_Monitor_Time_Values_States",
									 GetType(F_Monitor_Time_Values.RtsF_Monitor_Time_Values_States))
		If Name = "RtsCurrent_MONITOR_TIME_VALUES" Then _
			Ret_Val = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_MONITOR_TIME_VALUES, Value, "RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States",
									 GetType(F_Monitor_Time_Values.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States))
		If Name = "RtsBusy" Then _
			Ret_Val = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore",
									 GetType(SMSupport.RtsSemaphore))
		RetValue = Ret_Val
	End Sub

	''' <summary>
	''' Runs on the timer's expiry: stops the timer, takes RtsBusy, applies the timer transition,
	''' then keeps calling RtsRunToCompletion until it returns False before releasing the lock.
	''' </summary>
	Private Sub RtsMONITOR_INHIBITION_TIME_Timer1()
		SMSupport.RtsBase.RtsStopTimer(Me.RtsAttMONITOR_INHIBITION_TIME_Timer1)
		Dim RetVal As Boolean = False
		SMSupport.RtsBase.RtsLock(Me.RtsBusy)
		Me.RtsMONITOR_INHIBITION_TIME_Timer1_In_F_Monitor_Time_Values(RetVal)
		' Forcing True guarantees at least one run-to-completion call even when the timer found no
		' matching state; with change events off, only a pending default transition can fire
		' there.
		RetVal = True
		While RetVal
			Me.RtsRunToCompletion(RetVal)
		End While
		SMSupport.RtsBase.RtsUnlock(Me.RtsBusy)
	End Sub

	Private Sub RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1()
		SMSupport.RtsBase.RtsStopTimer(Me.RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1)
		Dim RetVal As Boolean = False
		SMSupport.RtsBase.RtsLock(Me.RtsBusy)
		Me.RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1_In_F_Monitor_Time_Values(RetVal)
		RetVal = True
		While RetVal
			Me.RtsRunToCompletion(RetVal)
		End While
		SMSupport.RtsBase.RtsUnlock(Me.RtsBusy)
	End Sub

	''' <summary>
	''' First level of the timer dispatch: the timer transition applies only while the top region is
	''' MONITOR_TIME_VALUES, so an expiry that arrives after the parent was left does nothing.
	''' </summary>
	Private Sub RtsMONITOR_INHIBITION_TIME_Timer1_In_F_Monitor_Time_Values(ByRef RetValue As Boolean)
		' MONITOR_INHIBITION_TIME_Timer1 is attached to F_Monitor_Time_Values::MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME
		' TimerAction() on level: MONITOR_TIME_VALUES
		If Me.RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES Then
			Me.RtsMONITOR_INHIBITION_TIME_Timer1_In_MONITOR_TIME_VALUES(RetValue)
			If RetValue Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub

	''' <summary>
	''' Second level: moves MONITOR_INHIBITION_TIME back to NO_MONITORING and lowers the output,
	''' ending the inhibition period.
	''' </summary>
	Private Sub RtsMONITOR_INHIBITION_TIME_Timer1_In_MONITOR_TIME_VALUES(ByRef RetValue As Boolean)
		' MONITOR_INHIBITION_TIME_Timer1 is attached to F_Monitor_Time_Values::MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME
		' TimerAction() on level: MONITOR_INHIBITION_TIME
		If Me.RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME Then
			Me.RtsExit_MONITOR_INHIBITION_TIME()
			' Actions performed on state transition: MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME -> MONITOR_TIME_VALUES::NO_MONITORING
			' Sort: Timer
			' Trigger: none
			' Guard: none
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "f8524d3a-7b32-434f-a30a-70fc7b4a4238", 0, SimSupport.SimPrimitives.NullString)
			Me.d14out_Monitoring_Time.SetValue(False)
			' MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME -> MONITOR_TIME_VALUES::NO_MONITORING
			Me.RtsEnter_NO_MONITORING()
			RetValue = True
			Exit Sub
		End If
		RetValue = False
	End Sub

	''' <summary>
	''' Same two-level dispatch for the notification timer, applied only while the top region is
	''' MONITOR_TIME_VALUES.
	''' </summary>
	Private Sub RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1_In_F_Monitor_Time_Values(ByRef RetValue As Boolean)
		' MONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1 is attached to F_Monitor_Time_Values::MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY
		' TimerAction() on level: MONITOR_TIME_VALUES
		If Me.RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES Then
			Me.RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1_In_MONITOR_TIME_VALUES(RetValue)
			If RetValue Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub

	''' <summary>
	''' Moves MONITOR_NOTIFICATION_OF_AVAILABILITY back to NO_MONITORING and lowers the output once
	''' the notification delay has run out.
	''' </summary>
	Private Sub RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1_In_MONITOR_TIME_VALUES(ByRef RetValue As Boolean)
		' MONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1 is attached to F_Monitor_Time_Values::MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY
		' TimerAction() on level: MONITOR_NOTIFICATION_OF_AVAILABILITY
		If Me.RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_NOTIFICATION_OF_AVAILABILITY Then
			Me.RtsExit_MONITOR_NOTIFICATION_OF_AVAILABILITY()
			' Actions performed on state transition: MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY -> MONITOR_TIME_VALUES::NO_MONITORING
			' Sort: Timer
			' Trigger: none
			' Guard: none
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyActionEnter, "699b8962-0062-4b72-80e6-378f37c27d45", 0, SimSupport.SimPrimitives.NullString)
			Me.d14out_Monitoring_Time.SetValue(False)
			' MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY -> MONITOR_TIME_VALUES::NO_MONITORING
			Me.RtsEnter_NO_MONITORING()
			RetValue = True
			Exit Sub
		End If
		RetValue = False
	End Sub

	''' <summary>
	''' Each RtsExitSSOf_ method adds the state id to OperatedStates, so an exited state cannot fire
	''' again later in the same pass.
	''' </summary>
	Private Sub RtsExitSSOf_FALLBACK_MODE()
		If Not (OperatedStates.Contains("641fc76e-7b28-4463-81cb-9d089b3b4539|")) Then
			OperatedStates = OperatedStates & ("641fc76e-7b28-4463-81cb-9d089b3b4539|")
		End If
	End Sub

	''' <summary>
	''' Exits whichever substate is active, stopping its timer, then parks the sub-region at NotIn
	''' so its checks in RtsRunToCompletion stay inert until the next default entry.
	''' </summary>
	Private Sub RtsExitSSOf_MONITOR_TIME_VALUES()
		If Not (OperatedStates.Contains("752181d3-73c8-42a4-bdb4-5feca5fb52b8|")) Then
			OperatedStates = OperatedStates & ("752181d3-73c8-42a4-bdb4-5feca5fb52b8|")
		End If
		Select Case RtsCurrent_MONITOR_TIME_VALUES
			Case RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NO_MONITORING
				Me.RtsExit_NO_MONITORING()
			Case RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME
				Me.RtsExit_MONITOR_INHIBITION_TIME()
			Case RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_NOTIFICATION_OF_AVAILABILITY
				Me.RtsExit_MONITOR_NOTIFICATION_OF_AVAILABILITY()
		End Select
		RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NotIn_MONITOR_TIME_VALUES
	End Sub

	Private Sub RtsExitSSOf_TECHNICAL_DISTURBANCE()
		If Not (OperatedStates.Contains("981bd2bd-d4ed-4efe-a444-5e69bcc0923c|")) Then
			OperatedStates = OperatedStates & ("981bd2bd-d4ed-4efe-a444-5e69bcc0923c|")
		End If
	End Sub

	Private Sub RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
		If Not (OperatedStates.Contains("f36b0177-d1ca-416c-9941-f4e97f505bec|")) Then
			OperatedStates = OperatedStates & ("f36b0177-d1ca-416c-9941-f4e97f505bec|")
		End If
	End Sub

	Private Sub RtsExitSSOf_NO_MONITORING()
		If Not (OperatedStates.Contains("edec4e9b-1f55-41c0-bacf-ea2347d3891c|")) Then
			OperatedStates = OperatedStates & ("edec4e9b-1f55-41c0-bacf-ea2347d3891c|")
		End If
	End Sub

	Private Sub RtsExitSSOf_MONITOR_INHIBITION_TIME()
		If Not (OperatedStates.Contains("9d02f327-e36a-400f-ae75-782988a23148|")) Then
			OperatedStates = OperatedStates & ("9d02f327-e36a-400f-ae75-782988a23148|")
		End If
	End Sub

	Private Sub RtsExitSSOf_MONITOR_NOTIFICATION_OF_AVAILABILITY()
		If Not (OperatedStates.Contains("ea751c8f-b208-480a-9fa3-b68a9d6ecd50|")) Then
			OperatedStates = OperatedStates & ("ea751c8f-b208-480a-9fa3-b68a9d6ecd50|")
		End If
	End Sub

	''' <summary>
	''' Advances both timers to the new time, fires the callback of any that elapsed, and reports in
	''' TTL how long the caller may wait before the next step is needed.
	''' </summary>
	Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		Dim NewTTL As SMSupport.Duration
		' Upper bound on the returned TTL when no timer is running or both are further off.
		NewTTL = 10000.0
		CurrentTime = NewCurrentTime
		' Both timers are stepped before either expiry is handled, so they are judged against the
		' same CurrentTime.
		Me.RtsAttMONITOR_INHIBITION_TIME_Timer1.TStep(Me.CurrentTime)
		Me.RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1.TStep(Me.CurrentTime)
		If RtsAttMONITOR_INHIBITION_TIME_Timer1.HasElapsed Then
			' The timer is stopped before the callback so that HasElapsed does not report it
			' again; the callback's own RtsStopTimer repeats the stop.
			RtsAttMONITOR_INHIBITION_TIME_Timer1.TStop()
			RtsMONITOR_INHIBITION_TIME_Timer1_CallBack(Me)
		End If
		' Checked after the inhibition callback has run; if that callback changed state, the
		' notification timer may already have been started or stopped by it.
		If RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1.HasElapsed Then
			RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1.TStop()
			RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1_CallBack(Me)
		End If
		' TTL is the smallest of the ceiling and each timer's TimeToLive, so the caller wakes no
		' later than the next expiry.
		NewTTL = Duration.MinOf(NewTTL, Me.RtsAttMONITOR_INHIBITION_TIME_Timer1.TimeToLive)
		NewTTL = Duration.MinOf(NewTTL, Me.RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1.TimeToLive)
		TTL = NewTTL
	End Sub

	''' <summary>
	''' Fixed order per step: first-time settling, queued messages, timers, then change events, so
	''' input edges are evaluated against the state left by timer transitions.
	''' </summary>
	Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		If Not (Me.SMStarted) Then
			' Runs only once per instance: with change events off, the loop fires the NotIn
			' default into WAITING_FOR_FINISH_BOOTING, and the second call returns False.
			Dim RetVal As Boolean = True
			While RetVal
				Me.RtsRunToCompletion(RetVal)
			End While
			Me.SMStarted = True
		End If
		' The queue's DispatchOne handles no message ids, so this only records each sender.
		GetQueue().DispatchAllExisting(Me)
		Me.SMStep(CurrentTime, TTL)
		RunChangeEvents()
	End Sub

	''' <summary>
	''' A list of state ids, each followed by a pipe; SenseTrigger searches it with the pipe
	''' appended so one id cannot match inside another.
	''' </summary>
	Private OperatedStates As String = ""			' Observes the States operated
	''' <summary>
	''' Two phases: first every flag is set to the rising edge of its expression against the
	''' previous call and the run-to-completion pass is replayed with all flags on; then, while
	''' ports report queued changes, each flag that still shows a masked-to-unmasked rise is
	''' replayed on its own.
	''' </summary>
	Public Sub RunChangeEvents()
		Dim RetVal As Boolean = False
		Dim VD19in_Last_Wheel_Out As Boolean = Me.d16in_Last_Wheel_Out.GetLatchedValue
		' EvalTrigger compares with last call's value. Example: ChgFlgLast5 False and
		' Last_Wheel_Out now True gives ChgFlg5 True; on the next call, with ChgFlgLast5 True, it
		' gives False, so a held level fires only once.
		ChgFlg5 = EvalTrigger(VD19in_Last_Wheel_Out, ChgFlgLast5)
		' Several flags watch the same expression, e.g. ChgFlg4 and ChgFlg10 both test
		' "FALLBACK_MODE", because each transition has its own flag and the second phase replays
		' flags one at a time.
		Dim VD20in_EST_EfeS_Operating_State As Boolean = (Me.d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
		ChgFlg10 = EvalTrigger(VD20in_EST_EfeS_Operating_State, ChgFlgLast10)
		Dim VD21in_Critical_Failure_TVPS As Boolean = Me.D32in_Critical_Failure_TVPS.GetLatchedValue
		ChgFlg2 = EvalTrigger(VD21in_Critical_Failure_TVPS, ChgFlgLast2)
		Dim VD22in_EST_EfeS_Operating_State As Boolean = (Me.d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING")
		ChgFlg12 = EvalTrigger(VD22in_EST_EfeS_Operating_State, ChgFlgLast12)
		Dim VD23in_EST_EfeS_Operating_State As Boolean = ((Me.d51out_EST_EfeS_State.GetLatchedValue = "BOOTING") Or (Me.d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE"))
		ChgFlg3 = EvalTrigger(VD23in_EST_EfeS_Operating_State, ChgFlgLast3)
		Dim VD24in_EST_EfeS_Operating_State As Boolean = (Me.d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
		ChgFlg4 = EvalTrigger(VD24in_EST_EfeS_Operating_State, ChgFlgLast4)
		Dim VD25in_Last_Wheel_Out As Boolean = Me.d16in_Last_Wheel_Out.GetLatchedValue
		ChgFlg7 = EvalTrigger(VD25in_Last_Wheel_Out, ChgFlgLast7)
		Dim VD26in_Last_Wheel_Out_Specific_Pattern As Boolean = ((Me.T37in_Wheel_In.GetLatchedValue Or Me.T38in_Wheel_Out.GetLatchedValue) Or Me.T39in_Undefined_Pattern.GetLatchedValue)
		ChgFlg9 = EvalTrigger(VD26in_Last_Wheel_Out_Specific_Pattern, ChgFlgLast9)
		Dim VD27in_Last_Wheel_Out_Specific_Pattern As Boolean = ((Me.T37in_Wheel_In.GetLatchedValue Or Me.T38in_Wheel_Out.GetLatchedValue) Or Me.T39in_Undefined_Pattern.GetLatchedValue)
		ChgFlg6 = EvalTrigger(VD27in_Last_Wheel_Out_Specific_Pattern, ChgFlgLast6)
		Dim VD28in_Critical_Failure_TVPS As Boolean = Not (Me.D32in_Critical_Failure_TVPS.GetLatchedValue)
		ChgFlg11 = EvalTrigger(VD28in_Critical_Failure_TVPS, ChgFlgLast11)
		Dim VD29in_Last_Wheel_Out_Specific_Pattern As Boolean = ((Me.T37in_Wheel_In.GetLatchedValue Or Me.T38in_Wheel_Out.GetLatchedValue) Or Me.T39in_Undefined_Pattern.GetLatchedValue)
		ChgFlg8 = EvalTrigger(VD29in_Last_Wheel_Out_Specific_Pattern, ChgFlgLast8)
		Dim VD30in_EST_EfeS_Operating_State As Boolean = (Me.d51out_EST_EfeS_State.GetLatchedValue = "BOOTING")
		ChgFlg1 = EvalTrigger(VD30in_EST_EfeS_Operating_State, ChgFlgLast1)
		' Cleared before the replay so that states moved by timers or earlier steps do not block
		' this step's change-event transitions.
		OperatedStates = ""
		' Run to completion with Change Events
		RtsRunToCompletion(RetVal, True)
		RtsRunToCompletion(RetVal, True)
		RtsRunToCompletion(RetVal, True)
		RtsRunToCompletion(RetVal, True)
		RtsRunToCompletion(RetVal, True)
		RtsRunToCompletion(RetVal, True)
		RtsRunToCompletion(RetVal, True)
		RtsRunToCompletion(RetVal, True)
		RtsRunToCompletion(RetVal, True)
		RtsRunToCompletion(RetVal, True)
		RtsRunToCompletion(RetVal, True)
		RtsRunToCompletion(RetVal, True)
		' The last values are stored only after the replay, so the edges seen during the replay
		' stay true for the whole pass.
		ChgFlgLast5 = VD19in_Last_Wheel_Out
		ChgFlgLast10 = VD20in_EST_EfeS_Operating_State
		ChgFlgLast2 = VD21in_Critical_Failure_TVPS
		ChgFlgLast12 = VD22in_EST_EfeS_Operating_State
		ChgFlgLast3 = VD23in_EST_EfeS_Operating_State
		ChgFlgLast4 = VD24in_EST_EfeS_Operating_State
		ChgFlgLast7 = VD25in_Last_Wheel_Out
		ChgFlgLast9 = VD26in_Last_Wheel_Out_Specific_Pattern
		ChgFlgLast6 = VD27in_Last_Wheel_Out_Specific_Pattern
		ChgFlgLast11 = VD28in_Critical_Failure_TVPS
		ChgFlgLast8 = VD29in_Last_Wheel_Out_Specific_Pattern
		ChgFlgLast1 = VD30in_EST_EfeS_Operating_State
		' Repeats while any input port's Decrement reports True; each round compares the port
		' values read with masking on against those read with masking off.
		While Me.DecrementInPorts
			' Values read while masked form the base; a flag is replayed only when its expression
			' is False in the base and True unmasked.
			Me.MaskInPorts(True)
			Dim CHgBasetEVTFailure As Boolean = d16in_Last_Wheel_Out.GetLatchedValue
			Dim CHgBaseEST_EfeS_Operating_State As Boolean = (Me.d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
			Dim CHgBaseCritical_Failure_TVPS As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
			Dim CHgBaseEST_EfeS_Operating_State2 As Boolean = (Me.d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING")
			Dim CHgBaseEST_EfeS_Operating_State3 As Boolean = ((Me.d51out_EST_EfeS_State.GetLatchedValue = "BOOTING") Or (Me.d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE"))
			Dim CHgBaseEST_EfeS_Operating_State4 As Boolean = (Me.d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
			Dim CHgBaseLast_Wheel_Out As Boolean = d16in_Last_Wheel_Out.GetLatchedValue
			Dim CHgBaseLast_Wheel_Out_Specific_Pattern As Boolean = ((Me.T37in_Wheel_In.GetLatchedValue Or Me.T38in_Wheel_Out.GetLatchedValue) Or Me.T39in_Undefined_Pattern.GetLatchedValue)
			Dim CHgBaseLast_Wheel_Out_Specific_Pattern2 As Boolean = ((Me.T37in_Wheel_In.GetLatchedValue Or Me.T38in_Wheel_Out.GetLatchedValue) Or Me.T39in_Undefined_Pattern.GetLatchedValue)
			Dim CHgBaseCritical_Failure_TVPS2 As Boolean = Not (D32in_Critical_Failure_TVPS.GetLatchedValue)
			Dim CHgBaseLast_Wheel_Out_Specific_Pattern3 As Boolean = ((Me.T37in_Wheel_In.GetLatchedValue Or Me.T38in_Wheel_Out.GetLatchedValue) Or Me.T39in_Undefined_Pattern.GetLatchedValue)
			Dim CHgBaseEST_EfeS_Operating_State5 As Boolean = (Me.d51out_EST_EfeS_State.GetLatchedValue = "BOOTING")
			' Unmasking before the second set of reads is needed, since those reads must see the
			' unmasked values that the base is compared with.
			Me.MaskInPorts(False)
			Dim CHngLEvtFailure As Boolean = d16in_Last_Wheel_Out.GetLatchedValue
			Dim CHngLEST_EfeS_Operating_State As Boolean = (Me.d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
			Dim CHngLCritical_Failure_TVPS As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
			Dim CHngLEST_EfeS_Operating_State2 As Boolean = (Me.d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING")
			Dim CHngLEST_EfeS_Operating_State3 As Boolean = ((Me.d51out_EST_EfeS_State.GetLatchedValue = "BOOTING") Or (Me.d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE"))
			Dim CHngLEST_EfeS_Operating_State4 As Boolean = (Me.d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
			Dim CHngLLast_Wheel_Out As Boolean = d16in_Last_Wheel_Out.GetLatchedValue
			Dim CHngLLast_Wheel_Out_Specific_Pattern As Boolean = ((Me.T37in_Wheel_In.GetLatchedValue Or Me.T38in_Wheel_Out.GetLatchedValue) Or Me.T39in_Undefined_Pattern.GetLatchedValue)
			Dim CHngLLast_Wheel_Out_Specific_Pattern2 As Boolean = ((Me.T37in_Wheel_In.GetLatchedValue Or Me.T38in_Wheel_Out.GetLatchedValue) Or Me.T39in_Undefined_Pattern.GetLatchedValue)
			Dim CHngLCritical_Failure_TVPS2 As Boolean = Not (D32in_Critical_Failure_TVPS.GetLatchedValue)
			Dim CHngLLast_Wheel_Out_Specific_Pattern3 As Boolean = ((Me.T37in_Wheel_In.GetLatchedValue Or Me.T38in_Wheel_Out.GetLatchedValue) Or Me.T39in_Undefined_Pattern.GetLatchedValue)
			Dim CHngLEST_EfeS_Operating_State5 As Boolean = (Me.d51out_EST_EfeS_State.GetLatchedValue = "BOOTING")
			' Snapshots the phase-one flags first, because each replay block below overwrites
			' every ChgFlg field.
			Dim CHngFlgEvtFailure As Boolean = Me.ChgFlg5
			Dim CHngFlgEST_EfeS_Operating_State As Boolean = Me.ChgFlg10
			Dim CHngFlgCritical_Failure_TVPS As Boolean = Me.ChgFlg2
			Dim CHngFlgEST_EfeS_Operating_State2 As Boolean = Me.ChgFlg12
			Dim CHngFlgEST_EfeS_Operating_State3 As Boolean = Me.ChgFlg3
			Dim CHngFlgEST_EfeS_Operating_State4 As Boolean = Me.ChgFlg4
			Dim CHngFlgLast_Wheel_Out As Boolean = Me.ChgFlg7
			Dim CHngFlgLast_Wheel_Out_Specific_Pattern As Boolean = Me.ChgFlg9
			Dim CHngFlgLast_Wheel_Out_Specific_Pattern2 As Boolean = Me.ChgFlg6
			Dim CHngFlgCritical_Failure_TVPS2 As Boolean = Me.ChgFlg11
			Dim CHngFlgLast_Wheel_Out_Specific_Pattern3 As Boolean = Me.ChgFlg8
			Dim CHngFlgEST_EfeS_Operating_State5 As Boolean = Me.ChgFlg1
			' Each block isolates one flag, clears OperatedStates and makes a single
			' run-to-completion call, so at most one transition follows from each qualifying edge
			' in a round.
			If CHngFlgEvtFailure And CHngLEvtFailure And Not CHgBasetEVTFailure Then
				Me.ChgFlg5 = True
				Me.ChgFlg10 = False
				Me.ChgFlg2 = False
				Me.ChgFlg12 = False
				Me.ChgFlg3 = False
				Me.ChgFlg4 = False
				Me.ChgFlg7 = False
				Me.ChgFlg9 = False
				Me.ChgFlg6 = False
				Me.ChgFlg11 = False
				Me.ChgFlg8 = False
				Me.ChgFlg1 = False
				OperatedStates = ""
				RtsRunToCompletion(RetVal, True)
			End If
			If CHngFlgEST_EfeS_Operating_State And CHngLEST_EfeS_Operating_State And Not CHgBaseEST_EfeS_Operating_State Then
				Me.ChgFlg5 = False
				Me.ChgFlg10 = True
				Me.ChgFlg2 = False
				Me.ChgFlg12 = False
				Me.ChgFlg3 = False
				Me.ChgFlg4 = False
				Me.ChgFlg7 = False
				Me.ChgFlg9 = False
				Me.ChgFlg6 = False
				Me.ChgFlg11 = False
				Me.ChgFlg8 = False
				Me.ChgFlg1 = False
				OperatedStates = ""
				RtsRunToCompletion(RetVal, True)
			End If
			If CHngFlgCritical_Failure_TVPS And CHngLCritical_Failure_TVPS And Not CHgBaseCritical_Failure_TVPS Then
				Me.ChgFlg5 = False
				Me.ChgFlg10 = False
				Me.ChgFlg2 = True
				Me.ChgFlg12 = False
				Me.ChgFlg3 = False
				Me.ChgFlg4 = False
				Me.ChgFlg7 = False
				Me.ChgFlg9 = False
				Me.ChgFlg6 = False
				Me.ChgFlg11 = False
				Me.ChgFlg8 = False
				Me.ChgFlg1 = False
				OperatedStates = ""
				RtsRunToCompletion(RetVal, True)
			End If
			If CHngFlgEST_EfeS_Operating_State2 And CHngLEST_EfeS_Operating_State2 And Not CHgBaseEST_EfeS_Operating_State2 Then
				Me.ChgFlg5 = False
				Me.ChgFlg10 = False
				Me.ChgFlg2 = False
				Me.ChgFlg12 = True
				Me.ChgFlg3 = False
				Me.ChgFlg4 = False
				Me.ChgFlg7 = False
				Me.ChgFlg9 = False
				Me.ChgFlg6 = False
				Me.ChgFlg11 = False
				Me.ChgFlg8 = False
				Me.ChgFlg1 = False
				OperatedStates = ""
				RtsRunToCompletion(RetVal, True)
			End If
			If CHngFlgEST_EfeS_Operating_State3 And CHngLEST_EfeS_Operating_State3 And Not CHgBaseEST_EfeS_Operating_State3 Then
				Me.ChgFlg5 = False
				Me.ChgFlg10 = False
				Me.ChgFlg2 = False
				Me.ChgFlg12 = False
				Me.ChgFlg3 = True
				Me.ChgFlg4 = False
				Me.ChgFlg7 = False
				Me.ChgFlg9 = False
				Me.ChgFlg6 = False
				Me.ChgFlg11 = False
				Me.ChgFlg8 = False
				Me.ChgFlg1 = False
				OperatedStates = ""
				RtsRunToCompletion(RetVal, True)
			End If
			If CHngFlgEST_EfeS_Operating_State4 And CHngLEST_EfeS_Operating_State4 And Not CHgBaseEST_EfeS_Operating_State4 Then
				Me.ChgFlg5 = False
				Me.ChgFlg10 = False
				Me.ChgFlg2 = False
				Me.ChgFlg12 = False
				Me.ChgFlg3 = False
				Me.ChgFlg4 = True
				Me.ChgFlg7 = False
				Me.ChgFlg9 = False
				Me.ChgFlg6 = False
				Me.ChgFlg11 = False
				Me.ChgFlg8 = False
				Me.ChgFlg1 = False
				OperatedStates = ""
				RtsRunToCompletion(RetVal, True)
			End If
			If CHngFlgLast_Wheel_Out And CHngLLast_Wheel_Out And Not CHgBaseLast_Wheel_Out Then
				Me.ChgFlg5 = False
				Me.ChgFlg10 = False
				Me.ChgFlg2 = False
				Me.ChgFlg12 = False
				Me.ChgFlg3 = False
				Me.ChgFlg4 = False
				Me.ChgFlg7 = True
				Me.ChgFlg9 = False
				Me.ChgFlg6 = False
				Me.ChgFlg11 = False
				Me.ChgFlg8 = False
				Me.ChgFlg1 = False
				OperatedStates = ""
				RtsRunToCompletion(RetVal, True)
			End If
			If CHngFlgLast_Wheel_Out_Specific_Pattern And CHngLLast_Wheel_Out_Specific_Pattern And Not CHgBaseLast_Wheel_Out_Specific_Pattern Then
				Me.ChgFlg5 = False
				Me.ChgFlg10 = False
				Me.ChgFlg2 = False
				Me.ChgFlg12 = False
				Me.ChgFlg3 = False
				Me.ChgFlg4 = False
				Me.ChgFlg7 = False
				Me.ChgFlg9 = True
				Me.ChgFlg6 = False
				Me.ChgFlg11 = False
				Me.ChgFlg8 = False
				Me.ChgFlg1 = False
				OperatedStates = ""
				RtsRunToCompletion(RetVal, True)
			End If
			If CHngFlgLast_Wheel_Out_Specific_Pattern2 And CHngLLast_Wheel_Out_Specific_Pattern2 And Not CHgBaseLast_Wheel_Out_Specific_Pattern2 Then
				Me.ChgFlg5 = False
				Me.ChgFlg10 = False
				Me.ChgFlg2 = False
				Me.ChgFlg12 = False
				Me.ChgFlg3 = False
				Me.ChgFlg4 = False
				Me.ChgFlg7 = False
				Me.ChgFlg9 = False
				Me.ChgFlg6 = True
				Me.ChgFlg11 = False
				Me.ChgFlg8 = False
				Me.ChgFlg1 = False
				OperatedStates = ""
				RtsRunToCompletion(RetVal, True)
			End If
			If CHngFlgCritical_Failure_TVPS2 And CHngLCritical_Failure_TVPS2 And Not CHgBaseCritical_Failure_TVPS2 Then
				Me.ChgFlg5 = False
				Me.ChgFlg10 = False
				Me.ChgFlg2 = False
				Me.ChgFlg12 = False
				Me.ChgFlg3 = False
				Me.ChgFlg4 = False
				Me.ChgFlg7 = False
				Me.ChgFlg9 = False
				Me.ChgFlg6 = False
				Me.ChgFlg11 = True
				Me.ChgFlg8 = False
				Me.ChgFlg1 = False
				OperatedStates = ""
				RtsRunToCompletion(RetVal, True)
			End If
			If CHngFlgLast_Wheel_Out_Specific_Pattern3 And CHngLLast_Wheel_Out_Specific_Pattern3 And Not CHgBaseLast_Wheel_Out_Specific_Pattern3 Then
				Me.ChgFlg5 = False
				Me.ChgFlg10 = False
				Me.ChgFlg2 = False
				Me.ChgFlg12 = False
				Me.ChgFlg3 = False
				Me.ChgFlg4 = False
				Me.ChgFlg7 = False
				Me.ChgFlg9 = False
				Me.ChgFlg6 = False
				Me.ChgFlg11 = False
				Me.ChgFlg8 = True
				Me.ChgFlg1 = False
				OperatedStates = ""
				RtsRunToCompletion(RetVal, True)
			End If
			If CHngFlgEST_EfeS_Operating_State5 And CHngLEST_EfeS_Operating_State5 And Not CHgBaseEST_EfeS_Operating_State5 Then
				Me.ChgFlg5 = False
				Me.ChgFlg10 = False
				Me.ChgFlg2 = False
				Me.ChgFlg12 = False
				Me.ChgFlg3 = False
				Me.ChgFlg4 = False
				Me.ChgFlg7 = False
				Me.ChgFlg9 = False
				Me.ChgFlg6 = False
				Me.ChgFlg11 = False
				Me.ChgFlg8 = False
				Me.ChgFlg1 = True
				OperatedStates = ""
				RtsRunToCompletion(RetVal, True)
			End If
		End While
		' All flags are cleared at the end so a later run-to-completion outside change-event
		' handling cannot see a stale edge.
		Me.ChgFlg5 = False
		Me.ChgFlg10 = False
		Me.ChgFlg2 = False
		Me.ChgFlg12 = False
		Me.ChgFlg3 = False
		Me.ChgFlg4 = False
		Me.ChgFlg7 = False
		Me.ChgFlg9 = False
		Me.ChgFlg6 = False
		Me.ChgFlg11 = False
		Me.ChgFlg8 = False
		Me.ChgFlg1 = False
	End Sub

	''' <summary>
	''' Each trigger has a pair: the Last field holds the expression's value from the previous
	''' RunChangeEvents call and the plain field holds the current edge. 1 BOOTING, 2 failure set, 3
	''' BOOTING or no voltage, 4 and 10 FALLBACK_MODE, 5 and 7 wheel out, 6, 8 and 9 pulse, 11
	''' failure cleared, 12 INITIALISING.
	''' </summary>
	Private ChgFlgLast5 As Boolean			' ChangeEvent flag Last cycle value
	Private ChgFlg5 As Boolean				' Actual ChangeEvent flag
	Private ChgFlgLast10 As Boolean			' ChangeEvent flag Last cycle value
	Private ChgFlg10 As Boolean				' Actual ChangeEvent flag
	Private ChgFlgLast2 As Boolean			' ChangeEvent flag Last cycle value
	Private ChgFlg2 As Boolean				' Actual ChangeEvent flag
	Private ChgFlgLast12 As Boolean			' ChangeEvent flag Last cycle value
	Private ChgFlg12 As Boolean				' Actual ChangeEvent flag
	Private ChgFlgLast3 As Boolean			' ChangeEvent flag Last cycle value
	Private ChgFlg3 As Boolean				' Actual ChangeEvent flag
	Private ChgFlgLast4 As Boolean			' ChangeEvent flag Last cycle value
	Private ChgFlg4 As Boolean				' Actual ChangeEvent flag
	Private ChgFlgLast7 As Boolean			' ChangeEvent flag Last cycle value
	Private ChgFlg7 As Boolean				' Actual ChangeEvent flag
	Private ChgFlgLast9 As Boolean			' ChangeEvent flag Last cycle value
	Private ChgFlg9 As Boolean				' Actual ChangeEvent flag
	Private ChgFlgLast6 As Boolean			' ChangeEvent flag Last cycle value
	Private ChgFlg6 As Boolean				' Actual ChangeEvent flag
	Private ChgFlgLast11 As Boolean			' ChangeEvent flag Last cycle value
	Private ChgFlg11 As Boolean				' Actual ChangeEvent flag
	Private ChgFlgLast8 As Boolean			' ChangeEvent flag Last cycle value
	Private ChgFlg8 As Boolean				' Actual ChangeEvent flag
	Private ChgFlgLast1 As Boolean			' ChangeEvent flag Last cycle value
	Private ChgFlg1 As Boolean				' Actual ChangeEvent flag
	''' <summary>
	''' Applies the same mask setting to all eight input ports so that the base and latest readings
	''' in RunChangeEvents are each taken consistently across every input.
	''' </summary>
	Public Sub MaskInPorts(ByVal What As Boolean)
		Me.d16in_Last_Wheel_Out.Mask(What)
		Me.D28in_Con_t_Delay_Of_Notification_Of_Availability.Mask(What)
		Me.D29in_Con_t_Inhibition_Time.Mask(What)
		Me.D32in_Critical_Failure_TVPS.Mask(What)
		Me.d51out_EST_EfeS_State.Mask(What)
		Me.T37in_Wheel_In.Mask(What)
		Me.T38in_Wheel_Out.Mask(What)
		Me.T39in_Undefined_Pattern.Mask(What)
	End Sub


	''' <summary>
	''' True only in a change-event pass, for a state not already moved in this pass, and with its
	''' edge flag set. Example: once NO_MONITORING has been exited, its id is in the list and both
	''' of its transitions are refused until OperatedStates is cleared.
	''' </summary>
	Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
		Dim RetVal As Boolean = False

		If ChangeEventActive Then
			If Not (OperatedStates.Contains(ThisState & "|")) Then
				If ExprValue Then
					RetVal = True
					Return RetVal
				End If
			End If
		End If
		Return RetVal
	End Function

	''' <summary>
	''' Rising-edge detector: True only for the pair (True, False); a falling edge or an unchanged
	''' value gives False.
	''' </summary>
	Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
		Dim RetVal As Boolean = False

		If ExprValue And Not (LastExprValue) Then
			RetVal = True
			Return RetVal
		End If
		Return RetVal
	End Function

	Private CurrentTime As SMSupport.Time
	''' <summary>
	''' The non-short-circuit Or calls Decrement on every port even after one has returned True;
	''' switching to OrElse would leave the later ports undecremented.
	''' </summary>
	Public Function DecrementInPorts() As Boolean
		Dim RetVal As Boolean = False
		RetVal = RetVal Or Me.d16in_Last_Wheel_Out.Decrement
		RetVal = RetVal Or Me.D28in_Con_t_Delay_Of_Notification_Of_Availability.Decrement
		RetVal = RetVal Or Me.D29in_Con_t_Inhibition_Time.Decrement
		RetVal = RetVal Or Me.D32in_Critical_Failure_TVPS.Decrement
		RetVal = RetVal Or Me.d51out_EST_EfeS_State.Decrement
		RetVal = RetVal Or Me.T37in_Wheel_In.Decrement
		RetVal = RetVal Or Me.T38in_Wheel_Out.Decrement
		RetVal = RetVal Or Me.T39in_Undefined_Pattern.Decrement
		Return RetVal
	End Function
	Private Const TickDivider As Single = 0.05F


	''' <summary>
	''' Set by the first SMQueueStep after the initial settling loop; it is never reset in this
	''' class, so that loop runs only once per instance.
	''' </summary>
	Private SMStarted As Boolean			' State Machine Started
	''' <summary>
	''' Holds the sender of the last message dispatched to this instance.
	''' </summary>
	Protected Sender As Object
	''' <summary>
	''' Queue type for this machine; its DispatchOne records the sender on the target and, with no
	''' message-id cases, triggers no transition.
	''' </summary>
	Protected Class F_Monitor_Time_ValuesSMQueue
		Inherits SMQueue

		Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
			' DirectCast assumes the target is an F_Monitor_Time_Values and throws
			' InvalidCastException for any other SMQueued.
			DirectCast(Target, F_Monitor_Time_Values).Sender = Msg.GetSender()
			Select Case Msg.GetId()
			End Select
		End Sub
	End Class
	Private TheQueue As New F_Monitor_Time_ValuesSMQueue
	''' <summary>
	''' Overridable, so a derived class can supply a different queue for SMQueueStep to drain.
	''' </summary>
	Public Overridable Function GetQueue() As SMQueue
		Return Me.TheQueue
	End Function

	''' <summary>
	''' Timer durations for the notification and inhibition periods; a value of 0 disables the
	''' transitions out of NO_MONITORING that they guard.
	''' </summary>
	Protected D28in_Con_t_Delay_Of_Notification_Of_Availability As OInputPort(Of Int32)
	Protected D29in_Con_t_Inhibition_Time As OInputPort(Of Int32)
	Protected D32in_Critical_Failure_TVPS As OInputPort(Of Boolean)
	''' <summary>
	''' Compared against exact operating-state names ("BOOTING", "INITIALISING", "FALLBACK_MODE",
	''' "NO_OPERATING_VOLTAGE") to derive the top-level change triggers.
	''' </summary>
	Protected d51out_EST_EfeS_State As OInputPort(Of String)
	''' <summary>
	''' The three pulse inputs are ORed into one expression that feeds ChgFlg6, ChgFlg8 and ChgFlg9.
	''' </summary>
	Protected T37in_Wheel_In As OInputPort(Of PulsedIn)
	Protected T38in_Wheel_Out As OInputPort(Of PulsedIn)
	Protected T39in_Undefined_Pattern As OInputPort(Of PulsedIn)
	Protected d16in_Last_Wheel_Out As OInputPort(Of Boolean)
	''' <summary>
	''' Raised when monitoring of a timed period starts and lowered when it ends or when
	''' MONITOR_TIME_VALUES is exited.
	''' </summary>
	Protected d14out_Monitoring_Time As OOutputPort(Of Boolean)

End Class
End Namespace

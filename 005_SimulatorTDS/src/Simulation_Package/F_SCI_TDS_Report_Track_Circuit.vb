' Simulates how an SCI TDS interface reports track-circuit occupancy, as a nested state machine.
' After an initial transition into WAITING, a Start_Status_Report message picks VACANT, OCCUPIED
' or DISTURBED from the latched occupancy input, and that state then picks a POM leaf from the
' latched POM status input. Entering any leaf sends one Msg_TVPS_Occupancy_Status on P51out. Each
' SMQueueStep first performs the initial transition once, then dispatches queued messages, then
' calls RunChangeEvents, which turns rising edges of the input expressions into ChgFlg fields that
' RtsRunToCompletion uses as transition triggers. The RtsCurrent_ fields hold the active state at
' each level, and OperatedStates collects the ids of states entered or exited in the current batch
' so that none of them fires twice.
Imports SMSupport
Imports SMSupport.TypeConverterBase
Imports SySimFWK
Imports SimSupport
Imports SimSupport.SimPrimitives

Namespace Simulation_Package
''' <summary>
''' Implements SMQueued so that the queue returned by GetQueue can hand it Start_Status_Report
''' messages. SMGInitialize must run before SMQueueStep or any dispatch, because it registers the
''' instance and sets every state field to its NotIn value.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_SCI_TDS_Report_Track_Circuit : Implements SMSupport.SMQueued
	''' <summary>
	''' Active state at each nesting level: the top level, REPORTING_OCCUPANCY_STATUS, and the leaf
	''' levels of VACANT, OCCUPIED and DISTURBED. A leaf level holds a value other than NotIn only
	''' while its parent occupancy state is active, so at most one of the three leaf fields is set
	''' at a time.
	''' </summary>
	Private RtsCurrent_F_SCI_TDS_Report_Track_Circuit As RtsF_SCI_TDS_Report_Track_Circuit_States
    Private RtsCurrent_REPORTING_OCCUPANCY_STATUS As RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States
    Private RtsCurrent_VACANT As RtsF_SCI_TDS_Report_Track_CircuitVACANT_States
    Private RtsCurrent_OCCUPIED As RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States
    Private RtsCurrent_DISTURBED As RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States
	''' <summary>
	''' Created and held in SMGInitialize, and held by RtsStart_Status_Report around its whole run
	''' to completion.
	''' </summary>
	Private RtsBusy As SMSupport.RtsSemaphore
    ''' <summary>
    ''' Each numbered pair belongs to one trigger expression. ChgFlgLastN keeps the expression's
    ''' value from the previous RunChangeEvents call, and ChgFlgN is True only while that call
    ''' handles a rising edge. For example, ChgFlg4 is set when the POM status becomes "Power supply
    ''' NOK" and moves VACANT from POM_OK to POM_NOK.
    ''' </summary>
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast13 As Boolean
    Private ChgFlg13 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast11 As Boolean
    Private ChgFlg11 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast10 As Boolean
    Private ChgFlg10 As Boolean
    Private ChgFlgLast12 As Boolean
    Private ChgFlg12 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private Const TickDivider As Single = 0.05
	''' <summary>
	''' Simulation time last passed to SMStep; SMGInitialize starts it as a new Time.
	''' </summary>
	Private CurrentTime As SMSupport.Time
	''' <summary>
	''' State ids, each followed by a pipe, of states entered or exited since the last clear.
	''' SenseTrigger refuses any transition whose source id appears here. RunChangeEvents clears it
	''' before each batch of run-to-completion passes.
	''' </summary>
	Private OperatedStates As String = ""
	''' <summary>
	''' False until the first SMQueueStep has run the initial transition into
	''' REPORTING_OCCUPANCY_STATUS::WAITING.
	''' </summary>
	Private SMStarted As Boolean
	''' <summary>
	''' Sender of the message being dispatched, set by the queue's DispatchOne before any handler
	''' runs.
	''' </summary>
	Protected Sender As Object
	''' <summary>
	''' Per-instance queue returned by GetQueue; SMQueueStep drains it once per step through
	''' DispatchAllExisting.
	''' </summary>
	Private TheQueue As F_SCI_TDS_Report_Track_CircuitSMQueue = New F_SCI_TDS_Report_Track_CircuitSMQueue
	''' <summary>
	''' Receives the state path that each RtsEnter_ method passes to EnterState, for example
	''' "REPORTING_OCCUPANCY_STATUS::VACANT::POM_OK".
	''' </summary>
	Private Shadows WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' Carries one Msg_TVPS_Occupancy_Status for each leaf state entered; no other code in this
    ''' class sends on it.
    ''' </summary>
    Protected P51out As OOutputPort(Of SCI_TDS_Track_Circuits)
    ''' <summary>
    ''' PDI connection state. It is read only for ChgFlg1, which restarts REPORTING_OCCUPANCY_STATUS
    ''' at WAITING when the value becomes READY_FOR_PDI_NO_SCP, READY_FOR_PDI or SUSPENDED.
    ''' </summary>
    Protected d50in_PDI_Connection_State As OInputPort(Of String)
    Protected d46in_Reported_Ability_To_Be_Forced_To_Clear As OInputPort(Of Boolean)
    ''' <summary>
    ''' Occupancy text, compared with the exact strings "TVPS is in state occupied", "TVPS is in
    ''' state vacant" and "TVPS is in state disturbed". Any other text matches none of them, and a
    ''' Start_Status_Report then chooses DISTURBED.
    ''' </summary>
    Protected d45in_Reported_TVPS_Occupancy_Status As OInputPort(Of String)
    ''' <summary>
    ''' POM status text. "Power supply OK" and "Power supply NOK" choose the POM leaf and drive
    ''' flags 4, 5, 8, 9, 12 and 13; any other text selects a WITHOUT_POM leaf on entry.
    ''' </summary>
    Protected d47in_Report_POM_Status As OInputPort(Of String)
    Protected p3inout As OInputOutputPort(Of F_SCI_Specific)

	''' <summary>
	''' Fires at most one transition per call and reports through RetValue whether one fired.
	''' Transitions are tested innermost first: POM leaf changes, then moves between VACANT,
	''' OCCUPIED and DISTURBED, then the top level. With ChangeEventsActive False every SenseTrigger
	''' returns False, so only the initial transition out of NotIn can fire. That is why the loops
	''' in SMQueueStep and RtsStart_Status_Report stop after at most two calls.
	''' </summary>
	Private Sub RtsRunToCompletion( ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False )
        Dim SrcStateId As String = Nothing

        If RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_OK Then
			' SrcStateId is the id of the transition's source state, which SenseTrigger looks up
			' in OperatedStates. This block moves VACANT::POM_OK to POM_NOK on ChgFlg4, and the
			' new leaf sends a Vacant/NOK message.
			SrcStateId = "b9a8b23b-3dba-4695-8da6-33e88413345e"
			If SenseTrigger(ChgFlg4, ChangeEventsActive, SrcStateId) Then
                RtsExit_POM_OK()
                ' Each transition reports in exit, transition, enter order, and every block below
                ' follows the same order.
                RtsNotify( Me, NotifyEnum.NtyTransition, "ca5f480f-afb8-4723-b4d6-37bb5f9f5707", 0, NullString)
				RtsEnter_POM_NOK()
				RetValue = True
				Return
			End If
		End If

        ' Moves VACANT::POM_NOK back to POM_OK on ChgFlg5, which is set when the status becomes
        ' "Power supply OK".
        If RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_NOK Then
			SrcStateId = "6aec1142-b96b-4692-8e5e-4eabfad2a0e4"
			If SenseTrigger(ChgFlg5, ChangeEventsActive, SrcStateId) Then
                RtsExit_POM_NOK()
                RtsNotify( Me, NotifyEnum.NtyTransition, "3a2159b7-8406-41cc-bc40-f9729f0fddad", 0, NullString)
				RtsEnter_POM_OK()
				RetValue = True
				Return
			End If
		End If

        ' OCCUPIED leaves: ChgFlg8 (OK) moves POM_NOK_1 to POM_OK_1, and ChgFlg9 (NOK) moves back.
        ' No transition here leaves a WITHOUT_POM leaf; such a leaf ends only when its parent is
        ' exited.
        If RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_NOK_1 Then
			SrcStateId = "a7575ffd-7f89-468a-98b2-eed87b6ddfc4"
			If SenseTrigger(ChgFlg8, ChangeEventsActive, SrcStateId) Then
				RtsExit_POM_NOK_1()
                RtsNotify( Me, NotifyEnum.NtyTransition, "843fbc87-5ccb-454f-8c09-91dd5f6c2ad0", 0, NullString)
				RtsEnter_POM_OK_1()
				RetValue = True
				Return
			End If
		End If

        If RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_OK_1 Then
			SrcStateId = "fc64e06b-7844-4a81-9cec-bde1d5de22bf"
			If SenseTrigger(ChgFlg9, ChangeEventsActive, SrcStateId) Then
				RtsExit_POM_OK_1()
                RtsNotify( Me, NotifyEnum.NtyTransition, "c17eb84b-d2f5-4b41-8366-095ae269097e", 0, NullString)
				RtsEnter_POM_NOK_1()
				RetValue = True
				Return
			End If
		End If

        ' DISTURBED leaves: ChgFlg12 (NOK) and ChgFlg13 (OK) switch between POM_OK_2 and
        ' POM_NOK_2.
        If RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_OK_2 Then
			SrcStateId = "95fc448c-f33c-48bd-ad6a-11d060baa6b7"
			If SenseTrigger(ChgFlg12, ChangeEventsActive, SrcStateId) Then
				RtsExit_POM_OK_2()
                RtsNotify( Me, NotifyEnum.NtyTransition, "60d88f85-caf9-4396-9bd4-20975f8e60a2", 0, NullString)
				RtsEnter_POM_NOK_2()
				RetValue = True
				Return
			End If
		End If

        If RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_NOK_2 Then
			SrcStateId = "dc6327bf-e227-4952-9882-7d5e74ec078a"
			If SenseTrigger(ChgFlg13, ChangeEventsActive, SrcStateId) Then
				RtsExit_POM_NOK_2()
                RtsNotify( Me, NotifyEnum.NtyTransition, "1f475b31-3edc-4506-848a-a94b92c375b3", 0, NullString)
				RtsEnter_POM_OK_2()
				RetValue = True
				Return
			End If
		End If

        ' Moves between occupancy states go through RtsDefault_, so the POM leaf is chosen again
        ' from the current latched POM status and a new message is sent. VACANT leaves on ChgFlg2
        ' (occupied) or ChgFlg3 (disturbed). Example: occupancy text changing from vacant to
        ' occupied sets ChgFlg2 and ChgFlg10. From VACANT only ChgFlg2 matches, because ChgFlg10
        ' is tested only while DISTURBED is active.
        If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_VACANT Then
			SrcStateId = "6774fc8e-39d2-4074-bd27-785e27807ad7"
			If SenseTrigger(ChgFlg2, ChangeEventsActive, SrcStateId) Then
				RtsExit_VACANT()
                RtsNotify( Me, NotifyEnum.NtyTransition, "fc1fcce8-ee9f-4309-bfba-fa3fdfbdecd7", 0, NullString)
				RtsDefault_OCCUPIED()
				RetValue = True
				Return
			End If
		End If

        If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_VACANT Then
			SrcStateId = "6774fc8e-39d2-4074-bd27-785e27807ad7"
			If SenseTrigger(ChgFlg3, ChangeEventsActive, SrcStateId) Then
				RtsExit_VACANT()
                RtsNotify( Me, NotifyEnum.NtyTransition, "e7103f90-ae6c-4eaf-8f71-d757e3f91dd7", 0, NullString)
				RtsDefault_DISTURBED()
				RetValue = True
				Return
			End If
		End If

        ' OCCUPIED leaves on ChgFlg6 (disturbed) or ChgFlg7 (vacant).
        If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_OCCUPIED Then
			SrcStateId = "d53d5460-db5e-4e36-bbd3-679c02f31731"
			If SenseTrigger(ChgFlg6, ChangeEventsActive, SrcStateId) Then
				RtsExit_OCCUPIED()
                RtsNotify( Me, NotifyEnum.NtyTransition, "03702470-6cf7-4fdb-b508-43277f0f1171", 0, NullString)
				RtsDefault_DISTURBED()
				RetValue = True
				Return
			End If
		End If

        If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_OCCUPIED Then
			SrcStateId = "d53d5460-db5e-4e36-bbd3-679c02f31731"
			If SenseTrigger(ChgFlg7, ChangeEventsActive, SrcStateId) Then
				RtsExit_OCCUPIED()
                RtsNotify( Me, NotifyEnum.NtyTransition, "47ae6e5f-2e1c-4dc1-83b4-71ada38f149e", 0, NullString)
				RtsDefault_VACANT()
				RetValue = True
				Return
			End If
		End If

        ' DISTURBED leaves on ChgFlg10 (occupied) or ChgFlg11 (vacant).
        If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_DISTURBED Then
			SrcStateId = "ebd6800f-afdc-446f-a2f0-348778a827fc"
			If SenseTrigger(ChgFlg10, ChangeEventsActive, SrcStateId) Then
				RtsExit_DISTURBED()
                RtsNotify( Me, NotifyEnum.NtyTransition, "9b7ed8a9-ae86-4e85-ba6b-2704b9be2f39", 0, NullString)
				RtsDefault_OCCUPIED()
				RetValue = True
				Return
			End If
		End If

        If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_DISTURBED Then
			SrcStateId = "ebd6800f-afdc-446f-a2f0-348778a827fc"
			If SenseTrigger(ChgFlg11, ChangeEventsActive, SrcStateId) Then
				RtsExit_DISTURBED()
                RtsNotify( Me, NotifyEnum.NtyTransition, "6d18af43-48de-46dc-8a8e-9848260c2715", 0, NullString)
				RtsDefault_VACANT()
				RetValue = True
				Return
			End If
		End If

		' Initial transition, taken with no condition whenever the top level is NotIn. It passes
		' through the pseudo initial state's enter and exit notices into
		' REPORTING_OCCUPANCY_STATUS and then its default WAITING. RetValue stays True, so callers
		' loop once more.
		If RtsCurrent_F_SCI_TDS_Report_Track_Circuit = RtsF_SCI_TDS_Report_Track_Circuit_States.RtsF_SCI_TDS_Report_Track_Circuit_States_NotIn_F_SCI_TDS_Report_Track_Circuit Then
			SrcStateId = "3d04fb7c-68a1-48bd-a91f-69b5ecade843"
            RtsNotify( Me, NotifyEnum.NtyEnterState, "3d04fb7c-68a1-48bd-a91f-69b5ecade843", 0, NullString)
			RtsNotify( Me, NotifyEnum.NtyExitState, "3d04fb7c-68a1-48bd-a91f-69b5ecade843", 0, NullString)
			RtsNotify( Me, NotifyEnum.NtyTransition, "3b40f653-f1b9-4381-a635-e8e04e75117a", 0, NullString)
			RtsDefault_REPORTING_OCCUPANCY_STATUS()
			RetValue = True
		Else
			' ChgFlg1 exits the whole reporting state, including any active leaf, and re-enters it
			' at WAITING; no status message is sent until the next Start_Status_Report. Because
			' this check comes last, any POM or occupancy transition triggered in the same batch
			' is performed, and its message sent, before the reset.
			If RtsCurrent_F_SCI_TDS_Report_Track_Circuit = RtsF_SCI_TDS_Report_Track_Circuit_States.RtsF_SCI_TDS_Report_Track_Circuit_States_REPORTING_OCCUPANCY_STATUS Then
				SrcStateId = "8e35dc3a-e4b0-419b-917d-fa4629be5d8e"
				If SenseTrigger(ChgFlg1, ChangeEventsActive, SrcStateId) Then
					RtsExit_REPORTING_OCCUPANCY_STATUS()
	                RtsNotify( Me, NotifyEnum.NtyTransition, "2beaf956-432a-493d-9e84-c4c2b12ba56c", 0, NullString)
					RtsDefault_REPORTING_OCCUPANCY_STATUS()
					RetValue = True
					Return
				End If
			End If
			' Nothing fired; callers stop looping on this value.
			RetValue = False
		End If
	End Sub

	''' <summary>
	''' Registers the instance together with the inject, get and set callbacks, creates RtsBusy, and
	''' puts every level in its NotIn state. It enters no state and sends nothing; the first
	''' SMQueueStep performs the initial transition.
	''' </summary>
	Public Sub SMGInitialize( Optional ByVal SingleStep As Boolean = False )
		SimSetModelId( "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimInitialize()
		CurrentTime = New SMSupport.Time
        ' The class id passed here is the value that RtsGetAttributeValue returns for "$ClassID".
        RtsNotifySynchronous( Me, NotifyEnum.NtyCreateInstance, "ab26875d-931f-4a5a-98a6-13f7d13adeaa", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
		RtsBase.RtsCreateSemaphore( RtsBusy)
		' The state fields are reset while RtsBusy is held, the same lock that
		' RtsStart_Status_Report takes.
		RtsBase.RtsLock( RtsBusy)
		RtsCurrent_F_SCI_TDS_Report_Track_Circuit = RtsF_SCI_TDS_Report_Track_Circuit_States.RtsF_SCI_TDS_Report_Track_Circuit_States_NotIn_F_SCI_TDS_Report_Track_Circuit
		RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_NotIn_REPORTING_OCCUPANCY_STATUS
		RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_NotIn_VACANT
		RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_NotIn_OCCUPIED
		RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_NotIn_DISTURBED
		RtsBase.RtsUnlock( RtsBusy)
	End Sub

	''' <summary>
	''' Calls RtsUnregister for this instance; it leaves the state fields and the queue unchanged.
	''' </summary>
	Public Sub SMGTerminate()
		RtsUnregister( Me)
	End Sub

	''' <summary>
	''' Every RtsEnter_ method follows the same order: it records the id in OperatedStates once,
	''' reports entry, passes the state path to SimCore, and then sets the level's field. Recording
	''' the id stops SenseTrigger from firing a transition out of a state entered earlier in the
	''' same batch.
	''' </summary>
	Private Sub RtsEnter_REPORTING_OCCUPANCY_STATUS()
		If Not OperatedStates.Contains("8e35dc3a-e4b0-419b-917d-fa4629be5d8e|") Then
			OperatedStates &= "8e35dc3a-e4b0-419b-917d-fa4629be5d8e|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "8e35dc3a-e4b0-419b-917d-fa4629be5d8e", 0, NullString)
		SimCore.EnterState("8e35dc3a-e4b0-419b-917d-fa4629be5d8e", "REPORTING_OCCUPANCY_STATUS")
		RtsCurrent_F_SCI_TDS_Report_Track_Circuit = RtsF_SCI_TDS_Report_Track_Circuit_States.RtsF_SCI_TDS_Report_Track_Circuit_States_REPORTING_OCCUPANCY_STATUS
	End Sub

	''' <summary>
	''' WAITING has no change-event transitions; only
	''' RtsStart_Status_Report_In_REPORTING_OCCUPANCY_STATUS leaves it.
	''' </summary>
	Private Sub RtsEnter_WAITING()
		If Not OperatedStates.Contains("74a32f7d-f194-4b9d-919f-0ebad7a6dd40|") Then
			OperatedStates &= "74a32f7d-f194-4b9d-919f-0ebad7a6dd40|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "74a32f7d-f194-4b9d-919f-0ebad7a6dd40", 0, NullString)
		SimCore.EnterState("74a32f7d-f194-4b9d-919f-0ebad7a6dd40", "REPORTING_OCCUPANCY_STATUS::WAITING")
		RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_WAITING
	End Sub

	''' <summary>
	''' Entering VACANT sends nothing itself; the message comes from the POM leaf that
	''' RtsDefault_VACANT enters right after.
	''' </summary>
	Private Sub RtsEnter_VACANT()
		If Not OperatedStates.Contains("6774fc8e-39d2-4074-bd27-785e27807ad7|") Then
			OperatedStates &= "6774fc8e-39d2-4074-bd27-785e27807ad7|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "6774fc8e-39d2-4074-bd27-785e27807ad7", 0, NullString)
		SimCore.EnterState("6774fc8e-39d2-4074-bd27-785e27807ad7", "REPORTING_OCCUPANCY_STATUS::VACANT")
		RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_VACANT
	End Sub

	Private Sub RtsEnter_OCCUPIED()
		If Not OperatedStates.Contains("d53d5460-db5e-4e36-bbd3-679c02f31731|") Then
			OperatedStates &= "d53d5460-db5e-4e36-bbd3-679c02f31731|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "d53d5460-db5e-4e36-bbd3-679c02f31731", 0, NullString)
		SimCore.EnterState("d53d5460-db5e-4e36-bbd3-679c02f31731", "REPORTING_OCCUPANCY_STATUS::OCCUPIED")
		RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_OCCUPIED
	End Sub

	Private Sub RtsEnter_DISTURBED()
		If Not OperatedStates.Contains("ebd6800f-afdc-446f-a2f0-348778a827fc|") Then
			OperatedStates &= "ebd6800f-afdc-446f-a2f0-348778a827fc|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "ebd6800f-afdc-446f-a2f0-348778a827fc", 0, NullString)
		SimCore.EnterState("ebd6800f-afdc-446f-a2f0-348778a827fc", "REPORTING_OCCUPANCY_STATUS::DISTURBED")
		RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_DISTURBED
	End Sub

	''' <summary>
	''' Each POM leaf sends one Msg_TVPS_Occupancy_Status built from constants; here it is Vacant
	''' with POM_Status.OK. All nine leaves send NotAble, 0 and Operational. The ChangeTrigger is
	''' CommandFromMaintainer for VACANT and OCCUPIED leaves and CommandFromEIL for DISTURBED
	''' leaves.
	''' </summary>
	Private Sub RtsEnter_POM_OK()
		If Not OperatedStates.Contains("b9a8b23b-3dba-4695-8da6-33e88413345e|") Then
			OperatedStates &= "b9a8b23b-3dba-4695-8da6-33e88413345e|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "b9a8b23b-3dba-4695-8da6-33e88413345e", 0, NullString)
		SimCore.EnterState("b9a8b23b-3dba-4695-8da6-33e88413345e", "REPORTING_OCCUPANCY_STATUS::VACANT::POM_OK")
		RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_OK
        P51out.SendEvent( New Msg_TVPS_Occupancy_Status(OccupancyStatus.Vacant, AbilityToBeForcedToClear.NotAble, POM_Status.OK, 0, DisturbanceStatus.Operational, ChangeTrigger.CommandFromMaintainer))
	End Sub

	''' <summary>
	''' Same as POM_OK but reports POM_Status.NOK. It is reached on entry when the POM text is
	''' "Power supply NOK", or from POM_OK by ChgFlg4.
	''' </summary>
	Private Sub RtsEnter_POM_NOK()
		If Not OperatedStates.Contains("6aec1142-b96b-4692-8e5e-4eabfad2a0e4|") Then
			OperatedStates &= "6aec1142-b96b-4692-8e5e-4eabfad2a0e4|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "6aec1142-b96b-4692-8e5e-4eabfad2a0e4", 0, NullString)
		SimCore.EnterState("6aec1142-b96b-4692-8e5e-4eabfad2a0e4", "REPORTING_OCCUPANCY_STATUS::VACANT::POM_NOK")
		RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_NOK
        P51out.SendEvent( New Msg_TVPS_Occupancy_Status(OccupancyStatus.Vacant, AbilityToBeForcedToClear.NotAble, POM_Status.NOK, 0, DisturbanceStatus.Operational, ChangeTrigger.CommandFromMaintainer))
	End Sub

	''' <summary>
	''' Chosen by RtsDefault_VACANT when the POM text is neither exact string. It reports
	''' POM_Status.NotApplicable and has no outgoing leaf transition.
	''' </summary>
	Private Sub RtsEnter_WITHOUT_POM()
		If Not OperatedStates.Contains("740b882f-cae3-43eb-bd5d-a78c7a15b447|") Then
			OperatedStates &= "740b882f-cae3-43eb-bd5d-a78c7a15b447|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "740b882f-cae3-43eb-bd5d-a78c7a15b447", 0, NullString)
		SimCore.EnterState("740b882f-cae3-43eb-bd5d-a78c7a15b447", "REPORTING_OCCUPANCY_STATUS::VACANT::WITHOUT_POM")
		RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_WITHOUT_POM
        P51out.SendEvent( New Msg_TVPS_Occupancy_Status(OccupancyStatus.Vacant, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, 0, DisturbanceStatus.Operational, ChangeTrigger.CommandFromMaintainer))
	End Sub

	''' <summary>
	''' OCCUPIED counterpart of POM_NOK; ChgFlg8 moves it to POM_OK_1.
	''' </summary>
	Private Sub RtsEnter_POM_NOK_1()
		If Not OperatedStates.Contains("a7575ffd-7f89-468a-98b2-eed87b6ddfc4|") Then
			OperatedStates &= "a7575ffd-7f89-468a-98b2-eed87b6ddfc4|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "a7575ffd-7f89-468a-98b2-eed87b6ddfc4", 0, NullString)
		SimCore.EnterState("a7575ffd-7f89-468a-98b2-eed87b6ddfc4", "REPORTING_OCCUPANCY_STATUS::OCCUPIED::POM_NOK")
		RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_NOK_1
        P51out.SendEvent( New Msg_TVPS_Occupancy_Status(OccupancyStatus.Occupied, AbilityToBeForcedToClear.NotAble, POM_Status.NOK, 0, DisturbanceStatus.Operational, ChangeTrigger.CommandFromMaintainer))
	End Sub

	''' <summary>
	''' ChgFlg9 moves it to POM_NOK_1.
	''' </summary>
	Private Sub RtsEnter_POM_OK_1()
		If Not OperatedStates.Contains("fc64e06b-7844-4a81-9cec-bde1d5de22bf|") Then
			OperatedStates &= "fc64e06b-7844-4a81-9cec-bde1d5de22bf|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "fc64e06b-7844-4a81-9cec-bde1d5de22bf", 0, NullString)
		SimCore.EnterState("fc64e06b-7844-4a81-9cec-bde1d5de22bf", "REPORTING_OCCUPANCY_STATUS::OCCUPIED::POM_OK")
		RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_OK_1
        P51out.SendEvent( New Msg_TVPS_Occupancy_Status(OccupancyStatus.Occupied, AbilityToBeForcedToClear.NotAble, POM_Status.OK, 0, DisturbanceStatus.Operational, ChangeTrigger.CommandFromMaintainer))
	End Sub

	''' <summary>
	''' OCCUPIED leaf for POM text other than the two exact strings; it reports NotApplicable.
	''' </summary>
	Private Sub RtsEnter_WITHOUT_POM_1()
		If Not OperatedStates.Contains("2f15a2c8-bf2d-44b3-b2c7-3892431fef09|") Then
			OperatedStates &= "2f15a2c8-bf2d-44b3-b2c7-3892431fef09|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "2f15a2c8-bf2d-44b3-b2c7-3892431fef09", 0, NullString)
		SimCore.EnterState("2f15a2c8-bf2d-44b3-b2c7-3892431fef09", "REPORTING_OCCUPANCY_STATUS::OCCUPIED::WITHOUT_POM")
		RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_WITHOUT_POM_1
        P51out.SendEvent( New Msg_TVPS_Occupancy_Status(OccupancyStatus.Occupied, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, 0, DisturbanceStatus.Operational, ChangeTrigger.CommandFromMaintainer))
	End Sub

	''' <summary>
	''' DISTURBED leaves report OccupancyStatus.Disturbed; ChgFlg12 moves this one to POM_NOK_2.
	''' </summary>
	Private Sub RtsEnter_POM_OK_2()
		If Not OperatedStates.Contains("95fc448c-f33c-48bd-ad6a-11d060baa6b7|") Then
			OperatedStates &= "95fc448c-f33c-48bd-ad6a-11d060baa6b7|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "95fc448c-f33c-48bd-ad6a-11d060baa6b7", 0, NullString)
		SimCore.EnterState("95fc448c-f33c-48bd-ad6a-11d060baa6b7", "REPORTING_OCCUPANCY_STATUS::DISTURBED::POM_OK")
		RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_OK_2
        P51out.SendEvent( New Msg_TVPS_Occupancy_Status(OccupancyStatus.Disturbed, AbilityToBeForcedToClear.NotAble, POM_Status.OK, 0, DisturbanceStatus.Operational, ChangeTrigger.CommandFromEIL))
	End Sub

	''' <summary>
	''' ChgFlg13 moves it back to POM_OK_2.
	''' </summary>
	Private Sub RtsEnter_POM_NOK_2()
		If Not OperatedStates.Contains("dc6327bf-e227-4952-9882-7d5e74ec078a|") Then
			OperatedStates &= "dc6327bf-e227-4952-9882-7d5e74ec078a|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "dc6327bf-e227-4952-9882-7d5e74ec078a", 0, NullString)
		SimCore.EnterState("dc6327bf-e227-4952-9882-7d5e74ec078a", "REPORTING_OCCUPANCY_STATUS::DISTURBED::POM_NOK")
		RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_NOK_2
        P51out.SendEvent( New Msg_TVPS_Occupancy_Status(OccupancyStatus.Disturbed, AbilityToBeForcedToClear.NotAble, POM_Status.NOK, 0, DisturbanceStatus.Operational, ChangeTrigger.CommandFromEIL))
	End Sub

	''' <summary>
	''' DISTURBED leaf for POM text other than the two exact strings; it reports NotApplicable.
	''' </summary>
	Private Sub RtsEnter_WITHOUT_POM_2()
		If Not OperatedStates.Contains("62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19|") Then
			OperatedStates &= "62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19|"
		End If
        RtsNotify( Me, NotifyEnum.NtyEnterState, "62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19", 0, NullString)
		SimCore.EnterState("62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19", "REPORTING_OCCUPANCY_STATUS::DISTURBED::WITHOUT_POM")
		RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_WITHOUT_POM_2
        P51out.SendEvent( New Msg_TVPS_Occupancy_Status(OccupancyStatus.Disturbed, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, 0, DisturbanceStatus.Operational, ChangeTrigger.CommandFromEIL))
	End Sub

	''' <summary>
	''' Each RtsExit_ method does nothing unless its state is the active one at its level, so
	''' calling it for an inactive state has no effect. When the state is active, it reports exit
	''' before the RtsExitSSOf_ helper exits any substate, so a parent's exit notice comes before
	''' its child's. This one leaves the top-level field at REPORTING_OCCUPANCY_STATUS, and its only
	''' caller re-enters that state at once.
	''' </summary>
	Private Sub RtsExit_REPORTING_OCCUPANCY_STATUS()
		If RtsCurrent_F_SCI_TDS_Report_Track_Circuit = RtsF_SCI_TDS_Report_Track_Circuit_States.RtsF_SCI_TDS_Report_Track_Circuit_States_REPORTING_OCCUPANCY_STATUS Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "8e35dc3a-e4b0-419b-917d-fa4629be5d8e", 0, NullString)
			RtsExitSSOf_REPORTING_OCCUPANCY_STATUS()
		End If
	End Sub

	Private Sub RtsExit_WAITING()
		If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_WAITING Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "74a32f7d-f194-4b9d-919f-0ebad7a6dd40", 0, NullString)
			RtsExitSSOf_WAITING()
		End If
	End Sub

	''' <summary>
	''' Its helper exits the active POM leaf and then sets RtsCurrent_VACANT to NotIn_VACANT.
	''' </summary>
	Private Sub RtsExit_VACANT()
		If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_VACANT Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "6774fc8e-39d2-4074-bd27-785e27807ad7", 0, NullString)
			RtsExitSSOf_VACANT()
		End If
	End Sub

	Private Sub RtsExit_OCCUPIED()
		If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_OCCUPIED Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "d53d5460-db5e-4e36-bbd3-679c02f31731", 0, NullString)
			RtsExitSSOf_OCCUPIED()
		End If
	End Sub

	Private Sub RtsExit_DISTURBED()
		If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_DISTURBED Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "ebd6800f-afdc-446f-a2f0-348778a827fc", 0, NullString)
			RtsExitSSOf_DISTURBED()
		End If
	End Sub

	''' <summary>
	''' Leaf exits send nothing on P51out, and they do not reset the leaf field. In a leaf-to-leaf
	''' move, RtsEnter_ overwrites the field; when the parent exits, RtsExitSSOf_VACANT sets it to
	''' NotIn.
	''' </summary>
	Private Sub RtsExit_POM_OK()
        If RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_OK Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "b9a8b23b-3dba-4695-8da6-33e88413345e", 0, NullString)
            RtsExitSSOf_POM_OK()
        End If
	End Sub

	Private Sub RtsExit_POM_NOK()
        If RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_NOK Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "6aec1142-b96b-4692-8e5e-4eabfad2a0e4", 0, NullString)
            RtsExitSSOf_POM_NOK()
        End If
	End Sub

	Private Sub RtsExit_WITHOUT_POM()
        If RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_WITHOUT_POM Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "740b882f-cae3-43eb-bd5d-a78c7a15b447", 0, NullString)
            RtsExitSSOf_WITHOUT_POM()
        End If
	End Sub

	Private Sub RtsExit_POM_NOK_1()
        If RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_NOK_1 Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "a7575ffd-7f89-468a-98b2-eed87b6ddfc4", 0, NullString)
            RtsExitSSOf_POM_NOK_1()
        End If
	End Sub

	Private Sub RtsExit_POM_OK_1()
        If RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_OK_1 Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "fc64e06b-7844-4a81-9cec-bde1d5de22bf", 0, NullString)
            RtsExitSSOf_POM_OK_1()
        End If
	End Sub

	Private Sub RtsExit_WITHOUT_POM_1()
        If RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_WITHOUT_POM_1 Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "2f15a2c8-bf2d-44b3-b2c7-3892431fef09", 0, NullString)
            RtsExitSSOf_WITHOUT_POM_1()
        End If
	End Sub

	Private Sub RtsExit_POM_OK_2()
        If RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_OK_2 Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "95fc448c-f33c-48bd-ad6a-11d060baa6b7", 0, NullString)
            RtsExitSSOf_POM_OK_2()
        End If
	End Sub

	Private Sub RtsExit_POM_NOK_2()
        If RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_NOK_2 Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "dc6327bf-e227-4952-9882-7d5e74ec078a", 0, NullString)
            RtsExitSSOf_POM_NOK_2()
        End If
	End Sub

	Private Sub RtsExit_WITHOUT_POM_2()
		If RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_WITHOUT_POM_2 Then
            RtsNotify( Me, NotifyEnum.NtyExitState, "62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19", 0, NullString)
            RtsExitSSOf_WITHOUT_POM_2()
        End If
	End Sub

	''' <summary>
	''' Notifies the pseudo initial state, then enters REPORTING_OCCUPANCY_STATUS and WAITING. Every
	''' call therefore ends in WAITING, sends no message, and waits for a Start_Status_Report.
	''' </summary>
	Private Sub RtsDefault_REPORTING_OCCUPANCY_STATUS()
		RtsNotify( Me, NotifyEnum.NtyEnterState, "1668273f-4b66-42b8-92b5-849770fc768b", 0, NullString)
		RtsNotify( Me, NotifyEnum.NtyExitState, "1668273f-4b66-42b8-92b5-849770fc768b", 0, NullString)
		RtsEnter_REPORTING_OCCUPANCY_STATUS()
		RtsNotify( Me, NotifyEnum.NtyTransition, "a9781ddb-7499-4159-adc0-445b4d0830ad", 0, NullString)
		RtsEnter_WAITING()
	End Sub

	''' <summary>
	''' Enters VACANT, then picks the leaf by exact match on the latched POM text: "Power supply
	''' NOK" gives POM_NOK, "Power supply OK" gives POM_OK, and any other text gives WITHOUT_POM.
	''' For example, arriving from OCCUPIED while the input reads "Power supply OK" sends a
	''' Vacant/OK message.
	''' </summary>
	Private Sub RtsDefault_VACANT()
		RtsNotify( Me, NotifyEnum.NtyEnterState, "c4db3f1e-9020-4791-8f96-705aa2caaf60", 0, NullString)
		RtsNotify( Me, NotifyEnum.NtyExitState, "c4db3f1e-9020-4791-8f96-705aa2caaf60", 0, NullString)
		RtsEnter_VACANT()
        If d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK" Then
            RtsNotify( Me, NotifyEnum.NtyTransition, "e6e926bc-ae22-4de4-9199-978280f6b4be", 0, NullString)
            RtsNotify( Me, NotifyEnum.NtyTransition, "006df2ea-9c3b-46a8-a9b0-ab9fd3b77101", 0, NullString)
            RtsEnter_POM_NOK()
        ElseIf d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK" Then
            RtsNotify( Me, NotifyEnum.NtyTransition, "e6e926bc-ae22-4de4-9199-978280f6b4be", 0, NullString)
            RtsNotify( Me, NotifyEnum.NtyTransition, "f6e7379e-5062-4f96-ab86-09dc9f9acea0", 0, NullString)
            RtsEnter_POM_OK()
        Else
            RtsNotify( Me, NotifyEnum.NtyTransition, "e6e926bc-ae22-4de4-9199-978280f6b4be", 0, NullString)
            RtsNotify( Me, NotifyEnum.NtyTransition, "6bd585ed-3784-4b03-af1c-0b615713ac78", 0, NullString)
            RtsEnter_WITHOUT_POM()
        End If
    End Sub

	''' <summary>
	''' Same choice for OCCUPIED: NOK gives POM_NOK_1, OK gives POM_OK_1, and other text gives
	''' WITHOUT_POM_1. It is used by Start_Status_Report and by ChgFlg2 and ChgFlg10.
	''' </summary>
	Private Sub RtsDefault_OCCUPIED()
		RtsNotify( Me, NotifyEnum.NtyEnterState, "6df6c814-630e-477b-85c0-363233838df9", 0, NullString)
		RtsNotify( Me, NotifyEnum.NtyExitState, "6df6c814-630e-477b-85c0-363233838df9", 0, NullString)
		RtsEnter_OCCUPIED()
        If d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK" Then
            RtsNotify( Me, NotifyEnum.NtyTransition, "0de4ad83-264e-4787-acde-0bab785fc07b", 0, NullString)
            RtsNotify( Me, NotifyEnum.NtyTransition, "49d98f13-2e36-40be-bc68-8077466179e8", 0, NullString)
            RtsEnter_POM_NOK_1()
        ElseIf d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK" Then
            RtsNotify( Me, NotifyEnum.NtyTransition, "0de4ad83-264e-4787-acde-0bab785fc07b", 0, NullString)
            RtsNotify( Me, NotifyEnum.NtyTransition, "b68f205e-115e-40fc-9521-67236b2ae2bb", 0, NullString)
            RtsEnter_POM_OK_1()
        Else
            RtsNotify( Me, NotifyEnum.NtyTransition, "0de4ad83-264e-4787-acde-0bab785fc07b", 0, NullString)
            RtsNotify( Me, NotifyEnum.NtyTransition, "e214b8ac-300e-486d-b2c2-6b6e6806ba85", 0, NullString)
            RtsEnter_WITHOUT_POM_1()
        End If
    End Sub

	''' <summary>
	''' Same choice for DISTURBED. It is used by the fallback in Start_Status_Report and by ChgFlg3
	''' and ChgFlg6.
	''' </summary>
	Private Sub RtsDefault_DISTURBED()
		RtsNotify( Me, NotifyEnum.NtyEnterState, "7bc12e25-4ef5-4713-b849-1a6179e1b5dc", 0, NullString)
		RtsNotify( Me, NotifyEnum.NtyExitState, "7bc12e25-4ef5-4713-b849-1a6179e1b5dc", 0, NullString)
		RtsEnter_DISTURBED()
        If d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK" Then
            RtsNotify( Me, NotifyEnum.NtyTransition, "19f7dcbe-c68e-40a5-8d3a-e3c64274191a", 0, NullString)
            RtsNotify( Me, NotifyEnum.NtyTransition, "e48ab2b3-9388-4e1a-93bb-529dbde40ca1", 0, NullString)
            RtsEnter_POM_NOK_2()
        ElseIf d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK" Then
            RtsNotify( Me, NotifyEnum.NtyTransition, "19f7dcbe-c68e-40a5-8d3a-e3c64274191a", 0, NullString)
            RtsNotify( Me, NotifyEnum.NtyTransition, "f9142223-c19d-4a25-8f86-b9f6396cec87", 0, NullString)
            RtsEnter_POM_OK_2()
        Else
            RtsNotify( Me, NotifyEnum.NtyTransition, "19f7dcbe-c68e-40a5-8d3a-e3c64274191a", 0, NullString)
            RtsNotify( Me, NotifyEnum.NtyTransition, "73fe517b-8d02-4900-a46c-e6e85cbedc6e", 0, NullString)
            RtsEnter_WITHOUT_POM_2()
        End If
    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_SCI_TDS_Report_Track_Circuit)
    End Sub

    ''' <summary>
    ''' Callback registered in SMGInitialize. For each known name it converts the matching field of
    ''' pInstance into Value through ConvertToString and returns that call's result in RetValue.
    ''' Each name is tested by its own If, and every field name appears twice, so the second block
    ''' repeats the conversion and its result is returned. An unknown name leaves Value unchanged
    ''' and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue( ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_TDS_Report_Track_Circuit)
        Dim ReturnValue As Integer = 0
        If Name = "RtsCurrent_F_SCI_TDS_Report_Track_Circuit" Then
            ReturnValue = ConvertToString( Value, CInt( pInstance.RtsCurrent_F_SCI_TDS_Report_Track_Circuit), "RtsF_SCI_TDS_Report_Track_Circuit_States")
        End If
        If Name = "RtsCurrent_REPORTING_OCCUPANCY_STATUS" Then
            ReturnValue = ConvertToString( Value, CInt( pInstance.RtsCurrent_REPORTING_OCCUPANCY_STATUS), "RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States")
        End If
        If Name = "RtsCurrent_VACANT" Then
            ReturnValue = ConvertToString( Value, CInt( pInstance.RtsCurrent_VACANT), "RtsF_SCI_TDS_Report_Track_CircuitVACANT_States")
        End If
        If Name = "RtsCurrent_OCCUPIED" Then
            ReturnValue = ConvertToString(Value, CInt(pInstance.RtsCurrent_OCCUPIED), "RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States")
        End If
        If Name = "RtsCurrent_DISTURBED" Then
            ReturnValue = ConvertToString(Value, CInt(pInstance.RtsCurrent_DISTURBED), "RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States")
        End If
        If Name = "RtsBusy" Then
            ReturnValue = ConvertToString( Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "RtsCurrent_F_SCI_TDS_Report_Track_Circuit" Then
            ReturnValue = ConvertToString( Value, CInt( pInstance.RtsCurrent_F_SCI_TDS_Report_Track_Circuit), "RtsF_SCI_TDS_Report_Track_Circuit_States")
        End If
        If Name = "RtsCurrent_REPORTING_OCCUPANCY_STATUS" Then
            ReturnValue = ConvertToString( Value, CInt( pInstance.RtsCurrent_REPORTING_OCCUPANCY_STATUS), "RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States")
        End If
        If Name = "RtsCurrent_VACANT" Then
            ReturnValue = ConvertToString( Value, CInt( pInstance.RtsCurrent_VACANT), "RtsF_SCI_TDS_Report_Track_CircuitVACANT_States")
        End If
        If Name = "RtsCurrent_OCCUPIED" Then
            ReturnValue = ConvertToString(Value, CInt(pInstance.RtsCurrent_OCCUPIED), "RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States")
        End If
        If Name = "RtsCurrent_DISTURBED" Then
            ReturnValue = ConvertToString(Value, CInt(pInstance.RtsCurrent_DISTURBED), "RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States")
        End If
        If Name = "RtsBusy" Then
            ReturnValue = ConvertToString( Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        ' "$ClassID" and "$Model" return the ids passed to RtsNotifySynchronous and SimSetModelId
        ' in SMGInitialize, with RetValue left at 0.
        If Name = "$ClassID" Then
            Value = "ab26875d-931f-4a5a-98a6-13f7d13adeaa"
        End If
        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' The leading count of 12 equals the number of names appended after it, which list the six
        ' attributes twice in the same order as the checks above.
        If Name = "$AttributeNames" Then
            Value = "12"
            Value = Value & "|" & "RtsCurrent_F_SCI_TDS_Report_Track_Circuit"
            Value = Value & "|" & "RtsCurrent_REPORTING_OCCUPANCY_STATUS"
            Value = Value & "|" & "RtsCurrent_VACANT"
            Value = Value & "|" & "RtsCurrent_OCCUPIED"
            Value = Value & "|" & "RtsCurrent_DISTURBED"
            Value = Value & "|" & "RtsBusy"
            Value = Value & "|" & "RtsCurrent_F_SCI_TDS_Report_Track_Circuit"
            Value = Value & "|" & "RtsCurrent_REPORTING_OCCUPANCY_STATUS"
            Value = Value & "|" & "RtsCurrent_VACANT"
            Value = Value & "|" & "RtsCurrent_OCCUPIED"
            Value = Value & "|" & "RtsCurrent_DISTURBED"
            Value = Value & "|" & "RtsBusy"
        End If
        RetValue = ReturnValue
    End Sub

	''' <summary>
	''' Writes a state field from its string form through ConvertFromString and returns that call's
	''' result; an unknown name returns 0 and changes nothing. It only assigns the field: no entry
	''' or exit action runs, no notice or message is sent, and OperatedStates is unchanged. The new
	''' value still decides which transitions RtsRunToCompletion tests next.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue( ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_TDS_Report_Track_Circuit)
		Dim ReturnValue As Integer = 0
		If Name = "RtsCurrent_F_SCI_TDS_Report_Track_Circuit" Then
			ReturnValue = ConvertFromString( pInstance.RtsCurrent_F_SCI_TDS_Report_Track_Circuit, Value, "RtsF_SCI_TDS_Report_Track_Circuit_States", GetType( RtsF_SCI_TDS_Report_Track_Circuit_States))
		End If
        If Name = "RtsCurrent_REPORTING_OCCUPANCY_STATUS" Then
            ReturnValue = ConvertFromString(pInstance.RtsCurrent_REPORTING_OCCUPANCY_STATUS, Value, "RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States", GetType(RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States))
        End If
        If Name = "RtsCurrent_VACANT" Then
			ReturnValue = ConvertFromString( pInstance.RtsCurrent_VACANT, Value, "RtsF_SCI_TDS_Report_Track_CircuitVACANT_States", GetType( RtsF_SCI_TDS_Report_Track_CircuitVACANT_States))
		End If
        If Name = "RtsCurrent_OCCUPIED" Then
            ReturnValue = ConvertFromString(pInstance.RtsCurrent_OCCUPIED, Value, "RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States", GetType(RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States))
        End If
        If Name = "RtsCurrent_DISTURBED" Then
            ReturnValue = ConvertFromString(pInstance.RtsCurrent_DISTURBED, Value, "RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States", GetType(RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States))
        End If
        If Name = "RtsBusy" Then
            ReturnValue = ConvertFromString( pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType( SMSupport.RtsSemaphore))
        End If
		RetValue = ReturnValue
	End Sub

	''' <summary>
	''' Handler for Start_Status_Report, called from the queue's DispatchOne, and it holds RtsBusy
	''' throughout. RetValue is forced to True before the loop, so at least one RtsRunToCompletion
	''' call always follows, even when the message changed nothing. With change events off, that
	''' call can only perform the initial transition, and only if the machine is still in NotIn.
	''' </summary>
	Public Sub RtsStart_Status_Report()
		Dim RetValue As Boolean = False
		RtsBase.RtsLock( RtsBusy)
		RtsStart_Status_Report_In_F_SCI_TDS_Report_Track_Circuit( RetValue)
		RetValue = True
		Do While RetValue
			RtsRunToCompletion( RetValue)
		Loop
		RtsBase.RtsUnlock( RtsBusy)
	End Sub

	''' <summary>
	''' Forwards to the REPORTING_OCCUPANCY_STATUS level only when that state is active. Otherwise,
	''' for example before the first SMQueueStep, it returns False and the message has no effect
	''' here.
	''' </summary>
	Private Sub RtsStart_Status_Report_In_F_SCI_TDS_Report_Track_Circuit( ByRef RetValue As Boolean)
		If RtsCurrent_F_SCI_TDS_Report_Track_Circuit = RtsF_SCI_TDS_Report_Track_Circuit_States.RtsF_SCI_TDS_Report_Track_Circuit_States_REPORTING_OCCUPANCY_STATUS Then
			RtsStart_Status_Report_In_REPORTING_OCCUPANCY_STATUS( RetValue)
			If RetValue Then
				RetValue = True
				Return
			End If
		End If
		RetValue = False
	End Sub

    ''' <summary>
    ''' Acts only from WAITING; a report received while VACANT, OCCUPIED or DISTURBED is active
    ''' changes no state and sends nothing. From WAITING, the latched occupancy text is matched
    ''' exactly, occupied first and then vacant. Any other text, including the disturbed string,
    ''' goes to DISTURBED. The chosen RtsDefault_ enters a POM leaf, which sends the first message
    ''' after WAITING.
    ''' </summary>
    Private Sub RtsStart_Status_Report_In_REPORTING_OCCUPANCY_STATUS(ByRef RetValue As Boolean)
        If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_WAITING Then
            If d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied" Then
                RtsExit_WAITING()
                RtsNotify(Me, NotifyEnum.NtyTransition, "be2ff872-e68b-4421-a45d-de3070763124", 0, NullString)
                RtsNotify(Me, NotifyEnum.NtyTransition, "31ca7654-879a-48ba-9c1a-a36c8d5a6894", 0, NullString)
                RtsDefault_OCCUPIED()
                RetValue = True
            Else
                If d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant" Then
                    RtsExit_WAITING()
                    RtsNotify(Me, NotifyEnum.NtyTransition, "be2ff872-e68b-4421-a45d-de3070763124", 0, NullString)
                    RtsNotify(Me, NotifyEnum.NtyTransition, "facf8e47-7cf4-4865-a43e-5e04ac7fac99", 0, NullString)
                    RtsDefault_VACANT()
                    RetValue = True
                Else
                    RtsExit_WAITING()
                    RtsNotify(Me, NotifyEnum.NtyTransition, "be2ff872-e68b-4421-a45d-de3070763124", 0, NullString)
                    RtsNotify(Me, NotifyEnum.NtyTransition, "3360b52e-aa2a-48fe-93c7-4f5f9880048b", 0, NullString)
                    RtsDefault_DISTURBED()
                    RetValue = True
                End If
            End If
        Else
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' Exits whichever child is active, and that child's own helper exits its POM leaf; then the
    ''' middle level is marked NotIn. The top-level field is not touched here.
    ''' </summary>
    Private Sub RtsExitSSOf_REPORTING_OCCUPANCY_STATUS()
		If Not OperatedStates.Contains("8e35dc3a-e4b0-419b-917d-fa4629be5d8e|") Then
			OperatedStates &= "8e35dc3a-e4b0-419b-917d-fa4629be5d8e|"
		End If
        Select Case RtsCurrent_REPORTING_OCCUPANCY_STATUS
            Case RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_WAITING
                RtsExit_WAITING()
            Case RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_VACANT
                RtsExit_VACANT()
            Case RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_OCCUPIED
                RtsExit_OCCUPIED()
            Case RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_DISTURBED
                RtsExit_DISTURBED()
        End Select
        RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_NotIn_REPORTING_OCCUPANCY_STATUS
	End Sub

	''' <summary>
	''' Only records the id, because WAITING has no substates to exit.
	''' </summary>
	Private Sub RtsExitSSOf_WAITING()
		If Not OperatedStates.Contains("74a32f7d-f194-4b9d-919f-0ebad7a6dd40|") Then
			OperatedStates &= "74a32f7d-f194-4b9d-919f-0ebad7a6dd40|"
		End If
	End Sub

	''' <summary>
	''' Marking the leaf level NotIn after the exit means no VACANT leaf transition in
	''' RtsRunToCompletion matches until VACANT is entered again.
	''' </summary>
	Private Sub RtsExitSSOf_VACANT()
		If Not OperatedStates.Contains("6774fc8e-39d2-4074-bd27-785e27807ad7|") Then
			OperatedStates &= "6774fc8e-39d2-4074-bd27-785e27807ad7|"
		End If
        Select Case RtsCurrent_VACANT
            Case RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_OK
                RtsExit_POM_OK()
            Case RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_NOK
                RtsExit_POM_NOK()
            Case RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_WITHOUT_POM
                RtsExit_WITHOUT_POM()
        End Select
        RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_NotIn_VACANT
    End Sub

    Private Sub RtsExitSSOf_OCCUPIED()
        If Not OperatedStates.Contains("d53d5460-db5e-4e36-bbd3-679c02f31731|") Then
            OperatedStates &= "d53d5460-db5e-4e36-bbd3-679c02f31731|"
        End If
        Select Case RtsCurrent_OCCUPIED
            Case RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_NOK_1
                RtsExit_POM_NOK_1()
            Case RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_OK_1
                RtsExit_POM_OK_1()
            Case RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_WITHOUT_POM_1
                RtsExit_WITHOUT_POM_1()
        End Select
        RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_NotIn_OCCUPIED
    End Sub

    Private Sub RtsExitSSOf_DISTURBED()
        If Not OperatedStates.Contains("ebd6800f-afdc-446f-a2f0-348778a827fc|") Then
            OperatedStates &= "ebd6800f-afdc-446f-a2f0-348778a827fc|"
        End If
        Select Case RtsCurrent_DISTURBED
            Case RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_OK_2
                RtsExit_POM_OK_2()
            Case RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_NOK_2
                RtsExit_POM_NOK_2()
            Case RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_WITHOUT_POM_2
                RtsExit_WITHOUT_POM_2()
        End Select
        RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_NotIn_DISTURBED
    End Sub

    ''' <summary>
    ''' Leaves have no substates, so these helpers only add the leaf's id to OperatedStates, just as
    ''' the entry side does for the leaf being entered.
    ''' </summary>
    Private Sub RtsExitSSOf_POM_OK()
        If Not OperatedStates.Contains("b9a8b23b-3dba-4695-8da6-33e88413345e|") Then
            OperatedStates &= "b9a8b23b-3dba-4695-8da6-33e88413345e|"
        End If
    End Sub

    Private Sub RtsExitSSOf_POM_NOK()
        If Not OperatedStates.Contains("6aec1142-b96b-4692-8e5e-4eabfad2a0e4|") Then
            OperatedStates &= "6aec1142-b96b-4692-8e5e-4eabfad2a0e4|"
        End If
    End Sub

    Private Sub RtsExitSSOf_WITHOUT_POM()
        If Not OperatedStates.Contains("740b882f-cae3-43eb-bd5d-a78c7a15b447|") Then
            OperatedStates &= "740b882f-cae3-43eb-bd5d-a78c7a15b447|"
        End If
    End Sub

    Private Sub RtsExitSSOf_POM_NOK_1()
        If Not OperatedStates.Contains("a7575ffd-7f89-468a-98b2-eed87b6ddfc4|") Then
            OperatedStates &= "a7575ffd-7f89-468a-98b2-eed87b6ddfc4|"
        End If
    End Sub

    Private Sub RtsExitSSOf_POM_OK_1()
        If Not OperatedStates.Contains("fc64e06b-7844-4a81-9cec-bde1d5de22bf|") Then
            OperatedStates &= "fc64e06b-7844-4a81-9cec-bde1d5de22bf|"
        End If
    End Sub

    Private Sub RtsExitSSOf_WITHOUT_POM_1()
        If Not OperatedStates.Contains("2f15a2c8-bf2d-44b3-b2c7-3892431fef09|") Then
            OperatedStates &= "2f15a2c8-bf2d-44b3-b2c7-3892431fef09|"
        End If
    End Sub

    Private Sub RtsExitSSOf_POM_OK_2()
        If Not OperatedStates.Contains("95fc448c-f33c-48bd-ad6a-11d060baa6b7|") Then
            OperatedStates &= "95fc448c-f33c-48bd-ad6a-11d060baa6b7|"
        End If
    End Sub

    Private Sub RtsExitSSOf_POM_NOK_2()
        If Not OperatedStates.Contains("dc6327bf-e227-4952-9882-7d5e74ec078a|") Then
            OperatedStates &= "dc6327bf-e227-4952-9882-7d5e74ec078a|"
        End If
    End Sub

    Private Sub RtsExitSSOf_WITHOUT_POM_2()
        If Not OperatedStates.Contains("62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19|") Then
            OperatedStates &= "62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19|"
        End If
    End Sub

    ''' <summary>
    ''' Stores the new time and always returns a TTL of 10000 as a Duration; no transition in this
    ''' class depends on time.
    ''' </summary>
    Public Sub SMStep( ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		Dim S As SMSupport.Duration = CDbl( 10000)
		CurrentTime = NewCurrentTime
		TTL = S
	End Sub

	''' <summary>
	''' Per-step driver, and its order matters. The first call runs the initial transition, so
	''' WAITING is active before any queued Start_Status_Report is dispatched. Queued messages are
	''' handled before RunChangeEvents, so input edges seen in this step act on the state the
	''' messages left.
	''' </summary>
	Public Sub SMQueueStep( ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' Runs once per instance. With change events off, the loop performs only the initial
        ' transition and stops when the next call returns False.
        If Not SMStarted Then
            Dim RetValue As Boolean = True
            Do While RetValue
                RtsRunToCompletion(RetValue)
            Loop
            SMStarted = True
        End If
        ' Start_Status_Report messages are processed here, after startup, so they find
        ' REPORTING_OCCUPANCY_STATUS already entered.
        GetQueue().DispatchAllExisting(Me)
		SMStep( CurrentTime, TTL)
		RunChangeEvents()
	End Sub

    ''' <summary>
    ''' Turns input changes into transitions in three stages. First each trigger expression is
    ''' evaluated and compared with its ChgFlgLast value, so a flag is set only on a False-to-True
    ''' change. For example, POM going from "Power supply OK" to "Power supply NOK" sets ChgFlg4,
    ''' ChgFlg9 and ChgFlg12 and leaves 5, 8 and 13 False. Then OperatedStates is cleared and
    ''' thirteen passes run. Last, the values are stored and further port updates are replayed one
    ''' flag at a time.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetValue As Boolean = False
        ' Flags 5, 8 and 13 test the same POM string because each one belongs to a different
        ' source state; only the flag whose source state is active can fire.
        Dim ChgFlgVal5 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK")
        ChgFlg5 = EvalTrigger(ChgFlgVal5, ChgFlgLast5)
        Dim ChgFlgVal13 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK")
        ChgFlg13 = EvalTrigger(ChgFlgVal13, ChgFlgLast13)
        Dim ChgFlgVal3 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state disturbed")
        ChgFlg3 = EvalTrigger(ChgFlgVal3, ChgFlgLast3)
        Dim ChgFlgVal9 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK")
        ChgFlg9 = EvalTrigger(ChgFlgVal9, ChgFlgLast9)
        Dim ChgFlgVal11 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant")
        ChgFlg11 = EvalTrigger(ChgFlgVal11, ChgFlgLast11)
        Dim ChgFlgVal2 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied")
        ChgFlg2 = EvalTrigger(ChgFlgVal2, ChgFlgLast2)
        Dim ChgFlgVal4 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK")
        ChgFlg4 = EvalTrigger(ChgFlgVal4, ChgFlgLast4)
        ' Or of three exact PDI strings. Switching between two of them, for example from
        ' READY_FOR_PDI to SUSPENDED, is not a rising edge and does not restart reporting.
        Dim ChgFlgVal1 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED")
        ChgFlg1 = EvalTrigger(ChgFlgVal1, ChgFlgLast1)
        Dim ChgFlgVal7 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant")
        ChgFlg7 = EvalTrigger(ChgFlgVal7, ChgFlgLast7)
        Dim ChgFlgVal8 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK")
        ChgFlg8 = EvalTrigger(ChgFlgVal8, ChgFlgLast8)
        Dim ChgFlgVal10 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied")
        ChgFlg10 = EvalTrigger(ChgFlgVal10, ChgFlgLast10)
        Dim ChgFlgVal12 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK")
        ChgFlg12 = EvalTrigger(ChgFlgVal12, ChgFlgLast12)
        Dim ChgFlgVal6 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state disturbed")
        ChgFlg6 = EvalTrigger(ChgFlgVal6, ChgFlgLast6)

        ' Thirteen passes, one per change flag. A pass returns after its first transition, so
        ' simultaneous edges need several passes, and OperatedStates stops a state touched earlier
        ' in the batch from firing again. Example from VACANT::POM_OK with POM going NOK and
        ' occupancy going occupied: pass one moves to POM_NOK (Vacant/NOK sent), pass two moves to
        ' OCCUPIED::POM_NOK_1 (Occupied/NOK sent), and pass three finds nothing.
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

        ' Stored only after the passes, so each edge is measured against the values from the
        ' previous RunChangeEvents call.
        ChgFlgLast5 = ChgFlgVal5
        ChgFlgLast13 = ChgFlgVal13
        ChgFlgLast3 = ChgFlgVal3
        ChgFlgLast9 = ChgFlgVal9
        ChgFlgLast11 = ChgFlgVal11
        ChgFlgLast2 = ChgFlgVal2
        ChgFlgLast4 = ChgFlgVal4
        ChgFlgLast1 = ChgFlgVal1
        ChgFlgLast7 = ChgFlgVal7
        ChgFlgLast8 = ChgFlgVal8
        ChgFlgLast10 = ChgFlgVal10
        ChgFlgLast12 = ChgFlgVal12
        ChgFlgLast6 = ChgFlgVal6

        ' Repeats while any input port's Decrement returns True. Each iteration reads the
        ' expressions once with the ports masked (Temp) and once unmasked (Next). A flag that was
        ' set at the start of the iteration fires again on its own when its expression holds
        ' unmasked but not masked.
        Do While DecrementInPorts()
            MaskInPorts(True)
            Dim TempChgFlgLast5 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK")
            Dim TempChgFlgLast13 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK")
            Dim TempChgFlgLast3 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state disturbed")
            Dim TempChgFlgLast9 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK")
            Dim TempChgFlgLast11 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant")
            Dim TempChgFlgLast2 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied")
            Dim TempChgFlgLast4 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK")
            Dim TempChgFlgLast1 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED")
            Dim TempChgFlgLast7 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant")
            Dim TempChgFlgLast8 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK")
            Dim TempChgFlgLast10 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied")
            Dim TempChgFlgLast12 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK")
            Dim TempChgFlgLast6 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state disturbed")
            MaskInPorts(False)
            Dim ChgFlgNext5 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK")
            Dim ChgFlgNext13 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK")
            Dim ChgFlgNext3 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state disturbed")
            Dim ChgFlgNext9 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK")
            Dim ChgFlgNext11 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant")
            Dim ChgFlgNext2 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied")
            Dim ChgFlgNext4 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK")
            Dim ChgFlgNext1 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED")
            Dim ChgFlgNext7 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant")
            Dim ChgFlgNext8 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK")
            Dim ChgFlgNext10 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied")
            Dim ChgFlgNext12 As Boolean = (d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK")
            Dim ChgFlgNext6 As Boolean = (d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state disturbed")
            ' Snapshot of the flags at the start of the iteration. The blocks below overwrite the
            ' fields, so their conditions use this copy; the next iteration can therefore fire
            ' again only the last flag handled, or all flags still set if none fired.
            Dim ChgFlgCur5 As Boolean = ChgFlg5
            Dim ChgFlgCur13 As Boolean = ChgFlg13
            Dim ChgFlgCur3 As Boolean = ChgFlg3
            Dim ChgFlgCur9 As Boolean = ChgFlg9
            Dim ChgFlgCur11 As Boolean = ChgFlg11
            Dim ChgFlgCur2 As Boolean = ChgFlg2
            Dim ChgFlgCur4 As Boolean = ChgFlg4
            Dim ChgFlgCur1 As Boolean = ChgFlg1
            Dim ChgFlgCur7 As Boolean = ChgFlg7
            Dim ChgFlgCur8 As Boolean = ChgFlg8
            Dim ChgFlgCur10 As Boolean = ChgFlg10
            Dim ChgFlgCur12 As Boolean = ChgFlg12
            Dim ChgFlgCur6 As Boolean = ChgFlg6
            ' Each block sets only its own flag, clears OperatedStates and makes a single pass, so
            ' at most one transition follows from it. The blocks run in the order 5, 13, 3, 9, 11,
            ' 2, 4, 1, 7, 8, 10, 12, 6.
            If ChgFlgCur5 And ChgFlgNext5 And Not TempChgFlgLast5 Then
                ChgFlg5 = True
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If ChgFlgCur13 And ChgFlgNext13 And Not TempChgFlgLast13 Then
                ChgFlg5 = False
                ChgFlg13 = True
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If ChgFlgCur3 And ChgFlgNext3 And Not TempChgFlgLast3 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = True
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If ChgFlgCur9 And ChgFlgNext9 And Not TempChgFlgLast9 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = True
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If ChgFlgCur11 And ChgFlgNext11 And Not TempChgFlgLast11 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = True
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If ChgFlgCur2 And ChgFlgNext2 And Not TempChgFlgLast2 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = True
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If ChgFlgCur4 And ChgFlgNext4 And Not TempChgFlgLast4 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = True
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If ChgFlgCur1 And ChgFlgNext1 And Not TempChgFlgLast1 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = True
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If ChgFlgCur7 And ChgFlgNext7 And Not TempChgFlgLast7 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = True
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If ChgFlgCur8 And ChgFlgNext8 And Not TempChgFlgLast8 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = True
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If ChgFlgCur10 And ChgFlgNext10 And Not TempChgFlgLast10 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = True
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If ChgFlgCur12 And ChgFlgNext12 And Not TempChgFlgLast12 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = True
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If ChgFlgCur6 And ChgFlgNext6 And Not TempChgFlgLast6 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = True
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
        Loop

        ' No flag stays set between calls; each RunChangeEvents recomputes all of them from
        ' EvalTrigger anyway.
        ChgFlg5 = False
        ChgFlg13 = False
        ChgFlg3 = False
        ChgFlg9 = False
        ChgFlg11 = False
        ChgFlg2 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg7 = False
        ChgFlg8 = False
        ChgFlg10 = False
        ChgFlg12 = False
        ChgFlg6 = False

    End Sub

    ''' <summary>
    ''' Returns True only when change events are active, the source id followed by a pipe is not yet
    ''' in OperatedStates, and the flag is set. Outside RunChangeEvents, ChangeEventActive is False,
    ''' so no flag-driven transition can fire from the startup loop or from RtsStart_Status_Report.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim RetValue As Boolean = False
        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState & "|") Then
                If ExprValue Then
                    RetValue = True
                End If
            End If
        End If
        Return RetValue
    End Function

    ''' <summary>
    ''' Rising-edge test. Only current True with previous False gives True; True/True, False/True
    ''' and False/False all give False, so a condition that stays true fires only once.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim RetValue As Boolean = False
        If ExprValue And Not LastExprValue Then
            RetValue = True
        End If
        Return RetValue
    End Function

	''' <summary>
	''' Calls Decrement on all four input ports. VB's Or does not short-circuit, so every port is
	''' still decremented after one has returned True.
	''' </summary>
	Public Function DecrementInPorts() As Boolean
		Dim RetValue As Boolean = False
        RetValue = RetValue Or d45in_Reported_TVPS_Occupancy_Status.Decrement()
        RetValue = RetValue Or d46in_Reported_Ability_To_Be_Forced_To_Clear.Decrement()
        RetValue = RetValue Or d47in_Report_POM_Status.Decrement()
        RetValue = RetValue Or d50in_PDI_Connection_State.Decrement()
        Return RetValue
	End Function

    ''' <summary>
    ''' Applies the same mask setting to the four input ports that DecrementInPorts covers.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
		d45in_Reported_TVPS_Occupancy_Status.Mask(What)
        d46in_Reported_Ability_To_Be_Forced_To_Clear.Mask(What)
        d47in_Report_POM_Status.Mask(What)
		d50in_PDI_Connection_State.Mask(What)
	End Sub

	''' <summary>
	''' Returns the instance's own queue, which SMQueueStep drains each step.
	''' </summary>
	Public Overridable Shadows Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
		Return TheQueue
	End Function

	''' <summary>
	''' Dispatcher for the per-instance queue; it maps message ids to handler calls on the target
	''' instance.
	''' </summary>
	Protected Class F_SCI_TDS_Report_Track_CircuitSMQueue : Inherits SMSupport.SMQueue
        ''' <summary>
        ''' Sender is stored before the Select, so it is set for every message. Only id 5, cast to
        ''' Start_Status_Report, has a handler; other ids are dropped. CType throws
        ''' InvalidCastException if the target is not this class.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim TypedTarget As F_SCI_TDS_Report_Track_Circuit = CType(Target, F_SCI_TDS_Report_Track_Circuit)
            TypedTarget.Sender = Msg.GetSender()
            Select Case Msg.GetId()
                Case 5
                    Dim TypedMsg As Start_Status_Report = CType(Msg, Start_Status_Report)
                    TypedTarget.RtsStart_Status_Report()
            End Select
        End Sub
	End Class

	Class TypeConverter : Inherits SMSupport.TypeConverterBase
	End Class

	''' <summary>
	''' Leaf states of DISTURBED; NotIn_DISTURBED marks the level inactive. RtsGetAttributeValue
	''' converts these values with CInt, so the numbers below are what ConvertToString receives.
	''' </summary>
	Public Enum RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States As Integer
		RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_OK_2 = 0
		RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_NOK_2 = 1
		RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_WITHOUT_POM_2 = 2
		RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_NotIn_DISTURBED = 3
	End Enum

	''' <summary>
	''' Leaf states of OCCUPIED; here POM_NOK_1 is 0 and POM_OK_1 is 1, the reverse of the VACANT
	''' enum's order.
	''' </summary>
	Public Enum RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States As Integer
		RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_NOK_1 = 0
		RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_OK_1 = 1
		RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_WITHOUT_POM_1 = 2
		RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_NotIn_OCCUPIED = 3
	End Enum

	''' <summary>
	''' Middle level: WAITING is 0 and NotIn is 4, while in the leaf enums NotIn is 3.
	''' </summary>
	Public Enum RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States As Integer
		RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_WAITING = 0
		RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_VACANT = 1
		RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_OCCUPIED = 2
		RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_DISTURBED = 3
		RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_NotIn_REPORTING_OCCUPANCY_STATUS = 4
	End Enum

	''' <summary>
	''' Leaf states of VACANT; NotIn_VACANT is the value set by SMGInitialize and by
	''' RtsExitSSOf_VACANT.
	''' </summary>
	Public Enum RtsF_SCI_TDS_Report_Track_CircuitVACANT_States As Integer
		RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_OK = 0
		RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_NOK = 1
		RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_WITHOUT_POM = 2
		RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_NotIn_VACANT = 3
	End Enum

	''' <summary>
	''' Top level: REPORTING_OCCUPANCY_STATUS is 0 and NotIn is 1, the value SMGInitialize sets and
	''' the initial transition tests.
	''' </summary>
	Public Enum RtsF_SCI_TDS_Report_Track_Circuit_States As Integer
		RtsF_SCI_TDS_Report_Track_Circuit_States_REPORTING_OCCUPANCY_STATUS = 0
		RtsF_SCI_TDS_Report_Track_Circuit_States_NotIn_F_SCI_TDS_Report_Track_Circuit = 1
	End Enum

End Class


End Namespace

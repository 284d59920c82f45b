Imports EULYNX_Profile.Data_Types
Imports SySimFWK
Imports SMSupport
Imports System.ComponentModel

Namespace Simulation_Package
''' <summary>
''' Three region variables hold the active state at each level of nesting. On the transitions in
''' this class, an inner region holds its NotIn value whenever its parent state is not active. The
''' RtsBusy semaphore is taken around every message and timer handler, so SMGInitialize must run
''' before any of them.
''' </summary>
<ToolboxItem(False)> _
Public Class F_EST_EfeS
	Implements SMSupport.SMQueued
	''' <summary>
	''' Active top-level state. It starts at NotIn, and that value makes RtsRunToCompletion take the
	''' initial transition without needing a trigger.
	''' </summary>
	Private RtsCurrent_F_EST_EfeS As RtsF_EST_EfeS_States
	''' <summary>
	''' Active substate of OPERATING_VOLTAGE_SUPPLIED. RtsExitSSOf_OPERATING_VOLTAGE_SUPPLIED resets
	''' it to NotIn when the parent is left.
	''' </summary>
	Private RtsCurrent_OPERATING_VOLTAGE_SUPPLIED As RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States
	''' <summary>
	''' Active substate of INITIALISING. Only the substate entry routines set it, so entering
	''' INITIALISING must be followed by one of them.
	''' </summary>
	Private RtsCurrent_INITIALISING As RtsF_EST_EfeSINITIALISING_States
	''' <summary>
	''' Timer for WAITING_FOR_NO_MAINTENANCE_TIMEOUT. It is started on entry with the D21 duration,
	''' stopped on exit, and advanced in SMStep, where its expiry leads to the timeout transition.
	''' </summary>
	Private RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1 As SMSupport.RtsTimer
	''' <summary>
	''' Held for the whole of each message or timer handler, including the completion loop that
	''' follows it.
	''' </summary>
	Private RtsBusy As SMSupport.RtsSemaphore
	''' <summary>
	''' Each ChgFlgN is a rising-edge flag valid for one RunChangeEvents call, and ChgFlgLastN is
	''' the input value seen on the previous call. The inputs are 1 Power_On_Detected, 2
	''' Power_Off_Detected, 3 Booted and 5 Invalid_Or_Missing_Basic_Data; 4, 7 and 10 are
	''' SIL_Not_Fulfilled; 6, 8 and 9 are Reset. There is one flag per transition, so the same edge
	''' can be tested by each state that reacts to it.
	''' </summary>
	Private ChgFlgLast8 As Boolean
	Private ChgFlg8 As Boolean
	Private ChgFlgLast5 As Boolean
	Private ChgFlg5 As Boolean
	Private ChgFlgLast2 As Boolean
	Private ChgFlg2 As Boolean
	Private ChgFlgLast4 As Boolean
	Private ChgFlg4 As Boolean
	Private ChgFlgLast3 As Boolean
	Private ChgFlg3 As Boolean
	Private ChgFlgLast1 As Boolean
	Private ChgFlg1 As Boolean
	Private ChgFlgLast9 As Boolean
	Private ChgFlg9 As Boolean
	Private ChgFlgLast10 As Boolean
	Private ChgFlg10 As Boolean
	Private ChgFlgLast7 As Boolean
	Private ChgFlg7 As Boolean
	Private ChgFlgLast6 As Boolean
	Private ChgFlg6 As Boolean
	Private Const TickDivider As Single = 0.05
	''' <summary>
	''' Simulation time as last set by SMStep. It is also the start stamp handed to the timer.
	''' </summary>
	Private CurrentTime As Time
	''' <summary>
	''' List of the GUIDs of states entered or exited since the last clear, each followed by a pipe.
	''' RunChangeEvents clears it before each pass, and SenseTrigger will not fire a transition out
	''' of a state listed here.
	''' </summary>
	Private OperatedStates As String = ""
	''' <summary>
	''' False until SMQueueStep has run the start-up completion loop once.
	''' </summary>
	Private SMStarted As Boolean
	''' <summary>
	''' Sender of the message currently being dispatched, overwritten by every DispatchOne call.
	''' </summary>
	Protected Sender As Object

	Public Class TypeConverter
		Inherits TypeConverterBase
	End Class

	''' <summary>
	''' Maps each queued message to its public handler by message Id.
	''' </summary>
	Protected Class F_EST_EfeSSMQueue
		Inherits SMQueue
		Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
			Dim Simulation_Packge_F_EST_EfeS As F_EST_EfeS = DirectCast(Target, F_EST_EfeS)
			' The sender is stored before the id is matched. A message with an unknown Id
			' therefore still replaces Sender, but matches no Case and changes no state.
			Simulation_Packge_F_EST_EfeS.Sender = Msg.GetSender
			Select Case Msg.GetId
				Case PDI_Connection_Closed.Id ' PDI_Connection_Closed
					Dim this As PDI_Connection_Closed = DirectCast(Msg, PDI_Connection_Closed)
					Simulation_Packge_F_EST_EfeS.RtsPDI_Connection_Closed()
				Case PDI_Released_For_Maintenance.Id ' PDI_Released_For_Maintenance
					Dim this As PDI_Released_For_Maintenance = DirectCast(Msg, PDI_Released_For_Maintenance)
					Simulation_Packge_F_EST_EfeS.RtsPDI_Released_For_Maintenance()
				Case MDM_Triggered_Reset.Id ' MDM_Triggered_Reset
					Dim this As MDM_Triggered_Reset = DirectCast(Msg, MDM_Triggered_Reset)
					Simulation_Packge_F_EST_EfeS.RtsMDM_Triggered_Reset()
				Case Reboot_Required.Id ' Reboot_Required
					Dim this As Reboot_Required = DirectCast(Msg, Reboot_Required)
					Simulation_Packge_F_EST_EfeS.RtsReboot_Required()
				Case Data_Update_Finished.Id ' Data_Update_Finished
					Dim this As Data_Update_Finished = DirectCast(Msg, Data_Update_Finished)
					Simulation_Packge_F_EST_EfeS.RtsData_Update_Finished()
				Case PDI_Connection_Established.Id ' PDI_Connection_Established
					Dim this As PDI_Connection_Established = DirectCast(Msg, PDI_Connection_Established)
					Simulation_Packge_F_EST_EfeS.RtsPDI_Connection_Established()
				Case MDM_Commanded_Maintenance.Id ' MDM_Commanded_Maintenance
					Dim this As MDM_Commanded_Maintenance = DirectCast(Msg, MDM_Commanded_Maintenance)
					Simulation_Packge_F_EST_EfeS.RtsMDM_Commanded_Maintenance()
				Case PDI_Connection_Started.Id ' PDI_Connection_Started
					Dim this As PDI_Connection_Started = DirectCast(Msg, PDI_Connection_Started)
					Simulation_Packge_F_EST_EfeS.RtsPDI_Connection_Started()
			End Select
		End Sub
	End Class

#Region "ResourceString"
	''' <summary>
	''' One queue per instance. SMQueueStep drains it through GetQueue.
	''' </summary>
	Private TheQueue As New F_EST_EfeSSMQueue
#End Region

#Region "Methods"
	''' <summary>
	''' SMQueueStep calls this method rather than using TheQueue directly, so an override changes
	''' which queue gets dispatched.
	''' </summary>
	Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
		Return TheQueue
	End Function

	''' <summary>
	''' Receives EnterState with the GUID and hierarchical path name on every state entry.
	''' </summary>
	Private WithEvents SimCore As SySimFWK.OSimDeviceCore

	''' <summary>
	''' Trigger inputs. They are read only in RunChangeEvents, through GetLatchedValue, and only
	''' their rising edges matter.
	''' </summary>
	Protected T1in_Power_On_Detected As SySimFWK.OInputPort(Of PulsedIn)
	Protected T2in_Power_Off_Detected As SySimFWK.OInputPort(Of PulsedIn)
	Protected T3in_Reset As SySimFWK.OInputPort(Of PulsedIn)
	Protected T4in_Booted As SySimFWK.OInputPort(Of PulsedIn)
	Protected T5in_SIL_Not_Fulfilled As SySimFWK.OInputPort(Of PulsedIn)
	Protected T7in_Invalid_Or_Missing_Basic_Data As SySimFWK.OInputPort(Of PulsedIn)

	''' <summary>
	''' Carries the name of the last top-level state or OPERATING_VOLTAGE_SUPPLIED substate entered.
	''' Entering OPERATING_VOLTAGE_SUPPLIED writes nothing here, because BOOTING is entered straight
	''' after and writes "BOOTING".
	''' </summary>
	Protected d51out_EST_EfeS_State As SySimFWK.OOutputPort(Of String)
	''' <summary>
	''' Chooses the branch taken by the INITIALISING default, PDI_Released_For_Maintenance,
	''' Reboot_Required and MDM_Commanded_Maintenance. It is read at the moment each of these runs.
	''' </summary>
	Protected D20in_Con_MDM_Used As SySimFWK.OInputPort(Of Boolean)

	''' <summary>
	''' Runs once, on the initial transition, so the substate output reads "unknown" before any
	''' INITIALISING substate is entered. No exit routine writes this port, so it keeps the last
	''' substate name after INITIALISING is left.
	''' </summary>
	Sub cOp1_init()
		d52out_EST_EfeS_init_SubState.SetValue("unknown")
	End Sub
	Protected d52out_EST_EfeS_init_SubState As SySimFWK.OOutputPort(Of String)
	''' <summary>
	''' p2inout carries Ready_For_PDI_Connection and NotReady_For_PDI_Connection. p3inout carries
	''' EST_Ready_For_Maintenance and Data_Update_Stop.
	''' </summary>
	Protected p2inout As SySimFWK.OInputOutputPort(Of EST_SCI_GEN)
	Protected p3inout As SySimFWK.OInputOutputPort(Of EST_SMI_GEN)
	''' <summary>
	''' Timeout duration for the no-maintenance timer, sampled on each entry to
	''' WAITING_FOR_NO_MAINTENANCE_TIMEOUT.
	''' </summary>
	Protected D21in_Con_tmax_No_Maintenance As SySimFWK.OInputPort(Of Integer)

#End Region
	''' <summary>
	''' Shared adapter that SMStep calls on expiry; it forwards to the instance's timer handler.
	''' </summary>
	Private Shared Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_CallBack(ByRef pInstance As F_EST_EfeS)
		pInstance.RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1()
	End Sub
	''' <summary>
	''' Fires at most one transition per call and reports through RetValue whether it did, so
	''' callers call it again to chain transitions. OPERATING_VOLTAGE_SUPPLIED substate transitions
	''' are checked before top-level ones. When ChangeEventsActive is False, SenseTrigger returns
	''' False everywhere, so only the NotIn initial transition can fire. Example: in OPERATIONAL
	''' with SIL and Power_Off rising together, the first call goes to FALLBACK_MODE and sends
	''' NotReady_For_PDI_Connection. The next call fires the Power_Off transition, because
	''' OPERATING_VOLTAGE_SUPPLIED itself is not in OperatedStates.
	''' </summary>
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
		Dim ThisState As String = Nothing
		' State        F_EST_EfeS
		' State        F_EST_EfeS.NO_OPERATING_VOLTAGE
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::BOOTING
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::OPERATIONAL
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::FALLBACK_MODE
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::INITIALISING
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_DATA_UPDATE
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_PDI
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_PDI_OR_MAINTENANCE
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_NO_MAINTENANCE_TIMEOUT
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING Then
			' The state GUID lets SenseTrigger skip a state already entered or left during the
			' current pass.
			ThisState = "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9"
			' A Booted edge leads through the INITIALISING default. If Booted and SIL rise in the
			' same step, this check wins. The INITIALISING SIL check then finds INITIALISING
			' already in OperatedStates, so the machine stays in INITIALISING.
			If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then
				RtsExit_BOOTING()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "5180c282-17be-4c00-8f87-88345df90804", 0, SimSupport.SimPrimitives.NullString)
				RtsDefault_INITIALISING()
				RetValue = True
				Exit Sub
			End If
		End If
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING Then
			ThisState = "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9"
			' SIL_Not_Fulfilled edge out of BOOTING. It is checked after Booted, so it fires only
			' when Booted did not rise in the same pass.
			If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then
				RtsExit_BOOTING()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "25a8d0fb-7a48-4d93-8165-36208b292bb6", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_FALLBACK_MODE()
				RetValue = True
				Exit Sub
			End If
		End If
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING Then
			ThisState = "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9"
			' An Invalid_Or_Missing_Basic_Data edge takes the same target as SIL. Both exit
			' BOOTING without sending anything on the ports.
			If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then
				RtsExit_BOOTING()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "d9ef2cde-a46b-4c43-9030-d3c86c4ba0c9", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_FALLBACK_MODE()
				RetValue = True
				Exit Sub
			End If
		End If
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::OPERATIONAL
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL Then
			ThisState = "a4636040-14bc-476e-ad26-646acfd7b1e2"
			' A Reset edge in OPERATIONAL restarts booting, first telling p2 that no PDI
			' connection is possible.
			If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) Then
				RtsExit_OPERATIONAL()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "4a4e18c4-9802-4412-812e-07b78a8b2898", 0, SimSupport.SimPrimitives.NullString)
				p2inout.SendEvent(New NotReady_For_PDI_Connection)
				RtsEnter_BOOTING()
				RetValue = True
				Exit Sub
			End If
		End If
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::OPERATIONAL
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL Then
			ThisState = "a4636040-14bc-476e-ad26-646acfd7b1e2"
			' A SIL edge in OPERATIONAL goes to FALLBACK_MODE, with the same
			' NotReady_For_PDI_Connection message as the Reset path.
			If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) Then
				RtsExit_OPERATIONAL()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "38781306-21cd-4575-98c5-41e1fe7caa79", 0, SimSupport.SimPrimitives.NullString)
				p2inout.SendEvent(New NotReady_For_PDI_Connection)
				RtsEnter_FALLBACK_MODE()
				RetValue = True
				Exit Sub
			End If
		End If
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::FALLBACK_MODE
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE Then
			ThisState = "27b5cf4a-4264-49c1-a4de-bb0da190439b"
			' A Reset edge leaves FALLBACK_MODE for BOOTING, the same target as an
			' MDM_Triggered_Reset message.
			If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState) Then
				RtsExit_FALLBACK_MODE()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "e7686964-6df2-4a1c-8fbe-4c853eb72e48", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_BOOTING()
				RetValue = True
				Exit Sub
			End If
		End If
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::INITIALISING
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
			ThisState = "97fddfbe-c29c-49ad-bc52-e3f5344cc678"
			' A Reset edge in INITIALISING. RtsExit_INITIALISING first leaves the active substate,
			' stopping the timer if it is the timeout state. Both partners are then told to stop
			' before BOOTING is entered.
			If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState) Then
				RtsExit_INITIALISING()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "a72da017-7802-4fae-b997-e619c6efa5f2", 0, SimSupport.SimPrimitives.NullString)
				p2inout.SendEvent(New NotReady_For_PDI_Connection)
				p3inout.SendEvent(New Data_Update_Stop)
				RtsEnter_BOOTING()
				RetValue = True
				Exit Sub
			End If
		End If
		' State        F_EST_EfeS.OPERATING_VOLTAGE_SUPPLIED::INITIALISING
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
			ThisState = "97fddfbe-c29c-49ad-bc52-e3f5344cc678"
			' A SIL edge in INITIALISING runs the same exit and messages as Reset, but ends in
			' FALLBACK_MODE.
			If SenseTrigger(ChgFlg10, ChangeEventsActive, ThisState) Then
				RtsExit_INITIALISING()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "c75dc6af-e202-447c-97b5-ba2c42aad68e", 0, SimSupport.SimPrimitives.NullString)
				p2inout.SendEvent(New NotReady_For_PDI_Connection)
				p3inout.SendEvent(New Data_Update_Stop)
				RtsEnter_FALLBACK_MODE()
				RetValue = True
				Exit Sub
			End If
		End If
		' The initial transition needs no trigger. The first RtsRunToCompletion after
		' SMGInitialize fires it, whether that call comes from SMQueueStep's start-up loop or from
		' a handler's loop. It runs cOp1_init before entering NO_OPERATING_VOLTAGE.
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NotIn_F_EST_EfeS Then
			ThisState = "4e930f52-6a26-4347-96d1-af6980f7568a"
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "4e930f52-6a26-4347-96d1-af6980f7568a", 0, SimSupport.SimPrimitives.NullString)
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "4e930f52-6a26-4347-96d1-af6980f7568a", 0, SimSupport.SimPrimitives.NullString)
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "3a5596ad-c593-4a3a-a9e3-5bf451d83277", 0, SimSupport.SimPrimitives.NullString)
			cOp1_init()
			RtsEnter_NO_OPERATING_VOLTAGE()
			RetValue = True
			Exit Sub
		End If
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NO_OPERATING_VOLTAGE Then
			ThisState = "48d2e301-6c43-4f1e-82ec-35deaeb2d862"
			' A Power_On edge enters OPERATING_VOLTAGE_SUPPLIED through its default, which lands
			' in BOOTING.
			If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then
				RtsExit_NO_OPERATING_VOLTAGE()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "3a434511-0eba-445e-80cd-df00c7bb50d0", 0, SimSupport.SimPrimitives.NullString)
				RtsDefault_OPERATING_VOLTAGE_SUPPLIED()
				RetValue = True
				Exit Sub
			End If
		End If
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
			ThisState = "da616023-5253-4e05-b886-1b1bb3e7a15e"
			' A Power_Off edge leaves whichever substate is active through the exit cascade. It
			' then tells both partners to stop before returning to NO_OPERATING_VOLTAGE.
			If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then
				RtsExit_OPERATING_VOLTAGE_SUPPLIED()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "f6de535f-bdb1-4d7f-9713-24010fa30ec1", 0, SimSupport.SimPrimitives.NullString)
				p2inout.SendEvent(New NotReady_For_PDI_Connection)
				p3inout.SendEvent(New Data_Update_Stop)
				RtsEnter_NO_OPERATING_VOLTAGE()
				RetValue = True
				Exit Sub
			End If
		End If
		' Reached only when no candidate matched, which ends the callers' loops.
		RetValue = False
	End Sub
	''' <summary>
	''' Registers the model and the inject/get/set callbacks, creates the semaphore and timer, and
	''' puts all three regions at NotIn. No state is entered here; the initial transition waits for
	''' the first RtsRunToCompletion.
	''' </summary>
	Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
		SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimSupport.SimPrimitives.SimInitialize()
		CurrentTime = New Time
		SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.Constructor, "e27d2f54-250b-41b4-93ec-84cbc2ed656f", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
		SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
		' The region variables are written under the same lock the handlers use.
		SMSupport.RtsBase.RtsLock(RtsBusy)
		SMSupport.RtsBase.RtsCreateTimer(RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1)
		RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NotIn_F_EST_EfeS
		RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_NotIn_OPERATING_VOLTAGE_SUPPLIED
		RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_NotIn_INITIALISING
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub
	''' <summary>
	''' Only unregisters the instance. The timer and the region variables are left as they are.
	''' </summary>
	Public Sub SMGTerminate()
		SimSupport.SimPrimitives.RtsUnregister(Me)
	End Sub

	''' <summary>
	''' Every entry routine follows one pattern. It records the GUID once in OperatedStates,
	''' notifies Do, reports to SimCore, sets the region variable, and then writes the outputs.
	''' </summary>
	Private Sub RtsEnter_NO_OPERATING_VOLTAGE()
		If OperatedStates.Contains("48d2e301-6c43-4f1e-82ec-35deaeb2d862|") = False Then
			OperatedStates += "48d2e301-6c43-4f1e-82ec-35deaeb2d862|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "48d2e301-6c43-4f1e-82ec-35deaeb2d862", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("48d2e301-6c43-4f1e-82ec-35deaeb2d862", "NO_OPERATING_VOLTAGE")
		RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NO_OPERATING_VOLTAGE
		d51out_EST_EfeS_State.SetValue("NO_OPERATING_VOLTAGE")
	End Sub
	''' <summary>
	''' Sets only the top region. Its default caller follows it immediately with the BOOTING entry,
	''' which sets the substate region and the state output.
	''' </summary>
	Private Sub RtsEnter_OPERATING_VOLTAGE_SUPPLIED()
		If OperatedStates.Contains("da616023-5253-4e05-b886-1b1bb3e7a15e|") = False Then
			OperatedStates += "da616023-5253-4e05-b886-1b1bb3e7a15e|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "da616023-5253-4e05-b886-1b1bb3e7a15e", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("da616023-5253-4e05-b886-1b1bb3e7a15e", "OPERATING_VOLTAGE_SUPPLIED")
		RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED
	End Sub
	''' <summary>
	''' Reached from the OPERATING_VOLTAGE_SUPPLIED default, from Reset in any powered substate,
	''' from Reboot_Required and from MDM_Triggered_Reset.
	''' </summary>
	Private Sub RtsEnter_BOOTING()
		If OperatedStates.Contains("584378e8-56e4-4e55-95b6-e6ab3b8cb2d9|") = False Then
			OperatedStates += "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("584378e8-56e4-4e55-95b6-e6ab3b8cb2d9", "OPERATING_VOLTAGE_SUPPLIED::BOOTING")
		RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING
		d51out_EST_EfeS_State.SetValue("BOOTING")
	End Sub
	''' <summary>
	''' Reached only from WAITING_FOR_PDI on PDI_Connection_Established, after INITIALISING has been
	''' left as a whole.
	''' </summary>
	Private Sub RtsEnter_OPERATIONAL()
		If OperatedStates.Contains("a4636040-14bc-476e-ad26-646acfd7b1e2|") = False Then
			OperatedStates += "a4636040-14bc-476e-ad26-646acfd7b1e2|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "a4636040-14bc-476e-ad26-646acfd7b1e2", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("a4636040-14bc-476e-ad26-646acfd7b1e2", "OPERATING_VOLTAGE_SUPPLIED::OPERATIONAL")
		RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL
		d51out_EST_EfeS_State.SetValue("OPERATIONAL")
	End Sub
	Private Sub RtsEnter_FALLBACK_MODE()
		If OperatedStates.Contains("27b5cf4a-4264-49c1-a4de-bb0da190439b|") = False Then
			OperatedStates += "27b5cf4a-4264-49c1-a4de-bb0da190439b|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "27b5cf4a-4264-49c1-a4de-bb0da190439b", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("27b5cf4a-4264-49c1-a4de-bb0da190439b", "OPERATING_VOLTAGE_SUPPLIED::FALLBACK_MODE")
		RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE
		d51out_EST_EfeS_State.SetValue("FALLBACK_MODE")
	End Sub
	''' <summary>
	''' Sets only the parent region. Callers must enter one INITIALISING substate right after,
	''' either through RtsDefault_INITIALISING or through the explicit OPERATIONAL transitions.
	''' </summary>
	Private Sub RtsEnter_INITIALISING()
		If OperatedStates.Contains("97fddfbe-c29c-49ad-bc52-e3f5344cc678|") = False Then
			OperatedStates += "97fddfbe-c29c-49ad-bc52-e3f5344cc678|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "97fddfbe-c29c-49ad-bc52-e3f5344cc678", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("97fddfbe-c29c-49ad-bc52-e3f5344cc678", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING")
		RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING
		d51out_EST_EfeS_State.SetValue("INITIALISING")
	End Sub
	''' <summary>
	''' Sends EST_Ready_For_Maintenance on p3 and NotReady_For_PDI_Connection on p2 on every entry.
	''' This holds whether the state is reached from the default, from PDI_Released_For_Maintenance
	''' or from MDM_Commanded_Maintenance.
	''' </summary>
	Private Sub RtsEnter_WAITING_FOR_DATA_UPDATE()
		If OperatedStates.Contains("55f58d21-99c3-47dc-864d-0ad4cb189745|") = False Then
			OperatedStates += "55f58d21-99c3-47dc-864d-0ad4cb189745|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "55f58d21-99c3-47dc-864d-0ad4cb189745", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("55f58d21-99c3-47dc-864d-0ad4cb189745", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_DATA_UPDATE")
		RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE
		p3inout.SendEvent(New EST_Ready_For_Maintenance)
		p2inout.SendEvent(New NotReady_For_PDI_Connection)
		d52out_EST_EfeS_init_SubState.SetValue("WAITING_FOR_DATA_UPDATE")
	End Sub
	''' <summary>
	''' Sends nothing, because p2 has already been told about readiness on the way in from
	''' WAITING_FOR_PDI_OR_MAINTENANCE.
	''' </summary>
	Private Sub RtsEnter_WAITING_FOR_PDI()
		If OperatedStates.Contains("f54cc688-486a-4a44-b544-db367429a879|") = False Then
			OperatedStates += "f54cc688-486a-4a44-b544-db367429a879|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "f54cc688-486a-4a44-b544-db367429a879", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("f54cc688-486a-4a44-b544-db367429a879", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_PDI")
		RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI
		d52out_EST_EfeS_init_SubState.SetValue("WAITING_FOR_PDI")
	End Sub
	''' <summary>
	''' Sends nothing itself. Ready_For_PDI_Connection comes from the transition action where there
	''' is one: the default without MDM, Data_Update_Finished, and timer expiry.
	''' </summary>
	Private Sub RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
		If OperatedStates.Contains("11146d81-ef08-452c-85fc-133b181b8586|") = False Then
			OperatedStates += "11146d81-ef08-452c-85fc-133b181b8586|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "11146d81-ef08-452c-85fc-133b181b8586", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("11146d81-ef08-452c-85fc-133b181b8586", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_PDI_OR_MAINTENANCE")
		RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE
		d52out_EST_EfeS_init_SubState.SetValue("WAITING_FOR_PDI_OR_MAINTENANCE")
	End Sub
	''' <summary>
	''' Withdraws PDI readiness and starts the no-maintenance timer. On expiry the machine returns
	''' to WAITING_FOR_PDI_OR_MAINTENANCE.
	''' </summary>
	Private Sub RtsEnter_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
		If OperatedStates.Contains("0f0b2e27-8057-43d0-a442-6c015c8c4f95|") = False Then
			OperatedStates += "0f0b2e27-8057-43d0-a442-6c015c8c4f95|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "0f0b2e27-8057-43d0-a442-6c015c8c4f95", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("0f0b2e27-8057-43d0-a442-6c015c8c4f95", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_NO_MAINTENANCE_TIMEOUT")
		RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT
		d52out_EST_EfeS_init_SubState.SetValue("WAITING_FOR_NO_MAINTENANCE_TIMEOUT")
		p2inout.SendEvent(New NotReady_For_PDI_Connection)
		' The duration is sampled from D21 now and measured from the stored CurrentTime.
		' SMQueueStep dispatches messages before SMStep updates that time, so a timer started by a
		' message is stamped with the previous step's time.
		SMSupport.RtsBase.RtsStartTimer(RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1, D21in_Con_tmax_No_Maintenance.GetLatchedValue, CurrentTime)
	End Sub
	''' <summary>
	''' Exit routines do nothing unless their state is active. Leaf exits notify and record the
	''' state but leave the region variable unchanged; the next Enter overwrites it.
	''' </summary>
	Private Sub RtsExit_NO_OPERATING_VOLTAGE()
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NO_OPERATING_VOLTAGE Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "48d2e301-6c43-4f1e-82ec-35deaeb2d862", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_NO_OPERATING_VOLTAGE()
		End If
	End Sub
	''' <summary>
	''' Cascades into the active substate through RtsExitSSOf_OPERATING_VOLTAGE_SUPPLIED.
	''' RtsCurrent_F_EST_EfeS keeps its value until the following Enter.
	''' </summary>
	Private Sub RtsExit_OPERATING_VOLTAGE_SUPPLIED()
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "da616023-5253-4e05-b886-1b1bb3e7a15e", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_OPERATING_VOLTAGE_SUPPLIED()
		End If
	End Sub
	Private Sub RtsExit_BOOTING()
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_BOOTING()
		End If
	End Sub
	Private Sub RtsExit_OPERATIONAL()
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "a4636040-14bc-476e-ad26-646acfd7b1e2", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_OPERATIONAL()
		End If
	End Sub
	Private Sub RtsExit_FALLBACK_MODE()
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "27b5cf4a-4264-49c1-a4de-bb0da190439b", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_FALLBACK_MODE()
		End If
	End Sub
	''' <summary>
	''' Cascades into the active INITIALISING substate and then resets that region to NotIn.
	''' </summary>
	Private Sub RtsExit_INITIALISING()
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "97fddfbe-c29c-49ad-bc52-e3f5344cc678", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_INITIALISING()
		End If
	End Sub
	Private Sub RtsExit_WAITING_FOR_DATA_UPDATE()
		If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "55f58d21-99c3-47dc-864d-0ad4cb189745", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_WAITING_FOR_DATA_UPDATE()
		End If
	End Sub
	Private Sub RtsExit_WAITING_FOR_PDI()
		If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "f54cc688-486a-4a44-b544-db367429a879", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_WAITING_FOR_PDI()
		End If
	End Sub
	Private Sub RtsExit_WAITING_FOR_PDI_OR_MAINTENANCE()
		If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "11146d81-ef08-452c-85fc-133b181b8586", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_WAITING_FOR_PDI_OR_MAINTENANCE()
		End If
	End Sub
	''' <summary>
	''' Stops the timer, so every path that leaves this state cancels the pending timeout. Those
	''' paths are expiry, Reset, SIL, Reboot_Required and Power_Off.
	''' </summary>
	Private Sub RtsExit_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
		If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "0f0b2e27-8057-43d0-a442-6c015c8c4f95", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
			SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1)
		End If
	End Sub

	''' <summary>
	''' Notifies the initial pseudo-state, then enters the parent before BOOTING, so SimCore sees
	''' the outer state first.
	''' </summary>
	Private Sub RtsDefault_OPERATING_VOLTAGE_SUPPLIED()
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "f8afd5a1-8c33-479f-9a3e-de908503cccf", 0, SimSupport.SimPrimitives.NullString)
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "f8afd5a1-8c33-479f-9a3e-de908503cccf", 0, SimSupport.SimPrimitives.NullString)
		RtsEnter_OPERATING_VOLTAGE_SUPPLIED()
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "ed18ff19-8669-4d59-bde0-ef33252b7e94", 0, SimSupport.SimPrimitives.NullString)
		RtsEnter_BOOTING()
	End Sub
	''' <summary>
	''' Notifies the pseudo-state, enters INITIALISING, then picks the first substate from D20. With
	''' MDM used it goes to WAITING_FOR_DATA_UPDATE, whose entry sends EST_Ready_For_Maintenance.
	''' Otherwise Ready_For_PDI_Connection is sent before WAITING_FOR_PDI_OR_MAINTENANCE is entered.
	''' </summary>
	Private Sub RtsDefault_INITIALISING()
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Do, "91cae632-8f14-42db-9622-cdb3993c16f0", 0, SimSupport.SimPrimitives.NullString)
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exit, "91cae632-8f14-42db-9622-cdb3993c16f0", 0, SimSupport.SimPrimitives.NullString)
		RtsEnter_INITIALISING()
		If D20in_Con_MDM_Used.GetLatchedValue = True Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "2eb36b43-1871-4a4a-b6d5-24d42b704ae1", 0, SimSupport.SimPrimitives.NullString)
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "c7094d38-759f-436b-a3b8-f768c9d79e17", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_WAITING_FOR_DATA_UPDATE()
		ElseIf D20in_Con_MDM_Used.GetLatchedValue = False Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "2eb36b43-1871-4a4a-b6d5-24d42b704ae1", 0, SimSupport.SimPrimitives.NullString)
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "7660d238-1b79-4c1a-8cc3-0f6384838195", 0, SimSupport.SimPrimitives.NullString)
			p2inout.SendEvent(New Ready_For_PDI_Connection)
			RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
		End If
	End Sub
#Region "Injection Code"
	Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_EST_EfeS)
	End Sub
	''' <summary>
	''' Reports internal values as strings for the simulator. An unknown name leaves Value as passed
	''' and returns 0. "$AttributeNames" yields the count followed by pipe-separated names, starting
	''' "8|RtsCurrent_F_EST_EfeS|RtsCurrent_OPERATING_VOLTAGE_SUPPLIED|...".
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_EST_EfeS)
		Dim Res As Integer = 0
		If Name = "RtsCurrent_F_EST_EfeS" Then Res = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_EST_EfeS, "RtsF_EST_EfeS_States")
		If Name = "RtsCurrent_OPERATING_VOLTAGE_SUPPLIED" Then Res = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING_VOLTAGE_SUPPLIED, "RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States")
		If Name = "RtsCurrent_INITIALISING" Then Res = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_INITIALISING, "RtsF_EST_EfeSINITIALISING_States")
		If Name = "RtsBusy" Then Res = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		If Name = "RtsCurrent_F_EST_EfeS" Then Res = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_EST_EfeS, "RtsF_EST_EfeS_States")
		If Name = "RtsCurrent_OPERATING_VOLTAGE_SUPPLIED" Then Res = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING_VOLTAGE_SUPPLIED, "RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States")
		If Name = "RtsCurrent_INITIALISING" Then Res = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_INITIALISING, "RtsF_EST_EfeSINITIALISING_States")
		If Name = "RtsBusy" Then Res = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		' These identifiers match the constructor notification and SimSetModelId in SMGInitialize.
		If Name = "$ClassID" Then Value = "e27d2f54-250b-41b4-93ec-84cbc2ed656f"
		If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		If Name = "$AttributeNames" Then
			Value = "8"
			Value = Value & "|" & "RtsCurrent_F_EST_EfeS"
			Value = Value & "|" & "RtsCurrent_OPERATING_VOLTAGE_SUPPLIED"
			Value = Value & "|" & "RtsCurrent_INITIALISING"
			Value = Value & "|" & "RtsBusy"
			Value = Value & "|" & "RtsCurrent_F_EST_EfeS"
			Value = Value & "|" & "RtsCurrent_OPERATING_VOLTAGE_SUPPLIED"
			Value = Value & "|" & "RtsCurrent_INITIALISING"
			Value = Value & "|" & "RtsBusy"
		End If
		RetValue = Res
	End Sub
	''' <summary>
	''' Writes a region variable or the semaphore directly by name. No entry or exit routine runs,
	''' so outputs, SimCore and the timer are not updated, and the forced state is acted on only by
	''' later handlers and change passes.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_EST_EfeS)
		Dim Res As Integer = 0
		If Name = "RtsCurrent_F_EST_EfeS" Then Res = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_EST_EfeS, Value, "RtsF_EST_EfeS_States", GetType(RtsF_EST_EfeS_States))
		If Name = "RtsCurrent_OPERATING_VOLTAGE_SUPPLIED" Then Res = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OPERATING_VOLTAGE_SUPPLIED, Value, "RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States", GetType(RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States))
		If Name = "RtsCurrent_INITIALISING" Then Res = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_INITIALISING, Value, "RtsF_EST_EfeSINITIALISING_States", GetType(RtsF_EST_EfeSINITIALISING_States))
		If Name = "RtsBusy" Then Res = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
		RetValue = Res
	End Sub

	''' <summary>
	''' Message handlers share one pattern. They take the lock, hand the event down the hierarchy,
	''' run the completion loop and unlock. The loop runs with change events off, so it takes two
	''' calls when the state is still NotIn and one call otherwise. An event the current state does
	''' not handle is dropped.
	''' </summary>
	Public Sub RtsPDI_Connection_Closed()
		Dim RetValue As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsPDI_Connection_Closed_In_F_EST_EfeS(RetValue)
		' Forced to True so the completion loop runs whether or not the event was consumed.
		RetValue = True
		Do While RetValue = True
			RtsRunToCompletion(RetValue)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub
	''' <summary>
	''' Handled in OPERATIONAL and in INITIALISING::WAITING_FOR_PDI.
	''' </summary>
	Public Sub RtsPDI_Released_For_Maintenance()
		Dim RetValue As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsPDI_Released_For_Maintenance_In_F_EST_EfeS(RetValue)
		RetValue = True
		Do While RetValue = True
			RtsRunToCompletion(RetValue)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub
	''' <summary>
	''' Has an effect only in FALLBACK_MODE.
	''' </summary>
	Public Sub RtsMDM_Triggered_Reset()
		Dim RetValue As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsMDM_Triggered_Reset_In_F_EST_EfeS(RetValue)
		RetValue = True
		Do While RetValue = True
			RtsRunToCompletion(RetValue)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub
	''' <summary>
	''' Has an effect only in INITIALISING and only while MDM is used.
	''' </summary>
	Public Sub RtsReboot_Required()
		Dim RetValue As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsReboot_Required_In_F_EST_EfeS(RetValue)
		RetValue = True
		Do While RetValue = True
			RtsRunToCompletion(RetValue)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub
	''' <summary>
	''' Has an effect only in WAITING_FOR_DATA_UPDATE.
	''' </summary>
	Public Sub RtsData_Update_Finished()
		Dim RetValue As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsData_Update_Finished_In_F_EST_EfeS(RetValue)
		RetValue = True
		Do While RetValue = True
			RtsRunToCompletion(RetValue)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub
	''' <summary>
	''' Has an effect only in WAITING_FOR_PDI; it is the one path into OPERATIONAL.
	''' </summary>
	Public Sub RtsPDI_Connection_Established()
		Dim RetValue As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsPDI_Connection_Established_In_F_EST_EfeS(RetValue)
		RetValue = True
		Do While RetValue = True
			RtsRunToCompletion(RetValue)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub
	''' <summary>
	''' Has an effect only in WAITING_FOR_PDI_OR_MAINTENANCE and only while MDM is used.
	''' </summary>
	Public Sub RtsMDM_Commanded_Maintenance()
		Dim RetValue As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsMDM_Commanded_Maintenance_In_F_EST_EfeS(RetValue)
		RetValue = True
		Do While RetValue = True
			RtsRunToCompletion(RetValue)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub
	''' <summary>
	''' Has an effect only in WAITING_FOR_PDI_OR_MAINTENANCE.
	''' </summary>
	Public Sub RtsPDI_Connection_Started()
		Dim RetValue As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsPDI_Connection_Started_In_F_EST_EfeS(RetValue)
		RetValue = True
		Do While RetValue = True
			RtsRunToCompletion(RetValue)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub
	''' <summary>
	''' Timer expiry handler, reached through SMStep's callback. It stops the timer before taking
	''' the lock and then follows the message-handler pattern.
	''' </summary>
	Private Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1()
		SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1)
		Dim RetValue As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_F_EST_EfeS(RetValue)
		RetValue = True
		Do While RetValue = True
			RtsRunToCompletion(RetValue)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub
	''' <summary>
	''' The *_In_F_EST_EfeS, *_In_OPERATING_VOLTAGE_SUPPLIED and *_In_INITIALISING routines each
	''' test their own region and pass the event one level down. A RetValue of True means the event
	''' was consumed.
	''' </summary>
	Private Sub RtsPDI_Connection_Closed_In_F_EST_EfeS(ByRef RetValue As Boolean)
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
			RtsPDI_Connection_Closed_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsPDI_Connection_Closed_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
		' OPERATIONAL goes straight to WAITING_FOR_PDI_OR_MAINTENANCE, skipping the INITIALISING
		' default. This path neither checks D20 nor sends Ready_For_PDI_Connection.
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL Then
			RtsExit_OPERATIONAL()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "473a171b-c9aa-4c91-a99a-887b1b93c31b", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_INITIALISING()
			RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
			RetValue = True
			Exit Sub
		End If
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
			RtsPDI_Connection_Closed_In_INITIALISING(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsPDI_Connection_Closed_In_INITIALISING(ByRef RetValue As Boolean)
		' A closed connection while waiting for PDI goes back one substate without leaving
		' INITIALISING.
		If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI Then
			RtsExit_WAITING_FOR_PDI()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "a97b9517-ed0f-4919-8e99-6276491c4535", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
			RetValue = True
			Exit Sub
		End If
		RetValue = False
	End Sub
	Private Sub RtsPDI_Released_For_Maintenance_In_F_EST_EfeS(ByRef RetValue As Boolean)
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
			RtsPDI_Released_For_Maintenance_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsPDI_Released_For_Maintenance_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
		' In OPERATIONAL, D20 chooses between the data-update path and the no-maintenance timeout.
		' Both leave OPERATIONAL and enter INITIALISING with an explicit substate.
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL Then
			If D20in_Con_MDM_Used.GetLatchedValue Then
				RtsExit_OPERATIONAL()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "ae3d2804-4155-4ec9-afa6-02693ad93949", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_INITIALISING()
				RtsEnter_WAITING_FOR_DATA_UPDATE()
				RetValue = True
				Exit Sub
			End If
			' Together with the previous If, this covers both values of D20, so no event that
			' reaches OPERATIONAL is left unconsumed.
			If D20in_Con_MDM_Used.GetLatchedValue = False Then
				RtsExit_OPERATIONAL()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "ec3f3514-00aa-4534-b62e-d8054101e8c6", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_INITIALISING()
				RtsEnter_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
				RetValue = True
				Exit Sub
			End If
		End If
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
			RtsPDI_Released_For_Maintenance_In_INITIALISING(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsPDI_Released_For_Maintenance_In_INITIALISING(ByRef RetValue As Boolean)
		' The same D20 choice as from OPERATIONAL. Here only the WAITING_FOR_PDI substate is
		' exited and INITIALISING stays active.
		If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI Then
			If D20in_Con_MDM_Used.GetLatchedValue = False Then
				RtsExit_WAITING_FOR_PDI()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "330ff409-3745-4053-bc57-c666d0e9391a", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
				RetValue = True
				Exit Sub
			End If
			If D20in_Con_MDM_Used.GetLatchedValue = True Then
				RtsExit_WAITING_FOR_PDI()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "c3e7461a-5ae4-487c-904c-aca630502787", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_WAITING_FOR_DATA_UPDATE()
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsMDM_Triggered_Reset_In_F_EST_EfeS(ByRef RetValue As Boolean)
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
			RtsMDM_Triggered_Reset_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsMDM_Triggered_Reset_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
		' Leaves FALLBACK_MODE for BOOTING, the same as a Reset edge but driven by a message.
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE Then
			RtsExit_FALLBACK_MODE()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "da634edf-c236-4231-8ff3-a8d6b1a8d805", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_BOOTING()
			RetValue = True
			Exit Sub
		End If
		RetValue = False
	End Sub
	Private Sub RtsReboot_Required_In_F_EST_EfeS(ByRef RetValue As Boolean)
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
			RtsReboot_Required_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsReboot_Required_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
		' Acts only while MDM is used; otherwise the message falls through and returns False.
		' RtsExit_INITIALISING leaves the active substate first, which also stops a running
		' timeout.
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
			If D20in_Con_MDM_Used.GetLatchedValue Then
				RtsExit_INITIALISING()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "7a98a3f2-36de-4d09-9aa9-2b4a360367d9", 0, SimSupport.SimPrimitives.NullString)
				p2inout.SendEvent(New NotReady_For_PDI_Connection)
				RtsEnter_BOOTING()
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsData_Update_Finished_In_F_EST_EfeS(ByRef RetValue As Boolean)
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
			RtsData_Update_Finished_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsData_Update_Finished_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
			RtsData_Update_Finished_In_INITIALISING(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsData_Update_Finished_In_INITIALISING(ByRef RetValue As Boolean)
		' Finishing the data update makes the machine ready again: p2 gets
		' Ready_For_PDI_Connection before the waiting state is entered.
		If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE Then
			RtsExit_WAITING_FOR_DATA_UPDATE()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "0f4ebd90-6d2b-494b-a7ea-9b37573463d0", 0, SimSupport.SimPrimitives.NullString)
			p2inout.SendEvent(New Ready_For_PDI_Connection)
			RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
			RetValue = True
			Exit Sub
		End If
		RetValue = False
	End Sub
	Private Sub RtsPDI_Connection_Established_In_F_EST_EfeS(ByRef RetValue As Boolean)
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
			RtsPDI_Connection_Established_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsPDI_Connection_Established_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
			RtsPDI_Connection_Established_In_INITIALISING(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsPDI_Connection_Established_In_INITIALISING(ByRef RetValue As Boolean)
		' Leaves INITIALISING as a whole, which exits WAITING_FOR_PDI through the cascade and
		' clears that region, and then enters OPERATIONAL.
		If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI Then
			RtsExit_INITIALISING()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "af8b8404-ed40-45bc-9476-b2deb6477512", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_OPERATIONAL()
			RetValue = True
			Exit Sub
		End If
		RetValue = False
	End Sub
	Private Sub RtsMDM_Commanded_Maintenance_In_F_EST_EfeS(ByRef RetValue As Boolean)
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
			RtsMDM_Commanded_Maintenance_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsMDM_Commanded_Maintenance_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
			RtsMDM_Commanded_Maintenance_In_INITIALISING(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsMDM_Commanded_Maintenance_In_INITIALISING(ByRef RetValue As Boolean)
		' Without MDM the message is ignored here and returns False.
		If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE Then
			If D20in_Con_MDM_Used.GetLatchedValue Then
				RtsExit_WAITING_FOR_PDI_OR_MAINTENANCE()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "db6a653a-7a2e-41f6-914a-8c886920a172", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_WAITING_FOR_DATA_UPDATE()
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsPDI_Connection_Started_In_F_EST_EfeS(ByRef RetValue As Boolean)
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
			RtsPDI_Connection_Started_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsPDI_Connection_Started_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
			RtsPDI_Connection_Started_In_INITIALISING(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsPDI_Connection_Started_In_INITIALISING(ByRef RetValue As Boolean)
		' Moves to WAITING_FOR_PDI once a connection attempt starts. A later PDI_Connection_Closed
		' brings it back.
		If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE Then
			RtsExit_WAITING_FOR_PDI_OR_MAINTENANCE()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "8dd92748-343c-41a9-9e07-5d83a02cb59b", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_WAITING_FOR_PDI()
			RetValue = True
			Exit Sub
		End If
		RetValue = False
	End Sub
	Private Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_F_EST_EfeS(ByRef RetValue As Boolean)
		If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
			RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
		If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
			RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_INITIALISING(RetValue)
			If RetValue = True Then
				RetValue = True
				Exit Sub
			End If
		End If
		RetValue = False
	End Sub
	Private Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_INITIALISING(ByRef RetValue As Boolean)
		' Expiry counts only if the timeout state is still active. It then sends
		' Ready_For_PDI_Connection and waits for PDI or maintenance.
		If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT Then
			RtsExit_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Action, "40f4427f-5e71-4557-a959-891339ccee9d", 0, SimSupport.SimPrimitives.NullString)
			p2inout.SendEvent(New Ready_For_PDI_Connection)
			RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
			RetValue = True
			Exit Sub
		End If
		RetValue = False
	End Sub
	''' <summary>
	''' Exit bookkeeping records left states as well as entered ones, so a state left and re-entered
	''' in the same pass cannot fire a change transition.
	''' </summary>
	Private Sub RtsExitSSOf_NO_OPERATING_VOLTAGE()
		If OperatedStates.Contains("48d2e301-6c43-4f1e-82ec-35deaeb2d862|") = False Then
			OperatedStates += "48d2e301-6c43-4f1e-82ec-35deaeb2d862|"
		End If
	End Sub
	''' <summary>
	''' Leaves the active substate first, then marks the substate region as NotIn.
	''' </summary>
	Private Sub RtsExitSSOf_OPERATING_VOLTAGE_SUPPLIED()
		If OperatedStates.Contains("da616023-5253-4e05-b886-1b1bb3e7a15e|") = False Then
			OperatedStates += "da616023-5253-4e05-b886-1b1bb3e7a15e|"
		End If
		Select Case RtsCurrent_OPERATING_VOLTAGE_SUPPLIED
			Case RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING
				RtsExit_BOOTING()
			Case RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL
				RtsExit_OPERATIONAL()
			Case RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE
				RtsExit_FALLBACK_MODE()
			Case RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING
				RtsExit_INITIALISING()
		End Select
		RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_NotIn_OPERATING_VOLTAGE_SUPPLIED
	End Sub
	Private Sub RtsExitSSOf_BOOTING()
		If OperatedStates.Contains("584378e8-56e4-4e55-95b6-e6ab3b8cb2d9|") = False Then
			OperatedStates += "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9|"
		End If
	End Sub
	Private Sub RtsExitSSOf_OPERATIONAL()
		If OperatedStates.Contains("a4636040-14bc-476e-ad26-646acfd7b1e2|") = False Then
			OperatedStates += "a4636040-14bc-476e-ad26-646acfd7b1e2|"
		End If
	End Sub
	Private Sub RtsExitSSOf_FALLBACK_MODE()
		If OperatedStates.Contains("27b5cf4a-4264-49c1-a4de-bb0da190439b|") = False Then
			OperatedStates += "27b5cf4a-4264-49c1-a4de-bb0da190439b|"
		End If
	End Sub
	''' <summary>
	''' The same cascade for INITIALISING. Its timeout substate stops the timer through its own exit
	''' routine.
	''' </summary>
	Private Sub RtsExitSSOf_INITIALISING()
		If OperatedStates.Contains("97fddfbe-c29c-49ad-bc52-e3f5344cc678|") = False Then
			OperatedStates += "97fddfbe-c29c-49ad-bc52-e3f5344cc678|"
		End If
		Select Case RtsCurrent_INITIALISING
			Case RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE
				RtsExit_WAITING_FOR_DATA_UPDATE()
			Case RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI
				RtsExit_WAITING_FOR_PDI()
			Case RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE
				RtsExit_WAITING_FOR_PDI_OR_MAINTENANCE()
			Case RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT
				RtsExit_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
		End Select
		RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_NotIn_INITIALISING
	End Sub
	Private Sub RtsExitSSOf_WAITING_FOR_DATA_UPDATE()
		If OperatedStates.Contains("55f58d21-99c3-47dc-864d-0ad4cb189745|") = False Then
			OperatedStates += "55f58d21-99c3-47dc-864d-0ad4cb189745|"
		End If
	End Sub
	Private Sub RtsExitSSOf_WAITING_FOR_PDI()
		If OperatedStates.Contains("f54cc688-486a-4a44-b544-db367429a879|") = False Then
			OperatedStates += "f54cc688-486a-4a44-b544-db367429a879|"
		End If
	End Sub
	Private Sub RtsExitSSOf_WAITING_FOR_PDI_OR_MAINTENANCE()
		If OperatedStates.Contains("11146d81-ef08-452c-85fc-133b181b8586|") = False Then
			OperatedStates += "11146d81-ef08-452c-85fc-133b181b8586|"
		End If
	End Sub
	Private Sub RtsExitSSOf_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
		If OperatedStates.Contains("0f0b2e27-8057-43d0-a442-6c015c8c4f95|") = False Then
			OperatedStates += "0f0b2e27-8057-43d0-a442-6c015c8c4f95|"
		End If
	End Sub
	''' <summary>
	''' Updates CurrentTime, advances the timer, runs the expiry handler if the timer has elapsed,
	''' and reports in TTL how long until work is next due. TTL is the smaller of 10000 and the
	''' timer's TimeToLive; for example, 250 left on the timer gives a TTL of 250.
	''' </summary>
	Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
		Dim ThisTTL As Duration = 10000
		' Step for F_EST_EfeS
		CurrentTime = NewCurrentTime
		' Step for process level timer WAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1
		RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1.TStep(CurrentTime)
		' The timer is stopped before the callback, and the handler stops it again before locking.
		If RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1.HasElapsed Then
			RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1.TStop()
			RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_CallBack(Me)
		End If
		ThisTTL = SMSupport.Duration.MinOf(ThisTTL, RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1.TimeToLive)
		TTL = ThisTTL
	End Sub
	''' <summary>
	''' Per-tick entry point. The fixed order is start-up transition, queued messages, timer, change
	''' events, so edges are evaluated against the state left by messages and timer expiry.
	''' </summary>
	Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		' On the first call the loop fires the initial transition into NO_OPERATING_VOLTAGE. It
		' stops at the next call that fires nothing.
		If SMStarted = False Then
			Dim RetValue As Boolean = True
			Do While RetValue = True
				RtsRunToCompletion(RetValue)
			Loop
			SMStarted = True
		End If
		' Messages already queued are handled now, each under the lock in its handler.
		GetQueue.DispatchAllExisting(Me)
		SMStep(CurrentTime, TTL)
		' Change events run last in the tick.
		RunChangeEvents()
	End Sub

	''' <summary>
	''' Turns input edges into transitions. It computes every rising-edge flag, runs ten passes,
	''' stores the current values, and then works through pending port values one trigger at a time.
	''' All flags are cleared at the end.
	''' </summary>
	Public Sub RunChangeEvents()
		Dim RetValue As Boolean = False
		' Each edge compares the latched value with the value stored at the end of the previous
		' call.
		Dim ChgExprV8 As Boolean = T3in_Reset.GetLatchedValue()
		ChgFlg8 = EvalTrigger(ChgExprV8, ChgFlgLast8)
		Dim ChgExprV5 As Boolean = T7in_Invalid_Or_Missing_Basic_Data.GetLatchedValue()
		ChgFlg5 = EvalTrigger(ChgExprV5, ChgFlgLast5)
		Dim ChgExprV2 As Boolean = T2in_Power_Off_Detected.GetLatchedValue()
		ChgFlg2 = EvalTrigger(ChgExprV2, ChgFlgLast2)
		Dim ChgExprV4 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
		ChgFlg4 = EvalTrigger(ChgExprV4, ChgFlgLast4)
		Dim ChgExprV3 As Boolean = T4in_Booted.GetLatchedValue()
		ChgFlg3 = EvalTrigger(ChgExprV3, ChgFlgLast3)
		Dim ChgExprV1 As Boolean = T1in_Power_On_Detected.GetLatchedValue()
		ChgFlg1 = EvalTrigger(ChgExprV1, ChgFlgLast1)
		Dim ChgExprV9 As Boolean = T3in_Reset.GetLatchedValue()
		ChgFlg9 = EvalTrigger(ChgExprV9, ChgFlgLast9)
		Dim ChgExprV10 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
		ChgFlg10 = EvalTrigger(ChgExprV10, ChgFlgLast10)
		Dim ChgExprV7 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
		ChgFlg7 = EvalTrigger(ChgExprV7, ChgFlgLast7)
		Dim ChgExprV6 As Boolean = T3in_Reset.GetLatchedValue()
		ChgFlg6 = EvalTrigger(ChgExprV6, ChgFlgLast6)
		' Cleared so that every state is eligible in the passes below.
		OperatedStates = ""
		' Ten fixed passes allow up to ten chained transitions per call. A pass that finds nothing
		' returns False and changes no state.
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
		' Stored after the passes, so an input held high gives one edge only. Reset true on three
		' steps in a row fires only on the first.
		ChgFlgLast8 = ChgExprV8
		ChgFlgLast5 = ChgExprV5
		ChgFlgLast2 = ChgExprV2
		ChgFlgLast4 = ChgExprV4
		ChgFlgLast3 = ChgExprV3
		ChgFlgLast1 = ChgExprV1
		ChgFlgLast9 = ChgExprV9
		ChgFlgLast10 = ChgExprV10
		ChgFlgLast7 = ChgExprV7
		ChgFlgLast6 = ChgExprV6
		' Repeats while any input port's Decrement reports True. Each iteration reads every input
		' once while masked and once unmasked.
		Do While DecrementInPorts()
			MaskInPorts(True)
			Dim ChgExprV82 As Boolean = T3in_Reset.GetLatchedValue()
			Dim ChgExprV52 As Boolean = T7in_Invalid_Or_Missing_Basic_Data.GetLatchedValue()
			Dim ChgExprV22 As Boolean = T2in_Power_Off_Detected.GetLatchedValue()
			Dim ChgExprV42 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
			Dim ChgExprV32 As Boolean = T4in_Booted.GetLatchedValue()
			Dim ChgExprV12 As Boolean = T1in_Power_On_Detected.GetLatchedValue()
			Dim ChgExprV92 As Boolean = T3in_Reset.GetLatchedValue()
			Dim ChgExprV102 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
			Dim ChgExprV72 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
			Dim ChgExprV62 As Boolean = T3in_Reset.GetLatchedValue()
			MaskInPorts(False)
			Dim NewChgExprV8 As Boolean = T3in_Reset.GetLatchedValue()
			Dim NewChgExprV5 As Boolean = T7in_Invalid_Or_Missing_Basic_Data.GetLatchedValue()
			Dim NewChgExprV2 As Boolean = T2in_Power_Off_Detected.GetLatchedValue()
			Dim NewChgExprV4 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
			Dim NewChgExprV3 As Boolean = T4in_Booted.GetLatchedValue()
			Dim NewChgExprV1 As Boolean = T1in_Power_On_Detected.GetLatchedValue()
			Dim NewChgExprV9 As Boolean = T3in_Reset.GetLatchedValue()
			Dim NewChgExprV10 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
			Dim NewChgExprV7 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
			Dim NewChgExprV6 As Boolean = T3in_Reset.GetLatchedValue()
			' Snapshot of the flags from before this iteration's blocks overwrite them. Each block
			' tests the value from the start of the iteration.
			Dim NewChgFlg8 As Boolean = ChgFlg8
			Dim NewChgFlg5 As Boolean = ChgFlg5
			Dim NewChgFlg2 As Boolean = ChgFlg2
			Dim NewChgFlg4 As Boolean = ChgFlg4
			Dim NewChgFlg3 As Boolean = ChgFlg3
			Dim NewChgFlg1 As Boolean = ChgFlg1
			Dim NewChgFlg9 As Boolean = ChgFlg9
			Dim NewChgFlg10 As Boolean = ChgFlg10
			Dim NewChgFlg7 As Boolean = ChgFlg7
			Dim NewChgFlg6 As Boolean = ChgFlg6
			' A block fires when its flag is set, the unmasked reading is high and the masked
			' reading is low. It keeps only its own flag set, clears OperatedStates and runs one
			' pass, so at most one transition results.
			If NewChgFlg8 And NewChgExprV8 And Not ChgExprV82 Then
				ChgFlg8 = True
				ChgFlg5 = False
				ChgFlg2 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg9 = False
				ChgFlg10 = False
				ChgFlg7 = False
				ChgFlg6 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If NewChgFlg5 And NewChgExprV5 And Not ChgExprV52 Then
				ChgFlg8 = False
				ChgFlg5 = True
				ChgFlg2 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg9 = False
				ChgFlg10 = False
				ChgFlg7 = False
				ChgFlg6 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If NewChgFlg2 And NewChgExprV2 And Not ChgExprV22 Then
				ChgFlg8 = False
				ChgFlg5 = False
				ChgFlg2 = True
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg9 = False
				ChgFlg10 = False
				ChgFlg7 = False
				ChgFlg6 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If NewChgFlg4 And NewChgExprV4 And Not ChgExprV42 Then
				ChgFlg8 = False
				ChgFlg5 = False
				ChgFlg2 = False
				ChgFlg4 = True
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg9 = False
				ChgFlg10 = False
				ChgFlg7 = False
				ChgFlg6 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If NewChgFlg3 And NewChgExprV3 And Not ChgExprV32 Then
				ChgFlg8 = False
				ChgFlg5 = False
				ChgFlg2 = False
				ChgFlg4 = False
				ChgFlg3 = True
				ChgFlg1 = False
				ChgFlg9 = False
				ChgFlg10 = False
				ChgFlg7 = False
				ChgFlg6 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If NewChgFlg1 And NewChgExprV1 And Not ChgExprV12 Then
				ChgFlg8 = False
				ChgFlg5 = False
				ChgFlg2 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg1 = True
				ChgFlg9 = False
				ChgFlg10 = False
				ChgFlg7 = False
				ChgFlg6 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If NewChgFlg9 And NewChgExprV9 And Not ChgExprV92 Then
				ChgFlg8 = False
				ChgFlg5 = False
				ChgFlg2 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg9 = True
				ChgFlg10 = False
				ChgFlg7 = False
				ChgFlg6 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If NewChgFlg10 And NewChgExprV10 And Not ChgExprV102 Then
				ChgFlg8 = False
				ChgFlg5 = False
				ChgFlg2 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg9 = False
				ChgFlg10 = True
				ChgFlg7 = False
				ChgFlg6 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If NewChgFlg7 And NewChgExprV7 And Not ChgExprV72 Then
				ChgFlg8 = False
				ChgFlg5 = False
				ChgFlg2 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg9 = False
				ChgFlg10 = False
				ChgFlg7 = True
				ChgFlg6 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If NewChgFlg6 And NewChgExprV6 And Not ChgExprV62 Then
				ChgFlg8 = False
				ChgFlg5 = False
				ChgFlg2 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg9 = False
				ChgFlg10 = False
				ChgFlg7 = False
				ChgFlg6 = True
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
		Loop
		' With every flag cleared, SenseTrigger sees no edge until the next call. An edge not
		' consumed in this call is gone.
		ChgFlg8 = False
		ChgFlg5 = False
		ChgFlg2 = False
		ChgFlg4 = False
		ChgFlg3 = False
		ChgFlg1 = False
		ChgFlg9 = False
		ChgFlg10 = False
		ChgFlg7 = False
		ChgFlg6 = False
	End Sub
	''' <summary>
	''' Returns True only when change events are active, the state is not yet in OperatedStates and
	''' its flag is set. Example: if Power_On and Booted rise together, the first pass enters
	''' OPERATING_VOLTAGE_SUPPLIED and BOOTING. The second pass sees flag 3 but BOOTING is listed,
	''' so BOOTING stays until Booted rises again.
	''' </summary>
	Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
		SenseTrigger = False
		' Scan every time of the ChartRun
		If ChangeEventActive Then
			If OperatedStates.Contains(ThisState & "|") = False Then
				If ExprValue Then
					SenseTrigger = True
				End If
			End If
		End If
	End Function
	''' <summary>
	''' Detects a rising edge. Last False and now True gives True; True and True, True and False, or
	''' False and False give False.
	''' </summary>
	Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
		EvalTrigger = False
		If ExprValue And Not LastExprValue Then EvalTrigger = True
	End Function
	''' <summary>
	''' Or does not short-circuit, so every port's Decrement runs on every call. The result is True
	''' if any of them returned True.
	''' </summary>
	Public Function DecrementInPorts() As Boolean
		DecrementInPorts = False
		' No ChartRuns occure between a trigger is active and the instance is ready for the next one.
		' Therefore, we check every time we leave the run to completion cycle.
		DecrementInPorts = DecrementInPorts Or D20in_Con_MDM_Used.Decrement Or D21in_Con_tmax_No_Maintenance.Decrement Or T1in_Power_On_Detected.Decrement Or T2in_Power_Off_Detected.Decrement Or T3in_Reset.Decrement Or T4in_Booted.Decrement Or T5in_SIL_Not_Fulfilled.Decrement Or T7in_Invalid_Or_Missing_Basic_Data.Decrement
	End Function
	''' <summary>
	''' Applies to all eight input ports, including the configuration inputs D20 and D21.
	''' </summary>
	Public Sub MaskInPorts(ByVal What As Boolean)
		D20in_Con_MDM_Used.Mask(What)
		D21in_Con_tmax_No_Maintenance.Mask(What)
		T1in_Power_On_Detected.Mask(What)
		T2in_Power_Off_Detected.Mask(What)
		T3in_Reset.Mask(What)
		T4in_Booted.Mask(What)
		T5in_SIL_Not_Fulfilled.Mask(What)
		T7in_Invalid_Or_Missing_Basic_Data.Mask(What)
	End Sub

#End Region

	''' <summary>
	''' Region values, with NotIn as the highest. GetAttributeValue and SetAttributeValue convert
	''' them to and from strings by type name.
	''' </summary>
	Public Enum RtsF_EST_EfeSINITIALISING_States As Integer
		RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE = 0
		RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI = 1
		RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE = 2
		RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT = 3
		RtsF_EST_EfeSINITIALISING_States_NotIn_INITIALISING = 4
	End Enum
	Public Enum RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States As Integer
		RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING = 0
		RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL = 1
		RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE = 2
		RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING = 3
		RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_NotIn_OPERATING_VOLTAGE_SUPPLIED = 4
	End Enum
	Public Enum RtsF_EST_EfeS_States As Integer
		RtsF_EST_EfeS_States_NO_OPERATING_VOLTAGE = 0
		RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED = 1
		RtsF_EST_EfeS_States_NotIn_F_EST_EfeS = 2
	End Enum
End Class
End Namespace

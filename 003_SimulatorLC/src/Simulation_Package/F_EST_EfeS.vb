' Simulates a nested state machine that follows a device's power, boot, fallback, initialisation
' and operation states. Three sources drive it: queued messages, one timer, and rising edges on
' pulsed input ports. SMGInitialize must run first; it creates the lock and the timer and puts
' every level in its NotIn state. Each SMQueueStep then takes the initial transition once, hands
' queued messages through F_EST_EfeSSMQueue to the event handlers, advances the timer in SMStep,
' and ends with input edges in RunChangeEvents. All of these paths share three state fields, one
' per nesting level, and the OperatedStates list.
Option Strict Off
Option Explicit On
Imports SySimFWK
Imports SimSupport
''' <summary>
''' Encapusulates the F_EST_EfeS State Machine
''' </summary>
''' <remarks></remarks>
Namespace Simulation_Package
''' <summary>
''' Implementing SMQueued gives each instance its own message queue, so messages sent to it wait in
''' TheQueue until SMQueueStep drains them. Every transition works only on the private state fields
''' below and reports through SimPrimitives, SimCore and the output ports.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> Public Class F_EST_EfeS
   Implements SMSupport.SMQueued
   ''' <summary>
   ''' Top level of the hierarchy. NotIn_F_EST_EfeS is the value SMGInitialize sets, and it means
   ''' the initial transition has not run yet. RtsRunToCompletion takes that transition without any
   ''' trigger the first time it sees this value.
   ''' </summary>
   Enum RtsF_EST_EfeS_States
      RtsF_EST_EfeS_States_NO_OPERATING_VOLTAGE
      RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED
      RtsF_EST_EfeS_States_NotIn_F_EST_EfeS
   End Enum
   ''' <summary>
   ''' States nested in OPERATING_VOLTAGE_SUPPLIED. RtsExitSSOf_OPERATING_VOLTAGE_SUPPLIED writes
   ''' the NotIn value whenever the parent is left, so a stale nested state never matches a check
   ''' after power is lost.
   ''' </summary>
   Enum RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States
      RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING
      RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL
      RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE
      RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING
      RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_NotIn_OPERATING_VOLTAGE_SUPPLIED
   End Enum
   ''' <summary>
   ''' States nested in INITIALISING, reset to NotIn_INITIALISING by RtsExitSSOf_INITIALISING. Of
   ''' these, only WAITING_FOR_NO_MAINTENANCE_TIMEOUT owns a running timer.
   ''' </summary>
   Enum RtsF_EST_EfeSINITIALISING_States
      RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE
      RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI
      RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE
      RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT
      RtsF_EST_EfeSINITIALISING_States_NotIn_INITIALISING
   End Enum

   ''' <summary>
   ''' Active configuration, one field per level. Event routing reads them from the outside in. A
   ''' nested field counts only while its parent field holds the parent state, and each entry method
   ''' sets the field of its own level only.
   ''' </summary>
   Private RtsCurrent_F_EST_EfeS As RtsF_EST_EfeS_States
   Private RtsCurrent_OPERATING_VOLTAGE_SUPPLIED As RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States
   Private RtsCurrent_INITIALISING As RtsF_EST_EfeSINITIALISING_States
   ''' <summary>
   ''' Started on entry to WAITING_FOR_NO_MAINTENANCE_TIMEOUT with the latched
   ''' D21in_Con_tmax_No_Maintenance value and stopped on exit. SMStep polls it and delivers its
   ''' expiry as an event under the lock.
   ''' </summary>
   Private RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1 As SMSupport.RtsTimer
   ''' <summary>
   ''' Held for the whole of each queued event and each timer expiry, so two such transitions never
   ''' interleave. SMGInitialize creates it and holds it while resetting the state fields.
   ''' </summary>
   Private RtsBusy As SMSupport.RtsSemaphore
   ''' <summary>
   ''' Each ChgFlgLastN keeps the input value seen at the previous RunChangeEvents, and ChgFlgN is
   ''' true only for a rising edge found in the current one. Trigger inputs: 1 Power_On_Detected, 2
   ''' Power_Off_Detected, 3 Booted, 4, 7 and 10 SIL_Not_Fulfilled, 5 Invalid_Or_Missing_Basic_Data,
   ''' and 6, 8 and 9 Reset. An input shared by several triggers has one flag for each source state
   ''' it can leave.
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
   ''' Simulation time of the latest SMStep. RtsEnter_WAITING_FOR_NO_MAINTENANCE_TIMEOUT starts the
   ''' timer relative to it, so a timer started while the queue is drained counts from the previous
   ''' step's time.
   ''' </summary>
   Private CurrentTime As SMSupport.Time
   ''' <summary>
   ''' Pipe-terminated list of the state ids entered or exited since the list was last cleared. Each
   ''' id is stored with a trailing pipe, and every lookup searches for the id plus that pipe.
   ''' SenseTrigger refuses a change trigger whose source state is already listed, so one pass can
   ''' take at most one change transition out of any state.
   ''' </summary>
   Private OperatedStates As String = ""
   ''' <summary>
   ''' False until the first SMQueueStep has run the initial transition. SMGInitialize does not
   ''' clear it, so the initial transition runs once per instance.
   ''' </summary>
   Private SMStarted As Boolean

   ''' <summary>
   ''' Set from each message just before it is dispatched, so while a handler runs it names the
   ''' sender of the message being processed.
   ''' </summary>
   Protected Sender As Object
   Private TheQueue As New F_EST_EfeSSMQueue

   ''' <summary>
   ''' Returns the per-instance queue, which SMQueueStep drains each step with DispatchAllExisting.
   ''' </summary>
   Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
      Return TheQueue
   End Function

   ''' <summary>
   ''' Maps each incoming message type to its handler on the target instance.
   ''' </summary>
   Protected Class F_EST_EfeSSMQueue
      Inherits SMSupport.SMQueue

      ''' <summary>
      ''' Records the sender, then picks the handler by message id. The messages carry no fields
      ''' that are read here. An id that matches no case is dropped without effect, and each handler
      ''' takes the lock itself.
      ''' </summary>
      Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
         Dim ThisF_EST_EfeS As F_EST_EfeS = CType(Target, F_EST_EfeS)
         ThisF_EST_EfeS.Sender = Msg.GetSender()

         Select Case Msg.GetId()
            Case PDI_Connection_Closed.Id
               Dim PDI_Connection_ClosedMsg As PDI_Connection_Closed = CType(Msg, PDI_Connection_Closed)
               ThisF_EST_EfeS.RtsPDI_Connection_Closed()
            Case PDI_Released_For_Maintenance.Id
               Dim PDI_Released_For_MaintenanceMsg As PDI_Released_For_Maintenance = CType(Msg, PDI_Released_For_Maintenance)
               ThisF_EST_EfeS.RtsPDI_Released_For_Maintenance()
            Case MDM_Triggered_Reset.Id
               Dim MDM_Triggered_ResetMsg As MDM_Triggered_Reset = CType(Msg, MDM_Triggered_Reset)
               ThisF_EST_EfeS.RtsMDM_Triggered_Reset()
            Case Reboot_Required.Id
               Dim Reboot_RequiredMsg As Reboot_Required = CType(Msg, Reboot_Required)
               ThisF_EST_EfeS.RtsReboot_Required()
            Case Data_Update_Finished.Id
               Dim Data_Update_FinishedMsg As Data_Update_Finished = CType(Msg, Data_Update_Finished)
               ThisF_EST_EfeS.RtsData_Update_Finished()
            Case PDI_Connection_Established.Id
               Dim PDI_Connection_EstablishedMsg As PDI_Connection_Established = CType(Msg, PDI_Connection_Established)
               ThisF_EST_EfeS.RtsPDI_Connection_Established()
            Case MDM_Commanded_Maintenance.Id
               Dim MDM_Commanded_MaintenanceMsg As MDM_Commanded_Maintenance = CType(Msg, MDM_Commanded_Maintenance)
               ThisF_EST_EfeS.RtsMDM_Commanded_Maintenance()
            Case PDI_Connection_Started.Id
               Dim PDI_Connection_StartedMsg As PDI_Connection_Started = CType(Msg, PDI_Connection_Started)
               ThisF_EST_EfeS.RtsPDI_Connection_Started()
         End Select
      End Sub

   End Class

   ''' <summary>
   ''' Gets EnterState with the id and the path, separated by ::, of every state entered.
   ''' </summary>
   Private WithEvents SimCore As OSimDeviceCore
   ''' <summary>
   ''' Sets the INITIALISING sub-state output to unknown. Only the initial transition calls it, so a
   ''' later return to NO_OPERATING_VOLTAGE leaves that output showing the last waiting state
   ''' entered.
   ''' </summary>
   Public Sub cOp1_init()
      d52out_EST_EfeS_init_SubState.SetValue("unknown")
   End Sub

   ''' <summary>
   ''' Shared adapter that SMStep calls once the timer has elapsed. It forwards to the instance's
   ''' timer handler, which takes the lock.
   ''' </summary>
   Private Shared Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_CallBack(ByRef pInstance As F_EST_EfeS)
      pInstance.RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1()
   End Sub

   ''' <summary>
   ''' Takes at most one transition and reports through RetValue whether it did. A change transition
   ''' needs ChangeEventsActive, its flag set and a source state not yet in OperatedStates; the
   ''' initial transition needs only the NotIn top state. Checks run nested states first, then the
   ''' initial transition, then the top level. So a Reset edge in OPERATIONAL wins over a Power_Off
   ''' edge in one call, and the next call can still take Power_Off, because
   ''' OPERATING_VOLTAGE_SUPPLIED itself was neither entered nor exited.
   ''' </summary>
   Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
      Dim CurrentState As String = Nothing
      ' BOOTING has three exits. A Booted edge leads through the default entry of INITIALISING;
      ' SIL_Not_Fulfilled and Invalid_Or_Missing_Basic_Data edges both lead to FALLBACK_MODE.
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING Then
         CurrentState = "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9"

         If SenseTrigger(ChgFlg3, ChangeEventsActive, CurrentState) Then
            ' Terminating state
            ' Exiting substate BOOTING of OPERATING_VOLTAGE_SUPPLIED
            RtsExit_BOOTING()
            ' fwk/sysobject/effects/final state into state INITIALISING
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "5180c282-17be-4c00-8f87-88345df90804", 0, SimPrimitives.NullString)
            ' Entering substate INITIALISING of OPERATING_VOLTAGE_SUPPLIED
            ' Default Entry
            RtsDefault_INITIALISING()
            ' Returning after one transition leaves the caller to decide whether to call again.
            ' The caller's loop, or its fixed sequence of calls, bounds how many transitions one
            ' step can take.
            RetValue = True
            Exit Sub
         End If
      End If

      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING Then
         CurrentState = "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9"

         ' SIL_Not_Fulfilled from BOOTING; no notice is sent, because BOOTING never announced PDI
         ' readiness.
         If SenseTrigger(ChgFlg4, ChangeEventsActive, CurrentState) Then
            ' Terminating state
            ' Exiting substate BOOTING of OPERATING_VOLTAGE_SUPPLIED
            RtsExit_BOOTING()
            ' fwk/sysobject/effects/final state into state FALLBACK_MODE
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "25a8d0fb-7a48-4d93-8165-36208b292bb6", 0, SimPrimitives.NullString)
            ' Entering substate FALLBACK_MODE of OPERATING_VOLTAGE_SUPPLIED
            RtsEnter_FALLBACK_MODE()
            RetValue = True
            Exit Sub
         End If
      End If

      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING Then
         CurrentState = "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9"

         ' Invalid_Or_Missing_Basic_Data leaves only BOOTING. In every other state this flag has
         ' no branch and its edge is ignored.
         If SenseTrigger(ChgFlg5, ChangeEventsActive, CurrentState) Then
            ' Terminating state
            ' Exiting substate BOOTING of OPERATING_VOLTAGE_SUPPLIED
            RtsExit_BOOTING()
            ' fwk/sysobject/effects/final state into state FALLBACK_MODE
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "d9ef2cde-a46b-4c43-9030-d3c86c4ba0c9", 0, SimPrimitives.NullString)
            ' Entering substate FALLBACK_MODE of OPERATING_VOLTAGE_SUPPLIED
            RtsEnter_FALLBACK_MODE()
            RetValue = True
            Exit Sub
         End If
      End If

      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL Then
         CurrentState = "a4636040-14bc-476e-ad26-646acfd7b1e2"

         ' Leaving OPERATIONAL on a Reset edge withdraws PDI readiness on p2 before BOOTING is
         ' entered.
         If SenseTrigger(ChgFlg6, ChangeEventsActive, CurrentState) Then
            ' Terminating state
            ' Exiting substate OPERATIONAL of OPERATING_VOLTAGE_SUPPLIED
            RtsExit_OPERATIONAL()
            ' fwk/sysobject/effects/final state into state BOOTING
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "4a4e18c4-9802-4412-812e-07b78a8b2898", 0, SimPrimitives.NullString)
            ' fwk/sysobject/effects/action
            p2inout.SendEvent(New NotReady_For_PDI_Connection())
            ' Entering substate BOOTING of OPERATING_VOLTAGE_SUPPLIED
            RtsEnter_BOOTING()
            RetValue = True
            Exit Sub
         End If
      End If

      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL Then
         CurrentState = "a4636040-14bc-476e-ad26-646acfd7b1e2"

         ' A SIL_Not_Fulfilled edge moves OPERATIONAL to FALLBACK_MODE and sends the same
         ' NotReady_For_PDI_Connection notice.
         If SenseTrigger(ChgFlg7, ChangeEventsActive, CurrentState) Then
            ' Terminating state
            ' Exiting substate OPERATIONAL of OPERATING_VOLTAGE_SUPPLIED
            RtsExit_OPERATIONAL()
            ' fwk/sysobject/effects/final state into state FALLBACK_MODE
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "38781306-21cd-4575-98c5-41e1fe7caa79", 0, SimPrimitives.NullString)
            ' fwk/sysobject/effects/action
            p2inout.SendEvent(New NotReady_For_PDI_Connection())
            ' Entering substate FALLBACK_MODE of OPERATING_VOLTAGE_SUPPLIED
            RtsEnter_FALLBACK_MODE()
            RetValue = True
            Exit Sub
         End If
      End If

      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE Then
         CurrentState = "27b5cf4a-4264-49c1-a4de-bb0da190439b"

         ' FALLBACK_MODE is left only by a Reset edge here or by a queued MDM_Triggered_Reset. SIL
         ' and data triggers have no branch for it.
         If SenseTrigger(ChgFlg8, ChangeEventsActive, CurrentState) Then
            ' Terminating state
            ' Exiting substate FALLBACK_MODE of OPERATING_VOLTAGE_SUPPLIED
            RtsExit_FALLBACK_MODE()
            ' fwk/sysobject/effects/final state into state BOOTING
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "e7686964-6df2-4a1c-8fbe-4c853eb72e48", 0, SimPrimitives.NullString)
            ' Entering substate BOOTING of OPERATING_VOLTAGE_SUPPLIED
            RtsEnter_BOOTING()
            RetValue = True
            Exit Sub
         End If
      End If

      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
         CurrentState = "97fddfbe-c29c-49ad-bc52-e3f5344cc678"

         ' Leaving INITIALISING by Reset or SIL_Not_Fulfilled sends NotReady_For_PDI_Connection on
         ' p2 and Data_Update_Stop on p3. RtsExit_INITIALISING first leaves the active waiting
         ' state, which also stops the no-maintenance timer if it was running.
         If SenseTrigger(ChgFlg9, ChangeEventsActive, CurrentState) Then
            ' Terminating state
            ' Exiting substate INITIALISING of OPERATING_VOLTAGE_SUPPLIED
            RtsExit_INITIALISING()
            ' fwk/sysobject/effects/final state into state BOOTING
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "a72da017-7802-4fae-b997-e619c6efa5f2", 0, SimPrimitives.NullString)
            ' fwk/sysobject/effects/action
            p2inout.SendEvent(New NotReady_For_PDI_Connection())
            ' fwk/sysobject/effects/action
            p3inout.SendEvent(New Data_Update_Stop())
            ' Entering substate BOOTING of OPERATING_VOLTAGE_SUPPLIED
            RtsEnter_BOOTING()
            RetValue = True
            Exit Sub
         End If
      End If

      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
         CurrentState = "97fddfbe-c29c-49ad-bc52-e3f5344cc678"

         ' Same exit and notices as the Reset case above, but the target is FALLBACK_MODE.
         If SenseTrigger(ChgFlg10, ChangeEventsActive, CurrentState) Then
            ' Terminating state
            ' Exiting substate INITIALISING of OPERATING_VOLTAGE_SUPPLIED
            RtsExit_INITIALISING()
            ' fwk/sysobject/effects/final state into state FALLBACK_MODE
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "c75dc6af-e202-447c-97b5-ba2c42aad68e", 0, SimPrimitives.NullString)
            ' fwk/sysobject/effects/action
            p2inout.SendEvent(New NotReady_For_PDI_Connection())
            ' fwk/sysobject/effects/action
            p3inout.SendEvent(New Data_Update_Stop())
            ' Entering substate FALLBACK_MODE of OPERATING_VOLTAGE_SUPPLIED
            RtsEnter_FALLBACK_MODE()
            RetValue = True
            Exit Sub
         End If
      End If

      ' The only branch without a trigger, so it also fires on calls where ChangeEventsActive is
      ' false. That is how the first loop in SMQueueStep starts the machine. The initial
      ' pseudostate is reported as entered and exited at once.
      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NotIn_F_EST_EfeS Then
         CurrentState = "4e930f52-6a26-4347-96d1-af6980f7568a"
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "4e930f52-6a26-4347-96d1-af6980f7568a", 0, SimPrimitives.NullString)
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "4e930f52-6a26-4347-96d1-af6980f7568a", 0, SimPrimitives.NullString)
         ' fwk/sysobject/effects/final state into state NO_OPERATING_VOLTAGE
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "3a5596ad-c593-4a3a-a9e3-5bf451d83277", 0, SimPrimitives.NullString)
         ' Entering state NO_OPERATING_VOLTAGE
         cOp1_init()
         ' Entry sets the top field, so on the next call this branch no longer matches and the
         ' caller's loop ends.
         RtsEnter_NO_OPERATING_VOLTAGE()
         RetValue = True
         Exit Sub
      End If

      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NO_OPERATING_VOLTAGE Then
         CurrentState = "48d2e301-6c43-4f1e-82ec-35deaeb2d862"

         ' A Power_On_Detected edge is the only way out of NO_OPERATING_VOLTAGE. The default entry
         ' lands in BOOTING and lists it in OperatedStates, so a Booted edge in the same pass
         ' cannot move BOOTING on.
         If SenseTrigger(ChgFlg1, ChangeEventsActive, CurrentState) Then
            ' Terminating state
            ' Exiting state NO_OPERATING_VOLTAGE
            RtsExit_NO_OPERATING_VOLTAGE()
            ' fwk/sysobject/effects/final state into state OPERATING_VOLTAGE_SUPPLIED
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "3a434511-0eba-445e-80cd-df00c7bb50d0", 0, SimPrimitives.NullString)
            ' Entering state OPERATING_VOLTAGE_SUPPLIED
            ' Default Entry
            RtsDefault_OPERATING_VOLTAGE_SUPPLIED()
            RetValue = True
            Exit Sub
         End If
      End If

      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
         CurrentState = "da616023-5253-4e05-b886-1b1bb3e7a15e"

         ' Power_Off_Detected leaves the whole powered hierarchy, down to the active waiting
         ' state. It then sends both stop notices and enters NO_OPERATING_VOLTAGE.
         If SenseTrigger(ChgFlg2, ChangeEventsActive, CurrentState) Then
            ' Terminating state
            ' Exiting state OPERATING_VOLTAGE_SUPPLIED
            RtsExit_OPERATING_VOLTAGE_SUPPLIED()
            ' fwk/sysobject/effects/final state into state NO_OPERATING_VOLTAGE
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "f6de535f-bdb1-4d7f-9713-24010fa30ec1", 0, SimPrimitives.NullString)
            ' fwk/sysobject/effects/action
            p2inout.SendEvent(New NotReady_For_PDI_Connection())
            ' fwk/sysobject/effects/action
            p3inout.SendEvent(New Data_Update_Stop())
            ' Entering state NO_OPERATING_VOLTAGE
            RtsEnter_NO_OPERATING_VOLTAGE()
            RetValue = True
            Exit Sub
         End If
      End If

      ' Reached when no transition applies; the calling loops stop on this value.
      RetValue = False
   End Sub

   ''' <summary>
   ''' Must run before any step or event. It registers the instance with the simulator, creates the
   ''' lock and the timer, and sets all three levels to NotIn while holding the lock.
   ''' </summary>
   Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
      SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
      SimPrimitives.SimInitialize()
      CurrentTime = New SMSupport.Time()

      ' The attribute callbacks passed here let the simulator read and write the state fields by
      ' name.
      SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.Register, "e27d2f54-250b-41b4-93ec-84cbc2ed656f", 0, SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
      SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
      SMSupport.RtsBase.RtsLock(RtsBusy)
      SMSupport.RtsBase.RtsCreateTimer(RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1)

      ' NotIn at every level makes the next RtsRunToCompletion take the initial transition.
      RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NotIn_F_EST_EfeS
      RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_NotIn_OPERATING_VOLTAGE_SUPPLIED
      RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_NotIn_INITIALISING

      SMSupport.RtsBase.RtsUnlock(RtsBusy)
   End Sub

   ''' <summary>
   ''' Unregisters the instance from the simulator; the lock, timer and state fields are not
   ''' touched.
   ''' </summary>
   Public Sub SMGTerminate()
      SimPrimitives.RtsUnregister(Me)
   End Sub

   ''' <summary>
   ''' Entry pattern shared by every state: record the id in OperatedStates, send EnterState, report
   ''' the path to SimCore, then set the field of this level and the output. For this state, d51out
   ''' shows NO_OPERATING_VOLTAGE.
   ''' </summary>
   Private Sub RtsEnter_NO_OPERATING_VOLTAGE()
      If Not OperatedStates.Contains("48d2e301-6c43-4f1e-82ec-35deaeb2d862|") Then OperatedStates = OperatedStates & "48d2e301-6c43-4f1e-82ec-35deaeb2d862|"
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "48d2e301-6c43-4f1e-82ec-35deaeb2d862", 0, SimPrimitives.NullString)
      SimCore.EnterState("48d2e301-6c43-4f1e-82ec-35deaeb2d862", "NO_OPERATING_VOLTAGE")
      RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NO_OPERATING_VOLTAGE
      d51out_EST_EfeS_State.SetValue("NO_OPERATING_VOLTAGE")
   End Sub
   ''' <summary>
   ''' Does not write d51out. Its only caller enters BOOTING right after, and BOOTING writes the
   ''' output.
   ''' </summary>
   Private Sub RtsEnter_OPERATING_VOLTAGE_SUPPLIED()
      If Not OperatedStates.Contains("da616023-5253-4e05-b886-1b1bb3e7a15e|") Then OperatedStates = OperatedStates & "da616023-5253-4e05-b886-1b1bb3e7a15e|"
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "da616023-5253-4e05-b886-1b1bb3e7a15e", 0, SimPrimitives.NullString)
      SimCore.EnterState("da616023-5253-4e05-b886-1b1bb3e7a15e", "OPERATING_VOLTAGE_SUPPLIED")
      RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED
   End Sub

   ''' <summary>
   ''' Entered on power-on, from a Reset edge in OPERATIONAL, INITIALISING or FALLBACK_MODE, on
   ''' MDM_Triggered_Reset, and on Reboot_Required.
   ''' </summary>
   Private Sub RtsEnter_BOOTING()
      If Not OperatedStates.Contains("584378e8-56e4-4e55-95b6-e6ab3b8cb2d9|") Then OperatedStates = OperatedStates & "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9|"
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9", 0, SimPrimitives.NullString)
      SimCore.EnterState("584378e8-56e4-4e55-95b6-e6ab3b8cb2d9", "OPERATING_VOLTAGE_SUPPLIED::BOOTING")
      RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING
      d51out_EST_EfeS_State.SetValue("BOOTING")
   End Sub
   Private Sub RtsEnter_OPERATIONAL()
      If Not OperatedStates.Contains("a4636040-14bc-476e-ad26-646acfd7b1e2|") Then OperatedStates = OperatedStates & "a4636040-14bc-476e-ad26-646acfd7b1e2|"
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "a4636040-14bc-476e-ad26-646acfd7b1e2", 0, SimPrimitives.NullString)
      SimCore.EnterState("a4636040-14bc-476e-ad26-646acfd7b1e2", "OPERATING_VOLTAGE_SUPPLIED::OPERATIONAL")
      RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL
      d51out_EST_EfeS_State.SetValue("OPERATIONAL")
   End Sub

   ''' <summary>
   ''' Reached from BOOTING, OPERATIONAL or INITIALISING by SIL or data triggers.
   ''' </summary>
   Private Sub RtsEnter_FALLBACK_MODE()
      If Not OperatedStates.Contains("27b5cf4a-4264-49c1-a4de-bb0da190439b|") Then OperatedStates = OperatedStates & "27b5cf4a-4264-49c1-a4de-bb0da190439b|"
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "27b5cf4a-4264-49c1-a4de-bb0da190439b", 0, SimPrimitives.NullString)
      SimCore.EnterState("27b5cf4a-4264-49c1-a4de-bb0da190439b", "OPERATING_VOLTAGE_SUPPLIED::FALLBACK_MODE")
      RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE
      d51out_EST_EfeS_State.SetValue("FALLBACK_MODE")
   End Sub
   ''' <summary>
   ''' Sets the middle field only. Callers must then enter one of the four waiting states, directly
   ''' or through RtsDefault_INITIALISING; otherwise the inner field stays NotIn and no INITIALISING
   ''' event can be taken.
   ''' </summary>
   Private Sub RtsEnter_INITIALISING()
      If Not OperatedStates.Contains("97fddfbe-c29c-49ad-bc52-e3f5344cc678|") Then OperatedStates = OperatedStates & "97fddfbe-c29c-49ad-bc52-e3f5344cc678|"
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "97fddfbe-c29c-49ad-bc52-e3f5344cc678", 0, SimPrimitives.NullString)
      SimCore.EnterState("97fddfbe-c29c-49ad-bc52-e3f5344cc678", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING")
      RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING
      d51out_EST_EfeS_State.SetValue("INITIALISING")
   End Sub

   ''' <summary>
   ''' On every route into this state, it announces readiness for maintenance on p3 and withdraws
   ''' PDI readiness on p2.
   ''' </summary>
   Private Sub RtsEnter_WAITING_FOR_DATA_UPDATE()
      If Not OperatedStates.Contains("55f58d21-99c3-47dc-864d-0ad4cb189745|") Then OperatedStates = OperatedStates & "55f58d21-99c3-47dc-864d-0ad4cb189745|"
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "55f58d21-99c3-47dc-864d-0ad4cb189745", 0, SimPrimitives.NullString)
      SimCore.EnterState("55f58d21-99c3-47dc-864d-0ad4cb189745", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_DATA_UPDATE")
      RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE
      p3inout.SendEvent(New EST_Ready_For_Maintenance())
      p2inout.SendEvent(New NotReady_For_PDI_Connection())
      d52out_EST_EfeS_init_SubState.SetValue("WAITING_FOR_DATA_UPDATE")
   End Sub
   ''' <summary>
   ''' Entered only from WAITING_FOR_PDI_OR_MAINTENANCE on PDI_Connection_Started; it sends nothing.
   ''' </summary>
   Private Sub RtsEnter_WAITING_FOR_PDI()
      If Not OperatedStates.Contains("f54cc688-486a-4a44-b544-db367429a879|") Then OperatedStates = OperatedStates & "f54cc688-486a-4a44-b544-db367429a879|"
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "f54cc688-486a-4a44-b544-db367429a879", 0, SimPrimitives.NullString)
      SimCore.EnterState("f54cc688-486a-4a44-b544-db367429a879", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_PDI")
      RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI
      d52out_EST_EfeS_init_SubState.SetValue("WAITING_FOR_PDI")
   End Sub

   ''' <summary>
   ''' Sends nothing on entry. When Ready_For_PDI_Connection precedes this state, the transition
   ''' leading here sends it.
   ''' </summary>
   Private Sub RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
      If Not OperatedStates.Contains("11146d81-ef08-452c-85fc-133b181b8586|") Then OperatedStates = OperatedStates & "11146d81-ef08-452c-85fc-133b181b8586|"
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "11146d81-ef08-452c-85fc-133b181b8586", 0, SimPrimitives.NullString)
      SimCore.EnterState("11146d81-ef08-452c-85fc-133b181b8586", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_PDI_OR_MAINTENANCE")
      RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE
      d52out_EST_EfeS_init_SubState.SetValue("WAITING_FOR_PDI_OR_MAINTENANCE")
   End Sub

   ''' <summary>
   ''' Withdraws PDI readiness, then starts the timer for the latched D21in_Con_tmax_No_Maintenance
   ''' value, counted from CurrentTime. When the timer expires, the machine goes back to
   ''' WAITING_FOR_PDI_OR_MAINTENANCE.
   ''' </summary>
   Private Sub RtsEnter_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
      If Not OperatedStates.Contains("0f0b2e27-8057-43d0-a442-6c015c8c4f95|") Then OperatedStates = OperatedStates & "0f0b2e27-8057-43d0-a442-6c015c8c4f95|"
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "0f0b2e27-8057-43d0-a442-6c015c8c4f95", 0, SimPrimitives.NullString)
      SimCore.EnterState("0f0b2e27-8057-43d0-a442-6c015c8c4f95", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_NO_MAINTENANCE_TIMEOUT")
      RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT
      d52out_EST_EfeS_init_SubState.SetValue("WAITING_FOR_NO_MAINTENANCE_TIMEOUT")
      ' fwk/sysobject/effects/action
      p2inout.SendEvent(New NotReady_For_PDI_Connection())
      ' Start Timer
      SMSupport.RtsBase.RtsStartTimer(RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1, D21in_Con_tmax_No_Maintenance.GetLatchedValue(), CurrentTime)
   End Sub
   ''' <summary>
   ''' Exit pattern: an exit method acts only if its state is current, so calling it for an inactive
   ''' state does nothing. Otherwise it sends ExitState and then leaves any nested states through
   ''' the matching RtsExitSSOf method.
   ''' </summary>
   Private Sub RtsExit_NO_OPERATING_VOLTAGE()
      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NO_OPERATING_VOLTAGE Then
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "48d2e301-6c43-4f1e-82ec-35deaeb2d862", 0, SimPrimitives.NullString)
         RtsExitSSOf_NO_OPERATING_VOLTAGE()
      End If
   End Sub
   ''' <summary>
   ''' The parent's ExitState goes out before those of its nested states, because the nested exits
   ''' run inside RtsExitSSOf_OPERATING_VOLTAGE_SUPPLIED.
   ''' </summary>
   Private Sub RtsExit_OPERATING_VOLTAGE_SUPPLIED()
      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "da616023-5253-4e05-b886-1b1bb3e7a15e", 0, SimPrimitives.NullString)
         RtsExitSSOf_OPERATING_VOLTAGE_SUPPLIED()
      End If
   End Sub
   ''' <summary>
   ''' The three exits below have no nested states; their RtsExitSSOf methods only record the state
   ''' in OperatedStates.
   ''' </summary>
   Private Sub RtsExit_BOOTING()
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING Then
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9", 0, SimPrimitives.NullString)
         RtsExitSSOf_BOOTING()
      End If
   End Sub
   Private Sub RtsExit_OPERATIONAL()
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL Then
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "a4636040-14bc-476e-ad26-646acfd7b1e2", 0, SimPrimitives.NullString)
         RtsExitSSOf_OPERATIONAL()
      End If
   End Sub
   Private Sub RtsExit_FALLBACK_MODE()
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE Then
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "27b5cf4a-4264-49c1-a4de-bb0da190439b", 0, SimPrimitives.NullString)
         RtsExitSSOf_FALLBACK_MODE()
      End If
   End Sub
   ''' <summary>
   ''' Leaves the active waiting state as well, so a transition out of INITIALISING need not know
   ''' which waiting state was active.
   ''' </summary>
   Private Sub RtsExit_INITIALISING()
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "97fddfbe-c29c-49ad-bc52-e3f5344cc678", 0, SimPrimitives.NullString)
         RtsExitSSOf_INITIALISING()
      End If
   End Sub
   ''' <summary>
   ''' The four waiting-state exits below guard on the innermost field only.
   ''' </summary>
   Private Sub RtsExit_WAITING_FOR_DATA_UPDATE()
      If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE Then
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "55f58d21-99c3-47dc-864d-0ad4cb189745", 0, SimPrimitives.NullString)
         RtsExitSSOf_WAITING_FOR_DATA_UPDATE()
      End If
   End Sub
   Private Sub RtsExit_WAITING_FOR_PDI()
      If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI Then
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "f54cc688-486a-4a44-b544-db367429a879", 0, SimPrimitives.NullString)
         RtsExitSSOf_WAITING_FOR_PDI()
      End If
   End Sub

   Private Sub RtsExit_WAITING_FOR_PDI_OR_MAINTENANCE()
      If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE Then
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "11146d81-ef08-452c-85fc-133b181b8586", 0, SimPrimitives.NullString)
         RtsExitSSOf_WAITING_FOR_PDI_OR_MAINTENANCE()
      End If
   End Sub
   ''' <summary>
   ''' The only exit with extra work: it stops the timer. Leaving this state by any route, including
   ''' Reset or Power_Off through the enclosing exits, therefore cancels the pending expiry.
   ''' </summary>
   Private Sub RtsExit_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
      If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT Then
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "0f0b2e27-8057-43d0-a442-6c015c8c4f95", 0, SimPrimitives.NullString)
         RtsExitSSOf_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
         SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1)
      End If
   End Sub

   ''' <summary>
   ''' Default entry of the powered state: reports the initial pseudostate, enters
   ''' OPERATING_VOLTAGE_SUPPLIED, then BOOTING. The parent is entered first because event routing
   ''' tests the parent's field before the nested one.
   ''' </summary>
   Private Sub RtsDefault_OPERATING_VOLTAGE_SUPPLIED()
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "f8afd5a1-8c33-479f-9a3e-de908503cccf", 0, SimPrimitives.NullString)
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "f8afd5a1-8c33-479f-9a3e-de908503cccf", 0, SimPrimitives.NullString)
      RtsEnter_OPERATING_VOLTAGE_SUPPLIED()
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "ed18ff19-8669-4d59-bde0-ef33252b7e94", 0, SimPrimitives.NullString)
      RtsEnter_BOOTING()
   End Sub

   ''' <summary>
   ''' Chooses the waiting state from the latched D20in_Con_MDM_Used value. True goes to
   ''' WAITING_FOR_DATA_UPDATE; false sends Ready_For_PDI_Connection and goes to
   ''' WAITING_FOR_PDI_OR_MAINTENANCE. Only a Booted edge uses it; other routes into INITIALISING
   ''' pick their waiting state themselves.
   ''' </summary>
   Private Sub RtsDefault_INITIALISING()
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EnterState, "91cae632-8f14-42db-9622-cdb3993c16f0", 0, SimPrimitives.NullString)
      SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ExitState, "91cae632-8f14-42db-9622-cdb3993c16f0", 0, SimPrimitives.NullString)
      RtsEnter_INITIALISING()
      If D20in_Con_MDM_Used.GetLatchedValue() Then
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "2eb36b43-1871-4a4a-b6d5-24d42b704ae1", 0, SimPrimitives.NullString)
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "c7094d38-759f-436b-a3b8-f768c9d79e17", 0, SimPrimitives.NullString)
         RtsEnter_WAITING_FOR_DATA_UPDATE()
      ElseIf Not (D20in_Con_MDM_Used.GetLatchedValue()) Then
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "2eb36b43-1871-4a4a-b6d5-24d42b704ae1", 0, SimPrimitives.NullString)
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "7660d238-1b79-4c1a-8cc3-0f6384838195", 0, SimPrimitives.NullString)
         p2inout.SendEvent(New Ready_For_PDI_Connection())
         RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
      End If
   End Sub

   Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_EST_EfeS)
   End Sub

   ''' <summary>
   ''' Serves attribute reads from the simulator. For a known state field name it writes that
   ''' field's text form into Value and returns the converter's status. $ClassID and $Model return
   ''' fixed ids, and any other name leaves Value unchanged and returns 0.
   ''' </summary>
   Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_EST_EfeS)
      Dim RtsReturnValue As Integer = 0
      If Name = "RtsCurrent_F_EST_EfeS" Then
         RtsReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_EST_EfeS, "RtsF_EST_EfeS_States")
      End If
      If Name = "RtsCurrent_OPERATING_VOLTAGE_SUPPLIED" Then
         RtsReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING_VOLTAGE_SUPPLIED, "RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States")
      End If
      If Name = "RtsCurrent_INITIALISING" Then
         RtsReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_INITIALISING, "RtsF_EST_EfeSINITIALISING_States")
      End If
      If Name = "RtsBusy" Then
         RtsReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
      End If
      If Name = "RtsCurrent_F_EST_EfeS" Then
         RtsReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_EST_EfeS, "RtsF_EST_EfeS_States")
      End If
      If Name = "RtsCurrent_OPERATING_VOLTAGE_SUPPLIED" Then
         RtsReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING_VOLTAGE_SUPPLIED, "RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States")
      End If
      If Name = "RtsCurrent_INITIALISING" Then
         RtsReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_INITIALISING, "RtsF_EST_EfeSINITIALISING_States")
      End If
      If Name = "RtsBusy" Then
         RtsReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
      End If
      If Name = "$ClassID" Then
         Value = "e27d2f54-250b-41b4-93ec-84cbc2ed656f"
      End If
      If Name = "$Model" Then
         Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
      End If
      ' The reply starts with a count, then gives each name after a pipe, as in
      ' 8|RtsCurrent_F_EST_EfeS|RtsCurrent_OPERATING_VOLTAGE_SUPPLIED|...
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

      RetValue = RtsReturnValue
   End Sub

   ''' <summary>
   ''' Parses Value into the named field and returns the converter's status. Only the field changes:
   ''' no entry or exit method runs, so outputs, OperatedStates and the timer keep their values.
   ''' </summary>
   Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_EST_EfeS)
      Dim RtsReturnValue As Integer = 0
      If Name = "RtsCurrent_F_EST_EfeS" Then
         RtsReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_EST_EfeS, Value, "RtsF_EST_EfeS_States", GetType(RtsF_EST_EfeS_States))
      End If
      If Name = "RtsCurrent_OPERATING_VOLTAGE_SUPPLIED" Then
         RtsReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OPERATING_VOLTAGE_SUPPLIED, Value, "RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States", GetType(RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States))
      End If
      If Name = "RtsCurrent_INITIALISING" Then
         RtsReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_INITIALISING, Value, "RtsF_EST_EfeSINITIALISING_States", GetType(RtsF_EST_EfeSINITIALISING_States))
      End If
      If Name = "RtsBusy" Then
         RtsReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
      End If

      RetValue = RtsReturnValue
   End Sub

   ''' <summary>
   ''' Pattern shared by all queued events: take the lock, let the event's method try one
   ''' transition, then run RtsRunToCompletion until it reports nothing more. With
   ''' ChangeEventsActive false only the initial transition can fire in that loop, so the loop
   ''' usually ends after one call.
   ''' </summary>
   Sub RtsPDI_Connection_Closed()
      Const ChangeEventsActive As Boolean = False

      'A Safe Lock is needed to be sure that no other event is being processed. This prevents:
      '- that an event (coming from Lib or Sim Layer e.g.) is processed in parallel with Timer events
      '- that an event is processed in parallel with another event
      SMSupport.RtsBase.RtsLock(RtsBusy)

      Dim RtsTrxStarted As Boolean = False

      'Processing the Event into the State Transition Net
      RtsPDI_Connection_Closed_In_F_EST_EfeS(RtsTrxStarted)
      ' Transactions execution is done INSIDE Safe Lock
      RtsTrxStarted = True
      ' RtsTrxStarted is forced to true, so the loop runs at least once even when the event was
      ' not taken.
      While (RtsTrxStarted)
         RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
      End While

      SMSupport.RtsBase.RtsUnlock(RtsBusy)

   End Sub
   ''' <summary>
   ''' Taken only in OPERATIONAL and WAITING_FOR_PDI; in any other state the event is dropped.
   ''' </summary>
   Sub RtsPDI_Released_For_Maintenance()
      Const ChangeEventsActive As Boolean = False

      'A Safe Lock is needed to be sure that no other event is being processed. This prevents:
      '- that an event (coming from Lib or Sim Layer e.g.) is processed in parallel with Timer events
      '- that an event is processed in parallel with another event
      SMSupport.RtsBase.RtsLock(RtsBusy)

      Dim RtsTrxStarted As Boolean = False

      'Processing the Event into the State Transition Net
      RtsPDI_Released_For_Maintenance_In_F_EST_EfeS(RtsTrxStarted)
      ' Transactions execution is done INSIDE Safe Lock
      RtsTrxStarted = True
      While (RtsTrxStarted)
         RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
      End While

      SMSupport.RtsBase.RtsUnlock(RtsBusy)

   End Sub
   ''' <summary>
   ''' Taken only in FALLBACK_MODE, which returns to BOOTING.
   ''' </summary>
   Sub RtsMDM_Triggered_Reset()
      Const ChangeEventsActive As Boolean = False

      'A Safe Lock is needed to be sure that no other event is being processed. This prevents:
      '- that an event (coming from Lib or Sim Layer e.g.) is processed in parallel with Timer events
      '- that an event is processed in parallel with another event
      SMSupport.RtsBase.RtsLock(RtsBusy)

      Dim RtsTrxStarted As Boolean = False

      'Processing the Event into the State Transition Net
      RtsMDM_Triggered_Reset_In_F_EST_EfeS(RtsTrxStarted)
      ' Transactions execution is done INSIDE Safe Lock
      RtsTrxStarted = True
      While (RtsTrxStarted)
         RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
      End While

      SMSupport.RtsBase.RtsUnlock(RtsBusy)

   End Sub
   ''' <summary>
   ''' Taken only in INITIALISING while D20in_Con_MDM_Used is true.
   ''' </summary>
   Sub RtsReboot_Required()
      Const ChangeEventsActive As Boolean = False

      'A Safe Lock is needed to be sure that no other event is being processed. This prevents:
      '- that an event (coming from Lib or Sim Layer e.g.) is processed in parallel with Timer events
      '- that an event is processed in parallel with another event
      SMSupport.RtsBase.RtsLock(RtsBusy)

      Dim RtsTrxStarted As Boolean = False

      'Processing the Event into the State Transition Net
      RtsReboot_Required_In_F_EST_EfeS(RtsTrxStarted)
      ' Transactions execution is done INSIDE Safe Lock
      RtsTrxStarted = True
      While (RtsTrxStarted)
         RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
      End While

      SMSupport.RtsBase.RtsUnlock(RtsBusy)

   End Sub
   ''' <summary>
   ''' Taken only in WAITING_FOR_DATA_UPDATE.
   ''' </summary>
   Sub RtsData_Update_Finished()
      Const ChangeEventsActive As Boolean = False

      'A Safe Lock is needed to be sure that no other event is being processed. This prevents:
      '- that an event (coming from Lib or Sim Layer e.g.) is processed in parallel with Timer events
      '- that an event is processed in parallel with another event
      SMSupport.RtsBase.RtsLock(RtsBusy)

      Dim RtsTrxStarted As Boolean = False

      'Processing the Event into the State Transition Net
      RtsData_Update_Finished_In_F_EST_EfeS(RtsTrxStarted)
      ' Transactions execution is done INSIDE Safe Lock
      RtsTrxStarted = True
      While (RtsTrxStarted)
         RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
      End While

      SMSupport.RtsBase.RtsUnlock(RtsBusy)

   End Sub
   ''' <summary>
   ''' Taken only in WAITING_FOR_PDI, where it leads to OPERATIONAL.
   ''' </summary>
   Sub RtsPDI_Connection_Established()
      Const ChangeEventsActive As Boolean = False

      'A Safe Lock is needed to be sure that no other event is being processed. This prevents:
      '- that an event (coming from Lib or Sim Layer e.g.) is processed in parallel with Timer events
      '- that an event is processed in parallel with another event
      SMSupport.RtsBase.RtsLock(RtsBusy)

      Dim RtsTrxStarted As Boolean = False

      'Processing the Event into the State Transition Net
      RtsPDI_Connection_Established_In_F_EST_EfeS(RtsTrxStarted)
      ' Transactions execution is done INSIDE Safe Lock
      RtsTrxStarted = True
      While (RtsTrxStarted)
         RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
      End While

      SMSupport.RtsBase.RtsUnlock(RtsBusy)

   End Sub
   ''' <summary>
   ''' Taken only in WAITING_FOR_PDI_OR_MAINTENANCE while D20in_Con_MDM_Used is true.
   ''' </summary>
   Sub RtsMDM_Commanded_Maintenance()
      Const ChangeEventsActive As Boolean = False

      'A Safe Lock is needed to be sure that no other event is being processed. This prevents:
      '- that an event (coming from Lib or Sim Layer e.g.) is processed in parallel with Timer events
      '- that an event is processed in parallel with another event
      SMSupport.RtsBase.RtsLock(RtsBusy)

      Dim RtsTrxStarted As Boolean = False

      'Processing the Event into the State Transition Net
      RtsMDM_Commanded_Maintenance_In_F_EST_EfeS(RtsTrxStarted)
      ' Transactions execution is done INSIDE Safe Lock
      RtsTrxStarted = True
      While (RtsTrxStarted)
         RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
      End While

      SMSupport.RtsBase.RtsUnlock(RtsBusy)

   End Sub
   ''' <summary>
   ''' Taken only in WAITING_FOR_PDI_OR_MAINTENANCE.
   ''' </summary>
   Sub RtsPDI_Connection_Started()
      Const ChangeEventsActive As Boolean = False

      'A Safe Lock is needed to be sure that no other event is being processed. This prevents:
      '- that an event (coming from Lib or Sim Layer e.g.) is processed in parallel with Timer events
      '- that an event is processed in parallel with another event
      SMSupport.RtsBase.RtsLock(RtsBusy)

      Dim RtsTrxStarted As Boolean = False

      'Processing the Event into the State Transition Net
      RtsPDI_Connection_Started_In_F_EST_EfeS(RtsTrxStarted)
      ' Transactions execution is done INSIDE Safe Lock
      RtsTrxStarted = True
      While (RtsTrxStarted)
         RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
      End While

      SMSupport.RtsBase.RtsUnlock(RtsBusy)

   End Sub

   ''' <summary>
   ''' Runs the timer expiry as an event, under the same lock as queued events. SMStep reaches it
   ''' through the shared callback.
   ''' </summary>
   Private Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1()
      Const ChangeEventsActive As Boolean = False

      ' The timer is stopped before the expiry is routed. If the state was already left, the event
      ' finds no matching state and is dropped.
      SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1)

      'A Safe Lock is needed to be sure that no other event is being processed. This prevents:
      '- that an event (coming from Lib or Sim Layer e.g.) is processed in parallel with Timer events
      '- that an event is processed in parallel with another event
      SMSupport.RtsBase.RtsLock(RtsBusy)

      Dim RtsTrxStarted As Boolean = False

      RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_F_EST_EfeS(RtsTrxStarted)
      RtsTrxStarted = True
      While (RtsTrxStarted)
         RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
      End While

      SMSupport.RtsBase.RtsUnlock(RtsBusy)

   End Sub
   ''' <summary>
   ''' Routing pattern: each level passes the event on only when its field holds the composite
   ''' state. RetValue false means no state took the event, which is then discarded, not deferred.
   ''' </summary>
   Private Sub RtsPDI_Connection_Closed_In_F_EST_EfeS(ByRef RetValue As Boolean)
      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
         RtsPDI_Connection_Closed_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If
      RetValue = False
   End Sub

   ''' <summary>
   ''' From OPERATIONAL a closed connection leads into INITIALISING; from INITIALISING it is offered
   ''' to the waiting states.
   ''' </summary>
   Private Sub RtsPDI_Connection_Closed_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL Then
         'Exit state: OPERATIONAL
         RtsExit_OPERATIONAL()
         'Setting a final state into the transition call is when the transition is taken
         'fwk/utils/properties/picture => false
         'Entering state: WAITING_FOR_PDI_OR_MAINTENANCE
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "473a171b-c9aa-4c91-a99a-887b1b93c31b", 0, SimPrimitives.NullString)
         ' Enters INITIALISING and the waiting state directly, not through
         ' RtsDefault_INITIALISING, so this route has no D20in_Con_MDM_Used test and sends no
         ' Ready_For_PDI_Connection.
         RtsEnter_INITIALISING()
         RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
         RetValue = True
         Exit Sub
      End If

      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
         'Test to see if sub-states can take this event
         RtsPDI_Connection_Closed_In_INITIALISING(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If

      RetValue = False
   End Sub


   ''' <summary>
   ''' A connection closed while waiting for the PDI drops back to WAITING_FOR_PDI_OR_MAINTENANCE;
   ''' the other waiting states ignore it.
   ''' </summary>
   Private Sub RtsPDI_Connection_Closed_In_INITIALISING(ByRef RetValue As Boolean)
      If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI Then
         'Exit state: WAITING_FOR_PDI
         RtsExit_WAITING_FOR_PDI()
         'Setting a final state into the transition call is when the transition is taken
         'fwk/utils/properties/picture => false
         'Entering state: WAITING_FOR_PDI_OR_MAINTENANCE
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "a97b9517-ed0f-4919-8e99-6276491c4535", 0, SimPrimitives.NullString)
         RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
         RetValue = True
         Exit Sub
      End If

      RetValue = False
   End Sub


   ''' <summary>
   ''' Releases outside the powered state are ignored.
   ''' </summary>
   Private Sub RtsPDI_Released_For_Maintenance_In_F_EST_EfeS(ByRef RetValue As Boolean)
      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
         RtsPDI_Released_For_Maintenance_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If
      RetValue = False
   End Sub

   ''' <summary>
   ''' From OPERATIONAL the release chooses by the latched D20in_Con_MDM_Used value. True leads to
   ''' WAITING_FOR_DATA_UPDATE; false leads to WAITING_FOR_NO_MAINTENANCE_TIMEOUT and its timer.
   ''' INITIALISING is entered before the waiting state, so the inner field has its parent set.
   ''' </summary>
   Private Sub RtsPDI_Released_For_Maintenance_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL Then
         If D20in_Con_MDM_Used.GetLatchedValue() Then
            'Exit state: OPERATIONAL
            RtsExit_OPERATIONAL()
            'Setting a final state into the transition call is when the transition is taken
            'Entering Transition into state WAITING_FOR_DATA_UPDATE
            'maintenance operation
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "ae3d2804-4155-4ec9-afa6-02693ad93949", 0, SimPrimitives.NullString)
            RtsEnter_INITIALISING()
            RtsEnter_WAITING_FOR_DATA_UPDATE()
            RetValue = True
            Exit Sub
         ElseIf Not (D20in_Con_MDM_Used.GetLatchedValue()) Then
            'Exit state: OPERATIONAL
            RtsExit_OPERATIONAL()
            'Setting a final state into the transition call is when the transition is taken
            'fwk/utils/properties/picture => false
            'Entering state: WAITING_FOR_NO_MAINTENANCE_TIMEOUT
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "ec3f3514-00aa-4534-b62e-d8054101e8c6", 0, SimPrimitives.NullString)
            RtsEnter_INITIALISING()
            RtsEnter_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
            RetValue = True
            Exit Sub
         End If
      End If

      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
         'Test to see if sub-states can take this event
         RtsPDI_Released_For_Maintenance_In_INITIALISING(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If

      RetValue = False
   End Sub


   ''' <summary>
   ''' Same choice as from OPERATIONAL, but INITIALISING stays entered and only the waiting state
   ''' changes.
   ''' </summary>
   Private Sub RtsPDI_Released_For_Maintenance_In_INITIALISING(ByRef RetValue As Boolean)
      If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI Then
         If Not (D20in_Con_MDM_Used.GetLatchedValue()) Then
            'Exit state: WAITING_FOR_PDI
            RtsExit_WAITING_FOR_PDI()
            'Setting a final state into the transition call is when the transition is taken
            'fwk/utils/properties/picture => false
            'Entering state: WAITING_FOR_NO_MAINTENANCE_TIMEOUT
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "330ff409-3745-4053-bc57-c666d0e9391a", 0, SimPrimitives.NullString)
            RtsEnter_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
            RetValue = True
            Exit Sub
         ElseIf D20in_Con_MDM_Used.GetLatchedValue() Then
            'Exit state: WAITING_FOR_PDI
            RtsExit_WAITING_FOR_PDI()
            'Setting a final state into the transition call is when the transition is taken
            'fwk/utils/properties/picture => false
            'Entering state: WAITING_FOR_DATA_UPDATE
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "c3e7461a-5ae4-487c-904c-aca630502787", 0, SimPrimitives.NullString)
            RtsEnter_WAITING_FOR_DATA_UPDATE()
            RetValue = True
            Exit Sub
         End If
      End If

      RetValue = False
   End Sub


   ''' <summary>
   ''' Resets outside the powered state are ignored.
   ''' </summary>
   Private Sub RtsMDM_Triggered_Reset_In_F_EST_EfeS(ByRef RetValue As Boolean)
      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
         RtsMDM_Triggered_Reset_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If
      RetValue = False
   End Sub

   ''' <summary>
   ''' Only FALLBACK_MODE reacts, going back to BOOTING; this transition sends nothing.
   ''' </summary>
   Private Sub RtsMDM_Triggered_Reset_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE Then
         'Exit state: FALLBACK_MODE
         RtsExit_FALLBACK_MODE()
         'Setting a final state into the transition call is when the transition is taken
         'fwk/utils/properties/picture => false
         'Entering state: BOOTING
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "da634edf-c236-4231-8ff3-a8d6b1a8d805", 0, SimPrimitives.NullString)
         RtsEnter_BOOTING()
         RetValue = True
         Exit Sub
      End If

      RetValue = False
   End Sub

   ''' <summary>
   ''' Reboot requests outside the powered state are ignored.
   ''' </summary>
   Private Sub RtsReboot_Required_In_F_EST_EfeS(ByRef RetValue As Boolean)
      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
         RtsReboot_Required_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If
      RetValue = False
   End Sub

   ''' <summary>
   ''' With D20in_Con_MDM_Used false the event is not taken. With it true, any waiting state is left
   ''' through RtsExit_INITIALISING, so a running no-maintenance timer stops too.
   ''' </summary>
   Private Sub RtsReboot_Required_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
         If D20in_Con_MDM_Used.GetLatchedValue() Then
            'Exit state: INITIALISING
            RtsExit_INITIALISING()
            'Setting a final state into the transition call is when the transition is taken
            'fwk/utils/properties/picture => false
            'Entering state: BOOTING
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "7a98a3f2-36de-4d09-9aa9-2b4a360367d9", 0, SimPrimitives.NullString)
            'fwk/sysobject/effects/action
            p2inout.SendEvent(New NotReady_For_PDI_Connection())
            RtsEnter_BOOTING()
            RetValue = True
            Exit Sub
         End If
      End If

      RetValue = False
   End Sub

   ''' <summary>
   ''' The four routing levels for Data_Update_Finished pass the event inwards only while the
   ''' machine is in INITIALISING.
   ''' </summary>
   Private Sub RtsData_Update_Finished_In_F_EST_EfeS(ByRef RetValue As Boolean)
      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
         RtsData_Update_Finished_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If
      RetValue = False
   End Sub

   Private Sub RtsData_Update_Finished_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
         'Test to see if sub-states can take this event
         RtsData_Update_Finished_In_INITIALISING(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If

      RetValue = False
   End Sub


   ''' <summary>
   ''' Ending the data update opens the way for a PDI connection: Ready_For_PDI_Connection is sent
   ''' before WAITING_FOR_PDI_OR_MAINTENANCE is entered.
   ''' </summary>
   Private Sub RtsData_Update_Finished_In_INITIALISING(ByRef RetValue As Boolean)
      If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE Then
         'Exit state: WAITING_FOR_DATA_UPDATE
         RtsExit_WAITING_FOR_DATA_UPDATE()
         'Setting a final state into the transition call is when the transition is taken
         'fwk/utils/properties/picture => false
         'Entering state: WAITING_FOR_PDI_OR_MAINTENANCE
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "0f4ebd90-6d2b-494b-a7ea-9b37573463d0", 0, SimPrimitives.NullString)
         'fwk/sysobject/effects/action
         p2inout.SendEvent(New Ready_For_PDI_Connection())
         RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
         RetValue = True
         Exit Sub
      End If

      RetValue = False
   End Sub


   ''' <summary>
   ''' Established connections count only inside INITIALISING; in OPERATIONAL and the other states
   ''' the event is dropped.
   ''' </summary>
   Private Sub RtsPDI_Connection_Established_In_F_EST_EfeS(ByRef RetValue As Boolean)
      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
         RtsPDI_Connection_Established_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If
      RetValue = False
   End Sub

   Private Sub RtsPDI_Connection_Established_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
         'Test to see if sub-states can take this event
         RtsPDI_Connection_Established_In_INITIALISING(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If

      RetValue = False
   End Sub


   ''' <summary>
   ''' Leaves the whole INITIALISING state, not just WAITING_FOR_PDI, because the target OPERATIONAL
   ''' is a sibling of INITIALISING; the inner field becomes NotIn.
   ''' </summary>
   Private Sub RtsPDI_Connection_Established_In_INITIALISING(ByRef RetValue As Boolean)
      If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI Then
         'Exit state: INITIALISING
         RtsExit_INITIALISING()
         'Setting a final state into the transition call is when the transition is taken
         'fwk/utils/properties/picture => false
         'Entering state: OPERATIONAL
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "af8b8404-ed40-45bc-9476-b2deb6477512", 0, SimPrimitives.NullString)
         RtsEnter_OPERATIONAL()
         RetValue = True
         Exit Sub
      End If
      RetValue = False
   End Sub


   ''' <summary>
   ''' The maintenance command is routed inwards only while the machine is in INITIALISING.
   ''' </summary>
   Private Sub RtsMDM_Commanded_Maintenance_In_F_EST_EfeS(ByRef RetValue As Boolean)
      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
         RtsMDM_Commanded_Maintenance_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If
      RetValue = False
   End Sub

   Private Sub RtsMDM_Commanded_Maintenance_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
         'Test to see if sub-states can take this event
         RtsMDM_Commanded_Maintenance_In_INITIALISING(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If

      RetValue = False
   End Sub


   ''' <summary>
   ''' Without MDM use the command is ignored, even in this state.
   ''' </summary>
   Private Sub RtsMDM_Commanded_Maintenance_In_INITIALISING(ByRef RetValue As Boolean)
      If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE Then
         If D20in_Con_MDM_Used.GetLatchedValue() Then
            'Exit state: WAITING_FOR_PDI_OR_MAINTENANCE
            RtsExit_WAITING_FOR_PDI_OR_MAINTENANCE()
            'Setting a final state into the transition call is when the transition is taken
            'Entering state: WAITING_FOR_DATA_UPDATE
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "db6a653a-7a2e-41f6-914a-8c886920a172", 0, SimPrimitives.NullString)
            RtsEnter_WAITING_FOR_DATA_UPDATE()
            RetValue = True
            Exit Sub
         End If
      End If
      RetValue = False
   End Sub

   ''' <summary>
   ''' A started connection is routed inwards only while the machine is in INITIALISING.
   ''' </summary>
   Private Sub RtsPDI_Connection_Started_In_F_EST_EfeS(ByRef RetValue As Boolean)
      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
         RtsPDI_Connection_Started_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If
      RetValue = False
   End Sub

   Private Sub RtsPDI_Connection_Started_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
         'Test to see if sub-states can take this event
         RtsPDI_Connection_Started_In_INITIALISING(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If

      RetValue = False
   End Sub


   ''' <summary>
   ''' A started PDI connection narrows the wait to WAITING_FOR_PDI; no notice is sent.
   ''' </summary>
   Private Sub RtsPDI_Connection_Started_In_INITIALISING(ByRef RetValue As Boolean)
      If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE Then
         'Exit state: WAITING_FOR_PDI_OR_MAINTENANCE
         RtsExit_WAITING_FOR_PDI_OR_MAINTENANCE()
         'Setting a final state into the transition call is when the transition is taken
         'Entering state: WAITING_FOR_PDI
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "8dd92748-343c-41a9-9e07-5d83a02cb59b", 0, SimPrimitives.NullString)
         RtsEnter_WAITING_FOR_PDI()
         RetValue = True
         Exit Sub
      End If
      RetValue = False
   End Sub

   ''' <summary>
   ''' The expiry is routed like a queued event; if the machine has left the waiting state in the
   ''' meantime, it is dropped.
   ''' </summary>
   Private Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_F_EST_EfeS(ByRef RetValue As Boolean)
      If RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED Then
         RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If
      RetValue = False
   End Sub
   Private Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
      If RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING Then
         'Test to see if sub-states can take this event
         RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_INITIALISING(RetValue)
         If RetValue Then
            RetValue = True
            Exit Sub
         End If
      End If

      RetValue = False
   End Sub

   ''' <summary>
   ''' When the no-maintenance time runs out, PDI readiness is offered again:
   ''' Ready_For_PDI_Connection is sent and WAITING_FOR_PDI_OR_MAINTENANCE is entered. The exit also
   ''' stops the timer.
   ''' </summary>
   Private Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_INITIALISING(ByRef RetValue As Boolean)
      If RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT Then
         'Exit state: WAITING_FOR_NO_MAINTENANCE_TIMEOUT
         RtsExit_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
         'Setting a final state into the transition call is when the transition is taken
         'Entering state: WAITING_FOR_PDI_OR_MAINTENANCE
         SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.Transition, "40f4427f-5e71-4557-a959-891339ccee9d", 0, SimPrimitives.NullString)
         'fwk/sysobject/effects/action
         p2inout.SendEvent(New Ready_For_PDI_Connection())
         RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
         RetValue = True
         Exit Sub
      End If
      RetValue = False
   End Sub

   ''' <summary>
   ''' Leaf exit: only records the state in OperatedStates, so a state just left cannot be the
   ''' source of another change transition in the same pass.
   ''' </summary>
   Private Sub RtsExitSSOf_NO_OPERATING_VOLTAGE()
      If Not OperatedStates.Contains("48d2e301-6c43-4f1e-82ec-35deaeb2d862|") Then OperatedStates = OperatedStates & "48d2e301-6c43-4f1e-82ec-35deaeb2d862|"
   End Sub

   ''' <summary>
   ''' Composite exit: records the state, leaves whichever nested state is active, then sets the
   ''' nested field to NotIn. Example: in OPERATIONAL, a Power_Off edge leaves
   ''' OPERATING_VOLTAGE_SUPPLIED; that leaves OPERATIONAL and sets the middle field to NotIn before
   ''' NO_OPERATING_VOLTAGE is entered.
   ''' </summary>
   Private Sub RtsExitSSOf_OPERATING_VOLTAGE_SUPPLIED()
      If Not OperatedStates.Contains("da616023-5253-4e05-b886-1b1bb3e7a15e|") Then OperatedStates = OperatedStates & "da616023-5253-4e05-b886-1b1bb3e7a15e|"
      Select Case RtsCurrent_OPERATING_VOLTAGE_SUPPLIED
         Case RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING
            RtsExit_BOOTING() ' Exit state BOOTING

         Case RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL
            RtsExit_OPERATIONAL() ' Exit state OPERATIONAL

         Case RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE
            RtsExit_FALLBACK_MODE() ' Exit state FALLBACK_MODE

         Case RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING
            RtsExit_INITIALISING() ' Exit state INITIALISING

      End Select
      ' After this the middle field no longer names a nested state, so event routing into the
      ' powered state finds nothing until a new nested state is entered.
      RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_NotIn_OPERATING_VOLTAGE_SUPPLIED
   End Sub
   Private Sub RtsExitSSOf_BOOTING()
      If Not OperatedStates.Contains("584378e8-56e4-4e55-95b6-e6ab3b8cb2d9|") Then OperatedStates = OperatedStates & "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9|"
   End Sub

   Private Sub RtsExitSSOf_OPERATIONAL()
      If Not OperatedStates.Contains("a4636040-14bc-476e-ad26-646acfd7b1e2|") Then OperatedStates = OperatedStates & "a4636040-14bc-476e-ad26-646acfd7b1e2|"
   End Sub

   Private Sub RtsExitSSOf_FALLBACK_MODE()
      If Not OperatedStates.Contains("27b5cf4a-4264-49c1-a4de-bb0da190439b|") Then OperatedStates = OperatedStates & "27b5cf4a-4264-49c1-a4de-bb0da190439b|"
   End Sub
   ''' <summary>
   ''' Same as the composite exit above, one level down. Leaving WAITING_FOR_NO_MAINTENANCE_TIMEOUT
   ''' here is what stops the timer when INITIALISING is left as a whole.
   ''' </summary>
   Private Sub RtsExitSSOf_INITIALISING()
      If Not OperatedStates.Contains("97fddfbe-c29c-49ad-bc52-e3f5344cc678|") Then OperatedStates = OperatedStates & "97fddfbe-c29c-49ad-bc52-e3f5344cc678|"
      Select Case RtsCurrent_INITIALISING
         Case RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE
            RtsExit_WAITING_FOR_DATA_UPDATE() ' Exit state WAITING_FOR_DATA_UPDATE

         Case RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI
            RtsExit_WAITING_FOR_PDI()         ' Exit state WAITING_FOR_PDI

         Case RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE
            RtsExit_WAITING_FOR_PDI_OR_MAINTENANCE()         ' Exit state WAITING_FOR_PDI_OR_MAINTENANCE
         Case RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT
            RtsExit_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()         ' Exit state WAITING_FOR_NO_MAINTENANCE_TIMEOUT


      End Select
      RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_NotIn_INITIALISING
   End Sub

   Private Sub RtsExitSSOf_WAITING_FOR_DATA_UPDATE()
      If Not OperatedStates.Contains("55f58d21-99c3-47dc-864d-0ad4cb189745|") Then OperatedStates = OperatedStates & "55f58d21-99c3-47dc-864d-0ad4cb189745|"
   End Sub
   Private Sub RtsExitSSOf_WAITING_FOR_PDI()
      If Not OperatedStates.Contains("f54cc688-486a-4a44-b544-db367429a879|") Then OperatedStates = OperatedStates & "f54cc688-486a-4a44-b544-db367429a879|"
   End Sub

   Private Sub RtsExitSSOf_WAITING_FOR_PDI_OR_MAINTENANCE()
      If Not OperatedStates.Contains("11146d81-ef08-452c-85fc-133b181b8586|") Then OperatedStates = OperatedStates & "11146d81-ef08-452c-85fc-133b181b8586|"
   End Sub

   Private Sub RtsExitSSOf_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
      If Not OperatedStates.Contains("0f0b2e27-8057-43d0-a442-6c015c8c4f95|") Then OperatedStates = OperatedStates & "0f0b2e27-8057-43d0-a442-6c015c8c4f95|"
   End Sub

   '***************************************************************************
   '* Runtime
   '***************************************************************************
   Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)

      ' Upper limit on the returned time-to-live; the timer can only shorten it.
      Dim LocalTTL As SMSupport.Duration = CType(10000.0, SMSupport.Duration)
      CurrentTime = NewCurrentTime

      ' Advances the timer to the new time. An elapsed timer is stopped and its expiry is
      ' processed at once, inside this step.
      RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1.TStep(CurrentTime)
      If (RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1.HasElapsed()) Then
         RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1.TStop()
         RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_CallBack(Me)
      End If
      ' The smaller of 10000 and the timer's remaining time, which tells the caller how long it
      ' may wait before the next step.
      LocalTTL = SMSupport.Duration.MinOf(LocalTTL, RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1.TimeToLive())

      TTL = LocalTTL
   End Sub

   ''' <summary>
   ''' One simulation step in a fixed order: start the machine if needed, drain queued messages,
   ''' advance time and the timer, then check input edges. Queued messages therefore act before the
   ''' time update, and change triggers see the states those messages produced.
   ''' </summary>
   Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
      Dim Started As Boolean

      ' On the first call, RtsRunToCompletion repeats until nothing more fires; that takes the
      ' initial transition into NO_OPERATING_VOLTAGE.
      If Not (SMStarted) Then
         'To Start the State Machine is to execute the Default Entries
         Started = True
         While (Started)
            RtsRunToCompletion(Started)
         End While
         SMStarted = True
      End If
      ' Process all the Events queued.
      GetQueue().DispatchAllExisting(Me)

      ' SMStep updates CurrentTime and may fire the timer expiry before the input edges are
      ' checked.
      SMStep(CurrentTime, TTL)
      RunChangeEvents()
   End Sub
   ''' <summary>
   ''' Detects rising edges on the pulsed input ports and takes the matching transitions. A first
   ''' pass sets all edge flags and calls RtsRunToCompletion ten times, once per trigger. Then,
   ''' while any input port reports more values through DecrementInPorts, each edge that is still
   ''' set is replayed on its own. This method does not take RtsBusy.
   ''' </summary>
   Public Sub RunChangeEvents()
      Const ChangeEventsActive As Boolean = True

      ' Temporary variable to be processed inside Run To Completion
      Dim RtsTrxStarted As Boolean = False

      ' EvalTrigger marks an edge only when the input is true now and was false at the previous
      ' call. Reset and SIL_Not_Fulfilled each feed three flags, one for every state they can
      ' leave.
      Dim ExprValue8 As Boolean = T3in_Reset.GetLatchedValue()
      ChgFlg8 = EvalTrigger(ExprValue8, ChgFlgLast8)

      Dim ExprValue5 As Boolean = T7in_Invalid_Or_Missing_Basic_Data.GetLatchedValue()
      ChgFlg5 = EvalTrigger(ExprValue5, ChgFlgLast5)

      Dim ExprValue2 As Boolean = T2in_Power_Off_Detected.GetLatchedValue()
      ChgFlg2 = EvalTrigger(ExprValue2, ChgFlgLast2)

      Dim ExprValue4 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
      ChgFlg4 = EvalTrigger(ExprValue4, ChgFlgLast4)

      Dim ExprValue3 As Boolean = T4in_Booted.GetLatchedValue()
      ChgFlg3 = EvalTrigger(ExprValue3, ChgFlgLast3)

      Dim ExprValue1 As Boolean = T1in_Power_On_Detected.GetLatchedValue()
      ChgFlg1 = EvalTrigger(ExprValue1, ChgFlgLast1)

      Dim ExprValue9 As Boolean = T3in_Reset.GetLatchedValue()
      ChgFlg9 = EvalTrigger(ExprValue9, ChgFlgLast9)

      Dim ExprValue10 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
      ChgFlg10 = EvalTrigger(ExprValue10, ChgFlgLast10)

      Dim ExprValue7 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
      ChgFlg7 = EvalTrigger(ExprValue7, ChgFlgLast7)

      Dim ExprValue6 As Boolean = T3in_Reset.GetLatchedValue()
      ChgFlg6 = EvalTrigger(ExprValue6, ChgFlgLast6)

      ' Ten separate calls, one per trigger, because each call takes at most one transition.
      ' Example: in NO_OPERATING_VOLTAGE with Power_On and Booted edges together, the first call
      ' reaches BOOTING. The later calls skip the Booted trigger because BOOTING is already in
      ' OperatedStates.
      OperatedStates = ""
      ' Run Initial transaction 7
      RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)

      ' Run Initial transaction 6
      RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)

      ' Run Initial transaction 2
      RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)

      ' Run Initial transaction 1
      RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)

      ' Run Initial transaction 10
      RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)

      ' Run Initial transaction 4
      RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)

      ' Run Initial transaction 3
      RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)

      ' Run Initial transaction 0
      RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)

      ' Run Initial transaction 9
      RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)

      ' Run Initial transaction 5
      RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)

      ' Update the last value of the expr
      ChgFlgLast8 = ExprValue8
      ' Last values are stored only after all ten calls, so every trigger in this pass is compared
      ' with the same previous sample.
      ChgFlgLast5 = ExprValue5
      ChgFlgLast2 = ExprValue2
      ChgFlgLast4 = ExprValue4
      ChgFlgLast3 = ExprValue3
      ChgFlgLast1 = ExprValue1
      ChgFlgLast9 = ExprValue9
      ChgFlgLast10 = ExprValue10
      ChgFlgLast7 = ExprValue7
      ChgFlgLast6 = ExprValue6

      ' Repeats while DecrementInPorts reports that at least one input port had more to give. Each
      ' pass compares the ports read with the mask on and with it off.
      While (DecrementInPorts())
         ' Mask InPorts
         MaskInPorts(True)
         ' Values read with every input port masked.
         Dim ExprValue8_Latched As Boolean = T3in_Reset.GetLatchedValue()
         Dim ExprValue5_Latched As Boolean = T7in_Invalid_Or_Missing_Basic_Data.GetLatchedValue()
         Dim ExprValue2_Latched As Boolean = T2in_Power_Off_Detected.GetLatchedValue()
         Dim ExprValue4_Latched As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
         Dim ExprValue3_Latched As Boolean = T4in_Booted.GetLatchedValue()
         Dim ExprValue1_Latched As Boolean = T1in_Power_On_Detected.GetLatchedValue()
         Dim ExprValue9_Latched As Boolean = T3in_Reset.GetLatchedValue()
         Dim ExprValue10_Latched As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
         Dim ExprValue7_Latched As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
         Dim ExprValue6_Latched As Boolean = T3in_Reset.GetLatchedValue()

         'bind the functions at start (Inport mask replaces should be false)
         MaskInPorts(False)
         ' Values read again with the mask removed; the mask stays off for the rest of the pass.
         Dim ExprValue8_Untched As Boolean = T3in_Reset.GetLatchedValue()
         Dim ExprValue5_Untched As Boolean = T7in_Invalid_Or_Missing_Basic_Data.GetLatchedValue()
         Dim ExprValue2_Untched As Boolean = T2in_Power_Off_Detected.GetLatchedValue()
         Dim ExprValue4_Untched As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
         Dim ExprValue3_Untched As Boolean = T4in_Booted.GetLatchedValue()
         Dim ExprValue1_Untched As Boolean = T1in_Power_On_Detected.GetLatchedValue()
         Dim ExprValue9_Untched As Boolean = T3in_Reset.GetLatchedValue()
         Dim ExprValue10_Untched As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
         Dim ExprValue7_Untched As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()
         Dim ExprValue6_Untched As Boolean = T3in_Reset.GetLatchedValue()

         ' Snapshot of the flags before the blocks below overwrite them, so every block tests the
         ' flags as they stood at the start of the pass. A block that fires leaves only its own
         ' flag set, and the next pass starts from that. If nothing fired, the flags stay as they
         ' were.
         Dim ChgFlg8Current As Boolean = ChgFlg8
         Dim ChgFlg5Current As Boolean = ChgFlg5
         Dim ChgFlg2Current As Boolean = ChgFlg2
         Dim ChgFlg4Current As Boolean = ChgFlg4
         Dim ChgFlg3Current As Boolean = ChgFlg3
         Dim ChgFlg1Current As Boolean = ChgFlg1
         Dim ChgFlg9Current As Boolean = ChgFlg9
         Dim ChgFlg10Current As Boolean = ChgFlg10
         Dim ChgFlg7Current As Boolean = ChgFlg7
         Dim ChgFlg6Current As Boolean = ChgFlg6
         ' A trigger is replayed when it had an edge and its input reads true unmasked but false
         ' masked. Only its own flag stays true, so RtsRunToCompletion can take no other change
         ' transition. OperatedStates is cleared so the source state is not blocked.
         If ChgFlg8Current And (ExprValue8_Untched And Not ExprValue8_Latched) Then ' Change Event | Reset | 3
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
            ' Run Change Transition 8
            RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
         End If

         ' Same replay for Invalid_Or_Missing_Basic_Data, which can leave only BOOTING.
         If ChgFlg5Current And (ExprValue5_Untched And Not ExprValue5_Latched) Then ' Change Event | Invalid_Or_Missing_Basic_Data | 7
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
            ' Run Change Transition 5
            RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
         End If

         ' Same replay for Power_Off_Detected, which leaves the whole powered state.
         If ChgFlg2Current And (ExprValue2_Untched And Not ExprValue2_Latched) Then ' Change Event | Power_Off_Detected | 2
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
            ' Run Change Transition 2
            RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
         End If

         ' Same replay for SIL_Not_Fulfilled out of BOOTING.
         If ChgFlg4Current And (ExprValue4_Untched And Not ExprValue4_Latched) Then ' Change Event | SIL_Not_Fulfilled | 5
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
            ' Run Change Transition 4
            RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
         End If

         ' Same replay for Booted, which leads from BOOTING into INITIALISING.
         If ChgFlg3Current And (ExprValue3_Untched And Not ExprValue3_Latched) Then ' Change Event | Booted | 4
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
            ' Run Change Transition 3
            RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
         End If

         ' Same replay for Power_On_Detected out of NO_OPERATING_VOLTAGE.
         If ChgFlg1Current And (ExprValue1_Untched And Not ExprValue1_Latched) Then ' Change Event | Power_On_Detected | 1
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
            ' Run Change Transition 1
            RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
         End If

         ' Same replay for Reset out of INITIALISING.
         If ChgFlg9Current And (ExprValue9_Untched And Not ExprValue9_Latched) Then ' Change Event | Reset | 3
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
            ' Run Change Transition 9
            RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
         End If

         ' Same replay for SIL_Not_Fulfilled out of INITIALISING.
         If ChgFlg10Current And (ExprValue10_Untched And Not ExprValue10_Latched) Then ' Change Event | SIL_Not_Fulfilled | 5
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
            ' Run Change Transition 10
            RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
         End If

         ' Same replay for SIL_Not_Fulfilled out of OPERATIONAL.
         If ChgFlg7Current And (ExprValue7_Untched And Not ExprValue7_Latched) Then ' Change Event | SIL_Not_Fulfilled | 5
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
            ' Run Change Transition 7
            RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
         End If

         ' Same replay for Reset out of OPERATIONAL.
         If ChgFlg6Current And (ExprValue6_Untched And Not ExprValue6_Latched) Then ' Change Event | Reset | 3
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
            ' Run Change Transition 6
            RtsRunToCompletion(RtsTrxStarted, ChangeEventsActive)
         End If

      End While

      ' Every edge flag ends false; the next call works them out again from the inputs.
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
   ''' Gate for change transitions. It returns true only when change events are being checked, the
   ''' state id plus a pipe is not in OperatedStates, and the trigger flag is set. Event handlers
   ''' pass false, so no change transition can fire inside them.
   ''' </summary>
   Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
      Dim RetValue As Boolean = False

      If ChangeEventActive Then
         If Not (OperatedStates.Contains(ThisState + "|")) Then
            If ExprValue Then
               RetValue = True
            End If
         End If
      End If
      Return RetValue
   End Function

   ''' <summary>
   ''' Rising-edge test: now true and before false gives true; every other pair gives false.
   ''' </summary>
   Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
      Dim RetValue As Boolean = False
      If ExprValue And Not LastExprValue Then
         RetValue = True
      End If
      Return RetValue
   End Function


   ''' <summary>
   ''' VB's Or evaluates both operands, so each port's Decrement runs on every call, even after one
   ''' has returned true; the result is true if any of them did.
   ''' </summary>
   Public Function DecrementInPorts() As Boolean
      Dim RetValue As Boolean = False
      RetValue = RetValue Or D20in_Con_MDM_Used.Decrement()
      RetValue = RetValue Or D21in_Con_tmax_No_Maintenance.Decrement()
      RetValue = RetValue Or T1in_Power_On_Detected.Decrement()
      RetValue = RetValue Or T2in_Power_Off_Detected.Decrement()
      RetValue = RetValue Or T3in_Reset.Decrement()
      RetValue = RetValue Or T4in_Booted.Decrement()
      RetValue = RetValue Or T5in_SIL_Not_Fulfilled.Decrement()
      RetValue = RetValue Or T7in_Invalid_Or_Missing_Basic_Data.Decrement()
      Return RetValue
   End Function

   ''' <summary>
   ''' Applies the same mask setting to every input port, including the two configuration ports read
   ''' by the transitions.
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


   '==============================================================
   '============== SySim Framework Staff =========================
   '==============================================================

#Region " SySim Framework Staff "


   '==============================================================
   '============== Input Ports Declarations ======================
   '==============================================================
   Protected T1in_Power_On_Detected As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
   ''' <summary>
   ''' Pulsed inputs that RunChangeEvents samples through GetLatchedValue; a rising edge on any of
   ''' them is a change trigger.
   ''' </summary>
   Protected T2in_Power_Off_Detected As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
   Protected T3in_Reset As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
   Protected T4in_Booted As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
   Protected T5in_SIL_Not_Fulfilled As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
   Protected T7in_Invalid_Or_Missing_Basic_Data As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

   '==============================================================
   '===================== Output Ports Declarations ==============
   '==============================================================
   Protected d51out_EST_EfeS_State As SySimFWK.OOutputPort(Of String)

   '==============================================================
   '============== Properties Declarations======================
   '==============================================================
   Protected D20in_Con_MDM_Used As SySimFWK.OInputPort(Of Boolean)
   ''' <summary>
   ''' Shows the active INITIALISING waiting state by name, or unknown until INITIALISING is first
   ''' entered.
   ''' </summary>
   Protected d52out_EST_EfeS_init_SubState As SySimFWK.OOutputPort(Of String)

   '==============================================================
   '============== Input/Output Ports Declarations ===============
   '==============================================================
   Protected p2inout As SySimFWK.OInputOutputPort(Of EST_SCI_GEN)
   ''' <summary>
   ''' p2inout carries the PDI readiness notices; p3inout carries the maintenance and data-update
   ''' notices.
   ''' </summary>
   Protected p3inout As SySimFWK.OInputOutputPort(Of EST_SMI_GEN)

   '==============================================================
   '============== Properties Declarations=======================
   '==============================================================
   Protected D21in_Con_tmax_No_Maintenance As SySimFWK.OInputPort(Of Integer)
   ''' <summary>
   ''' Converter type for this machine; it adds nothing to its base class.
   ''' </summary>
   Public Class TypeConverter
      Inherits SMSupport.TypeConverterBase
      Public Sub New()
         MyBase.New()
      End Sub
   End Class

#End Region
End Class
End Namespace

' Runs a three-level state machine: a top level (no voltage or voltage supplied), the BOOTING,
' INITIALISING, OPERATIONAL and FALLBACK_MODE states inside voltage supplied, and four waiting
' states inside INITIALISING. Queued messages reach the public Rts* handlers through the nested
' queue. Each handler takes at most one message transition while holding RtsBusy. RunChangeEvents
' turns rising edges on the T* input ports into change-event transitions. SMQueueStep fixes the
' order of each cycle: the one-time initial step, then queued messages, then the timer, then
' change events. Entered states are reported to the simulation core, and most of them write their
' name to an output port.
Imports System.ComponentModel

Namespace NEW_LS_Components
''' <summary>
''' ToolboxItem(False) keeps the class out of the designer toolbox. Each instance holds one
''' current-state field per nesting level. The exit methods keep a rule: a lower-level field is
''' NotIn_* whenever its parent state is inactive.
''' </summary>
<ToolboxItem(False)> _
Public Class F_EST_EfeS

  Implements SMSupport.SMQueued
  ''' <summary>
  ''' NotIn_F_EST_EfeS is the top-level value before the first step. RtsRunToCompletion changes it
  ''' to NO_OPERATING_VOLTAGE without any guard. Only the three named values are ever compared
  ''' against; the numeric values are never used in arithmetic.
  ''' </summary>
  Public Enum RtsF_EST_EfeS_States
    RtsF_EST_EfeS_States_NO_OPERATING_VOLTAGE = 0
    RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED = 1
    RtsF_EST_EfeS_States_NotIn_F_EST_EfeS = 2
  End Enum
  ''' <summary>
  ''' The NotIn value is written by SMGInitialize and by RtsExitSSOf_OPERATING_VOLTAGE_SUPPLIED.
  ''' Every transition guard that tests this field therefore fails while the top level is
  ''' NO_OPERATING_VOLTAGE.
  ''' </summary>
  Public Enum RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States
    RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING = 0
    RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL = 1
    RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE = 2
    RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING = 3
    RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_NotIn_OPERATING_VOLTAGE_SUPPLIED = 4
  End Enum
  ''' <summary>
  ''' The NotIn value is written by SMGInitialize and by RtsExitSSOf_INITIALISING. The message
  ''' transitions inside INITIALISING all test this field, so a caller that enters INITIALISING must
  ''' also enter one of its four waiting states.
  ''' </summary>
  Public Enum RtsF_EST_EfeSINITIALISING_States
    RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE = 0
    RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI = 1
    RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE = 2
    RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT = 3
    RtsF_EST_EfeSINITIALISING_States_NotIn_INITIALISING = 4
  End Enum

  ''' <summary>
  ''' These three fields are read by every guard in the class. They are written only by the
  ''' RtsEnter_* methods, the two composite RtsExitSSOf_* methods, SMGInitialize and
  ''' RtsSetAttributeValue.
  ''' </summary>
  Dim RtsCurrent_F_EST_EfeS As RtsF_EST_EfeS_States
  Dim RtsCurrent_OPERATING_VOLTAGE_SUPPLIED As RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States
  Dim RtsCurrent_INITIALISING As RtsF_EST_EfeSINITIALISING_States
  ''' <summary>
  ''' The timer is started on entry to WAITING_FOR_NO_MAINTENANCE_TIMEOUT. It is stopped on exit
  ''' from that state or on expiry. SMStep advances and polls it once per step.
  ''' </summary>
  Dim RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1 As SMSupport.RtsTimer
  ''' <summary>
  ''' The semaphore is created and held during SMGInitialize. Every public event handler and the
  ''' timer handler also hold it, from the message transition through the end of its
  ''' run-to-completion loop.
  ''' </summary>
  Dim RtsBusy As SMSupport.RtsSemaphore
  ''' <summary>
  ''' Each ChgFlgN/ChgFlgLastN pair serves one change-event transition in RtsRunToCompletion.
  ''' ChgFlgN is true during a sweep when its input reads true now and read false at the previous
  ''' sweep. ChgFlgLastN holds that previous reading. Inputs used by several transitions get
  ''' separate pairs: T3in_Reset feeds 6, 8 and 9, and T5in_SIL_Not_Fulfilled feeds 4, 7 and 10.
  ''' </summary>
  Dim ChgFlgLast8 As Boolean
  Dim ChgFlg8 As Boolean
  Dim ChgFlgLast5 As Boolean
  Dim ChgFlg5 As Boolean
  Dim ChgFlgLast2 As Boolean
  Dim ChgFlg2 As Boolean
  Dim ChgFlgLast4 As Boolean
  Dim ChgFlg4 As Boolean
  Dim ChgFlgLast3 As Boolean
  Dim ChgFlg3 As Boolean
  Dim ChgFlgLast1 As Boolean
  Dim ChgFlg1 As Boolean
  Dim ChgFlgLast9 As Boolean
  Dim ChgFlg9 As Boolean
  Dim ChgFlgLast10 As Boolean
  Dim ChgFlg10 As Boolean
  Dim ChgFlgLast7 As Boolean
  Dim ChgFlg7 As Boolean
  Dim ChgFlgLast6 As Boolean
  Dim ChgFlg6 As Boolean
  Private Const TickDivider As Single = 5 * 0.01

  ''' <summary>
  ''' SMStep updates this time on every call. RtsEnter_WAITING_FOR_NO_MAINTENANCE_TIMEOUT passes it
  ''' to RtsStartTimer, so the timeout is measured from the time of the latest step before entry.
  ''' </summary>
  Private CurrentTime As SMSupport.Time
  '''<summary>
  ''' String identifying all the states and substates entered after the 
  ''' last change event run to completion.
  '''</summary>
  Private OperatedStates As String = ""
  '''<summary>
  ''' True if the state machine has been started (the initial run to completion
  ''' step has been executed.)
  '''</summary>
  Private SMStarted As Boolean
  '''<summary>
  ''' Unit(s) that invoked a triggering event for this step.
  '''</summary>
  Protected Sender As Object

  ''' <summary>
  ''' Maps each queued message's numeric id to the matching public handler of the target instance.
  ''' The message object carries no data that the handlers use.
  ''' </summary>
  Protected Class F_EST_EfeSSMQueue : Inherits SMSupport.SMQueue
    Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
      Dim SM As F_EST_EfeS
      Dim TypedMsg As NEW_LS_Components.PDI_Connection_Closed
      Dim TypedMsg0 As NEW_LS_Components.PDI_Released_For_Maintenance
      Dim TypedMsg1 As NEW_LS_Components.MDM_Triggered_Reset
      Dim TypedMsg2 As NEW_LS_Components.Reboot_Required
      Dim TypedMsg3 As NEW_LS_Components.Data_Update_Finished
      Dim TypedMsg4 As NEW_LS_Components.PDI_Connection_Established
      Dim TypedMsg5 As NEW_LS_Components.MDM_Commanded_Maintenance
      Dim TypedMsg6 As NEW_LS_Components.PDI_Connection_Started

      ' DirectCast throws InvalidCastException if the target is not an F_EST_EfeS. This queue must
      ' therefore only be driven with instances of this class.
      SM = DirectCast(Target, F_EST_EfeS)
      ' Sender is stored before the handler runs, so it is visible throughout the resulting
      ' transitions. It keeps its value until the next dispatched message overwrites it, even for
      ' ids that match no case.
      SM.Sender = Msg.GetSender()
      ' An id that matches no case does nothing beyond setting Sender. No exception is raised.
      Select Case Msg.GetId()
        Case 77
          ' The cast checks that the message object's type agrees with its id; a mismatch throws
          ' InvalidCastException before any handler runs. The typed variable is not passed on,
          ' because the handlers take no arguments.
          TypedMsg = DirectCast(Msg, NEW_LS_Components.PDI_Connection_Closed)
          SM.RtsPDI_Connection_Closed()
        Case 53
          TypedMsg0 = DirectCast(Msg, NEW_LS_Components.PDI_Released_For_Maintenance)
          SM.RtsPDI_Released_For_Maintenance()
        Case 43
          TypedMsg1 = DirectCast(Msg, NEW_LS_Components.MDM_Triggered_Reset)
          SM.RtsMDM_Triggered_Reset()
        Case 73
          TypedMsg2 = DirectCast(Msg, NEW_LS_Components.Reboot_Required)
          SM.RtsReboot_Required()
        Case 45
          TypedMsg3 = DirectCast(Msg, NEW_LS_Components.Data_Update_Finished)
          SM.RtsData_Update_Finished()
        Case 56
          TypedMsg4 = DirectCast(Msg, NEW_LS_Components.PDI_Connection_Established)
          SM.RtsPDI_Connection_Established()
        Case 66
          TypedMsg5 = DirectCast(Msg, NEW_LS_Components.MDM_Commanded_Maintenance)
          SM.RtsMDM_Commanded_Maintenance()
        Case 80
          TypedMsg6 = DirectCast(Msg, NEW_LS_Components.PDI_Connection_Started)
          SM.RtsPDI_Connection_Started()
      End Select
    End Sub
  End Class

  ''' <summary>
  ''' Each instance owns its own queue. GetQueue returns it, and SMQueueStep drains it once per
  ''' step.
  ''' </summary>
  Private TheQueue As New F_EST_EfeSSMQueue
  ''' <summary>
  ''' Each RtsEnter_* method passes this core its state id and a '::'-separated path, e.g.
  ''' OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_PDI. It must be set before the first
  ''' SMQueueStep, because the initial transition already enters NO_OPERATING_VOLTAGE through it.
  ''' </summary>
  Private WithEvents SimCore As SySimFWK.OSimDeviceCore

  ''' <summary>
  ''' The T* ports are read only in RunChangeEvents, through GetLatchedValue as Booleans. Only a
  ''' false-to-true change between sweeps produces a transition; an input held true fires once.
  ''' </summary>
  Protected T1in_Power_On_Detected As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
  Protected T2in_Power_Off_Detected As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
  Protected T3in_Reset As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
  Protected T4in_Booted As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
  Protected T5in_SIL_Not_Fulfilled As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
  Protected T7in_Invalid_Or_Missing_Basic_Data As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
  ''' <summary>
  ''' d51out receives the name of the newly entered top-level or voltage-supplied state, e.g.
  ''' "BOOTING". d52out receives the INITIALISING substate name. d52out is "unknown" after the
  ''' initial transition and keeps its last value once INITIALISING is left, since no exit method
  ''' writes it.
  ''' </summary>
  Protected d51out_EST_EfeS_State As SySimFWK.OOutputPort(Of String)
  ''' <summary>
  ''' D20in is read at the moment each branching transition fires, not cached. True routes the
  ''' machine through WAITING_FOR_DATA_UPDATE. False routes it through the PDI-ready path or the
  ''' no-maintenance timeout.
  ''' </summary>
  Protected D20in_Con_MDM_Used As SySimFWK.OInputPort(Of Boolean)
  Protected d52out_EST_EfeS_init_SubState As SySimFWK.OOutputPort(Of String)
  ''' <summary>
  ''' p2inout receives Ready_For_PDI_Connection and NotReady_For_PDI_Connection. p3inout receives
  ''' EST_Ready_For_Maintenance and Data_Update_Stop. Both are sent synchronously inside
  ''' transitions, before the target state is entered.
  ''' </summary>
  Protected p2inout As SySimFWK.OInputOutputPort(Of EST_SCI_GEN)
  Protected p3inout As SySimFWK.OInputOutputPort(Of EST_SMI_GEN)
  ''' <summary>
  ''' D21in is read only when WAITING_FOR_NO_MAINTENANCE_TIMEOUT is entered, and its value becomes
  ''' the timer length. A later change does not affect a timer that is already running.
  ''' </summary>
  Protected D21in_Con_tmax_No_Maintenence As SySimFWK.OInputPort(Of Integer)

  ''' <summary>
  ''' Runs as the action of the initial transition, before NO_OPERATING_VOLTAGE is entered. It sets
  ''' the substate output to "unknown" so the port has a value before any INITIALISING substate
  ''' exists.
  ''' </summary>
  Public Sub cOp1_init()
    d52out_EST_EfeS_init_SubState.SetValue("unknown")


  End Sub

  ''' <summary>
  ''' Shared bridge that SMStep calls with Me when the timer has elapsed. It runs the instance's
  ''' timer handler, which takes RtsBusy like a message handler does.
  ''' </summary>
  Private Shared Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_CallBack(ByRef pInstance As F_EST_EfeS)
    pInstance.RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1()
  End Sub
  '''<summary>
  ''' Execute the next possible run-to-completion step.
  '''</summary>
  '''<param name="RetValue">Returns true if a transition was traversed.</param>
  '''<param name="ChangeEventsActive">If true, the machine is run to 
  ''' completion only if there is a change event enabled. If false 
  ''' transitions are executed if they are enabled by the current state values,
  ''' as for ordinary state machines.</param>
  Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
    ' Tests candidate transitions in a fixed order, takes the first one enabled, sets RetValue
    ' True and returns. False means nothing was enabled. Substate change events come before the
    ' top-level ones. For example, in BOOTING with both a T4in_Booted edge and a
    ' T2in_Power_Off_Detected edge, one pass goes BOOTING→INITIALISING and a later pass in the
    ' same sweep takes the power-off transition. SavedTriggerID holds the source state id that
    ' SenseTrigger checks.
    Dim SavedTriggerID As String = Nothing

    ' Fires on a T4in_Booted edge (ChgFlg3). It leaves BOOTING and enters INITIALISING through its
    ' default entry, which uses D20in to pick the first waiting state.
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING) Then
      SavedTriggerID = "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9"
      If SenseTrigger(ChgFlg3, ChangeEventsActive, SavedTriggerID) Then
        Call RtsExit_BOOTING()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "5180c282-17be-4c00-8f87-88345df90804", 0, SimSupport.SimPrimitives.NullString)
        Call RtsDefault_INITIALISING()
        RetValue = true
        Return
      End If
    End If

    ' Fires on a T5in_SIL_Not_Fulfilled edge (ChgFlg4). It moves BOOTING to FALLBACK_MODE and
    ' sends no port events.
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING) Then
      SavedTriggerID = "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9"
      If SenseTrigger(ChgFlg4, ChangeEventsActive, SavedTriggerID) Then
        Call RtsExit_BOOTING()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "25a8d0fb-7a48-4d93-8165-36208b292bb6", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_FALLBACK_MODE()
        RetValue = true
        Return
      End If
    End If

    ' Fires on a T7in_Invalid_Or_Missing_Basic_Data edge (ChgFlg5). It has the same effect as the
    ' previous transition but reports a different action id.
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING) Then
      SavedTriggerID = "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9"
      If SenseTrigger(ChgFlg5, ChangeEventsActive, SavedTriggerID) Then
        Call RtsExit_BOOTING()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "d9ef2cde-a46b-4c43-9030-d3c86c4ba0c9", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_FALLBACK_MODE()
        RetValue = True
        Return
      End If
    End If

    ' Fires on a T3in_Reset edge (ChgFlg6) in OPERATIONAL. NotReady_For_PDI_Connection goes out on
    ' p2 after the exit is reported and before BOOTING is entered.
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL) Then
      SavedTriggerID = "a4636040-14bc-476e-ad26-646acfd7b1e2"
      If SenseTrigger(ChgFlg6, ChangeEventsActive, SavedTriggerID) Then
        Call RtsExit_OPERATIONAL()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "4a4e18c4-9802-4412-812e-07b78a8b2898", 0, SimSupport.SimPrimitives.NullString)
        p2inout.SendEvent(New NEW_LS_Components.NotReady_For_PDI_Connection())
        Call RtsEnter_BOOTING()
        RetValue = True
        Return
      End If
    End If

    ' Fires on a T5in_SIL_Not_Fulfilled edge (ChgFlg7) in OPERATIONAL. It withdraws PDI readiness
    ' on p2, then enters FALLBACK_MODE.
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL) Then
      SavedTriggerID = "a4636040-14bc-476e-ad26-646acfd7b1e2"
      If SenseTrigger(ChgFlg7, ChangeEventsActive, SavedTriggerID) Then
        Call RtsExit_OPERATIONAL()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "38781306-21cd-4575-98c5-41e1fe7caa79", 0, SimSupport.SimPrimitives.NullString)
        p2inout.SendEvent(New NEW_LS_Components.NotReady_For_PDI_Connection())
        Call RtsEnter_FALLBACK_MODE()
        RetValue = True
        Return
      End If
    End If

    ' Fires on a T3in_Reset edge (ChgFlg8) in FALLBACK_MODE. It returns to BOOTING with no port
    ' events. The MDM_Triggered_Reset message leads to the same target.
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE) Then
      SavedTriggerID = "27b5cf4a-4264-49c1-a4de-bb0da190439b"
      If SenseTrigger(ChgFlg8, ChangeEventsActive, SavedTriggerID) Then
        Call RtsExit_FALLBACK_MODE()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "e7686964-6df2-4a1c-8fbe-4c853eb72e48", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_BOOTING()
        RetValue = True
        Return
      End If
    End If

    ' Fires on a T3in_Reset edge (ChgFlg9) in INITIALISING. RtsExit_INITIALISING first exits the
    ' active waiting state, which stops the no-maintenance timer if that state was active. Then
    ' NotReady goes out on p2 and Data_Update_Stop on p3, and BOOTING is entered.
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING) Then
      SavedTriggerID = "97fddfbe-c29c-49ad-bc52-e3f5344cc678"
      If SenseTrigger(ChgFlg9, ChangeEventsActive, SavedTriggerID) Then
        Call RtsExit_INITIALISING()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "a72da017-7802-4fae-b997-e619c6efa5f2", 0, SimSupport.SimPrimitives.NullString)
        p2inout.SendEvent(New NEW_LS_Components.NotReady_For_PDI_Connection())
        p3inout.SendEvent(New NEW_LS_Components.Data_Update_Stop())
        Call RtsEnter_BOOTING()
        RetValue = True
        Return
      End If
    End If

    ' Fires on a T5in_SIL_Not_Fulfilled edge (ChgFlg10) in INITIALISING. It runs the same cascade
    ' and stop events as the reset case, but ends in FALLBACK_MODE.
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING) Then
      SavedTriggerID = "97fddfbe-c29c-49ad-bc52-e3f5344cc678"
      If SenseTrigger(ChgFlg10, ChangeEventsActive, SavedTriggerID) Then
        Call RtsExit_INITIALISING()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "c75dc6af-e202-447c-97b5-ba2c42aad68e", 0, SimSupport.SimPrimitives.NullString)
        p2inout.SendEvent(New NEW_LS_Components.NotReady_For_PDI_Connection())
        p3inout.SendEvent(New NEW_LS_Components.Data_Update_Stop())
        Call RtsEnter_FALLBACK_MODE()
        RetValue = True
        Return
      End If
    End If

    ' The initial transition has no SenseTrigger gate, so it fires even when ChangeEventsActive is
    ' False. The first-step loop in SMQueueStep and the public handlers' loops rely on this. Enter
    ' and exit of the initial id are reported back to back, then cOp1_init runs, then
    ' NO_OPERATING_VOLTAGE is entered.
    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NotIn_F_EST_EfeS) Then
      SavedTriggerID = "4e930f52-6a26-4347-96d1-af6980f7568a"
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "4e930f52-6a26-4347-96d1-af6980f7568a", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "4e930f52-6a26-4347-96d1-af6980f7568a", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "3a5596ad-c593-4a3a-a9e3-5bf451d83277", 0, SimSupport.SimPrimitives.NullString)
      cOp1_init()
      Call RtsEnter_NO_OPERATING_VOLTAGE()
      RetValue = True
      Return
    End If

    ' Fires on a T1in_Power_On_Detected edge (ChgFlg1). The default entry adds both
    ' OPERATING_VOLTAGE_SUPPLIED and BOOTING to OperatedStates. A T4in_Booted edge in the same
    ' sweep therefore cannot carry BOOTING on to INITIALISING.
    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NO_OPERATING_VOLTAGE) Then
      SavedTriggerID = "48d2e301-6c43-4f1e-82ec-35deaeb2d862"
      If SenseTrigger(ChgFlg1, ChangeEventsActive, SavedTriggerID) Then
        Call RtsExit_NO_OPERATING_VOLTAGE()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "3a434511-0eba-445e-80cd-df00c7bb50d0", 0, SimSupport.SimPrimitives.NullString)
        Call RtsDefault_OPERATING_VOLTAGE_SUPPLIED()
        RetValue = True
        Return
      End If
    End If

    ' Fires on a T2in_Power_Off_Detected edge (ChgFlg2) from any substate, since only the top
    ' level is tested. The exit cascades through every active level; from
    ' WAITING_FOR_NO_MAINTENANCE_TIMEOUT it also stops the timer. The stop events follow, and
    ' NO_OPERATING_VOLTAGE is entered.
    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED) Then
      SavedTriggerID = "da616023-5253-4e05-b886-1b1bb3e7a15e"
      If SenseTrigger(ChgFlg2, ChangeEventsActive, SavedTriggerID) Then
        Call RtsExit_OPERATING_VOLTAGE_SUPPLIED()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "f6de535f-bdb1-4d7f-9713-24010fa30ec1", 0, SimSupport.SimPrimitives.NullString)
        p2inout.SendEvent(New NEW_LS_Components.NotReady_For_PDI_Connection())
        p3inout.SendEvent(New NEW_LS_Components.Data_Update_Stop())
        Call RtsEnter_NO_OPERATING_VOLTAGE()
        RetValue = True
        Return
      End If
    End If

    ' Nothing was enabled. Each caller's Do While loop ends on this value, so a run-to-completion
    ' sequence finishes only after a full pass with no transition.
    RetValue = False
  End Sub

  '''<summary>
  ''' Prepare the SClass for execution
  '''</summary>
  '''<depreciated Note="Extra arguments ignored"/>
  Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)

    ' These two ids must match the $Model and $ClassID answers in RtsGetAttributeValue.
    ' ENTER_SCLASS registers the attribute get and set callbacks, so state fields can be read and
    ' written by name from outside.
    SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
    SimSupport.SimPrimitives.SimInitialize()
    CurrentTime = New SMSupport.Time()
    SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SCLASS, "e27d2f54-250b-41b4-93ec-84cbc2ed656f", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
    ' RtsBusy is created here and held while the timer is created and the fields are reset. All
    ' three levels start as NotIn. The machine becomes active only when the first SMQueueStep or
    ' public handler runs the initial transition.
    SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
    SMSupport.RtsBase.RtsLock(RtsBusy)
    SMSupport.RtsBase.RtsCreateTimer(RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1)
    RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NotIn_F_EST_EfeS
    RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_NotIn_OPERATING_VOLTAGE_SUPPLIED
    RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_NotIn_INITIALISING
    SMSupport.RtsBase.RtsUnlock(RtsBusy)
  End Sub
  '''<summary>
  ''' De-registers this entity from the model.
  '''</summary>
  '''<remarks>Invoke this method to immediately remove this entity from the
  ''' model. Note that, unlike <see cref="SMGInitialize"/> (which is ONLY invoked
  ''' from the model), this method may be invoked externally to force removal of 
  ''' this sub-model.</remarks>
  Public Sub SMGTerminate()
    ' Only unregisters the instance. The timer, the semaphore and the state fields are left as
    ' they are.
    SimSupport.SimPrimitives.RtsUnregister(Me)
  End Sub

  ''' <summary>
  ''' Every RtsEnter_* method follows the same order. It records the state id once in
  ''' OperatedStates, reports ENTER_SSTATE, tells SimCore, sets its own level's field, and runs any
  ''' entry actions.
  ''' </summary>
  Private Sub RtsEnter_NO_OPERATING_VOLTAGE()

    If Not OperatedStates.Contains("48d2e301-6c43-4f1e-82ec-35deaeb2d862|") Then
      OperatedStates = OperatedStates & "48d2e301-6c43-4f1e-82ec-35deaeb2d862|"
    End If

    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "48d2e301-6c43-4f1e-82ec-35deaeb2d862", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("48d2e301-6c43-4f1e-82ec-35deaeb2d862", "NO_OPERATING_VOLTAGE")
    RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NO_OPERATING_VOLTAGE
    d51out_EST_EfeS_State.SetValue("NO_OPERATING_VOLTAGE")
  End Sub

  ''' <summary>
  ''' Writes no output port. Its only caller, RtsDefault_OPERATING_VOLTAGE_SUPPLIED, enters BOOTING
  ''' right after, and that writes d51out.
  ''' </summary>
  Private Sub RtsEnter_OPERATING_VOLTAGE_SUPPLIED()

    If Not OperatedStates.Contains("da616023-5253-4e05-b886-1b1bb3e7a15e|") Then
      OperatedStates = OperatedStates & "da616023-5253-4e05-b886-1b1bb3e7a15e|"
    End If

    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "da616023-5253-4e05-b886-1b1bb3e7a15e", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("da616023-5253-4e05-b886-1b1bb3e7a15e", "OPERATING_VOLTAGE_SUPPLIED")
    RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED
  End Sub

  ''' <summary>
  ''' Reached from the power-on default, from the reset edges in OPERATIONAL, FALLBACK_MODE and
  ''' INITIALISING, from MDM_Triggered_Reset, and from Reboot_Required.
  ''' </summary>
  Private Sub RtsEnter_BOOTING()

    If Not OperatedStates.Contains("584378e8-56e4-4e55-95b6-e6ab3b8cb2d9|") Then
      OperatedStates = OperatedStates & "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9|"
    End If

    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("584378e8-56e4-4e55-95b6-e6ab3b8cb2d9", "OPERATING_VOLTAGE_SUPPLIED::BOOTING")
    RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING
    d51out_EST_EfeS_State.SetValue("BOOTING")
  End Sub

  ''' <summary>
  ''' Reached only from WAITING_FOR_PDI on PDI_Connection_Established, after INITIALISING and its
  ''' waiting state have both been exited.
  ''' </summary>
  Private Sub RtsEnter_OPERATIONAL()

    If Not OperatedStates.Contains("a4636040-14bc-476e-ad26-646acfd7b1e2|") Then
      OperatedStates = OperatedStates & "a4636040-14bc-476e-ad26-646acfd7b1e2|"
    End If

    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "a4636040-14bc-476e-ad26-646acfd7b1e2", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("a4636040-14bc-476e-ad26-646acfd7b1e2", "OPERATING_VOLTAGE_SUPPLIED::OPERATIONAL")
    RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL
    d51out_EST_EfeS_State.SetValue("OPERATIONAL")
  End Sub

  ''' <summary>
  ''' Reached from BOOTING, OPERATIONAL or INITIALISING on the T5in_SIL_Not_Fulfilled or
  ''' T7in_Invalid_Or_Missing_Basic_Data edges. It is left only by a reset edge or
  ''' MDM_Triggered_Reset.
  ''' </summary>
  Private Sub RtsEnter_FALLBACK_MODE()

    If Not OperatedStates.Contains("27b5cf4a-4264-49c1-a4de-bb0da190439b|") Then
      OperatedStates = OperatedStates & "27b5cf4a-4264-49c1-a4de-bb0da190439b|"
    End If

    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "27b5cf4a-4264-49c1-a4de-bb0da190439b", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("27b5cf4a-4264-49c1-a4de-bb0da190439b", "OPERATING_VOLTAGE_SUPPLIED::FALLBACK_MODE")
    RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE
    d51out_EST_EfeS_State.SetValue("FALLBACK_MODE")
  End Sub

  ''' <summary>
  ''' Sets only the voltage-supplied level. Each caller must enter a waiting state next, either
  ''' through RtsDefault_INITIALISING or directly as the PDI_Connection_Closed and
  ''' PDI_Released_For_Maintenance transitions do. Otherwise RtsCurrent_INITIALISING stays NotIn and
  ''' every INITIALISING message is ignored.
  ''' </summary>
  Private Sub RtsEnter_INITIALISING()

    If Not OperatedStates.Contains("97fddfbe-c29c-49ad-bc52-e3f5344cc678|") Then
      OperatedStates = OperatedStates & "97fddfbe-c29c-49ad-bc52-e3f5344cc678|"
    End If

    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "97fddfbe-c29c-49ad-bc52-e3f5344cc678", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("97fddfbe-c29c-49ad-bc52-e3f5344cc678", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING")
    RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING
    d51out_EST_EfeS_State.SetValue("INITIALISING")
  End Sub

  ''' <summary>
  ''' On every entry it sends EST_Ready_For_Maintenance on p3 and NotReady_For_PDI_Connection on p2,
  ''' whichever of the four paths led here.
  ''' </summary>
  Private Sub RtsEnter_WAITING_FOR_DATA_UPDATE()

    If Not OperatedStates.Contains("55f58d21-99c3-47dc-864d-0ad4cb189745|") Then
      OperatedStates = OperatedStates & "55f58d21-99c3-47dc-864d-0ad4cb189745|"
    End If

    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "55f58d21-99c3-47dc-864d-0ad4cb189745", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("55f58d21-99c3-47dc-864d-0ad4cb189745", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_DATA_UPDATE")
    RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE
    p3inout.SendEvent(New NEW_LS_Components.EST_Ready_For_Maintenance())
    p2inout.SendEvent(New NEW_LS_Components.NotReady_For_PDI_Connection())
    d52out_EST_EfeS_init_SubState.SetValue("WAITING_FOR_DATA_UPDATE")
  End Sub

  ''' <summary>
  ''' Entered from WAITING_FOR_PDI_OR_MAINTENANCE on PDI_Connection_Started. The entry sends no port
  ''' events.
  ''' </summary>
  Private Sub RtsEnter_WAITING_FOR_PDI()

    If Not OperatedStates.Contains("f54cc688-486a-4a44-b544-db367429a879|") Then
      OperatedStates = OperatedStates & "f54cc688-486a-4a44-b544-db367429a879|"
    End If

    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "f54cc688-486a-4a44-b544-db367429a879", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("f54cc688-486a-4a44-b544-db367429a879", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_PDI")
    RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI
    d52out_EST_EfeS_init_SubState.SetValue("WAITING_FOR_PDI")
  End Sub

  ''' <summary>
  ''' The entry itself sends nothing. The default entry with D20in false, Data_Update_Finished and
  ''' timer expiry send Ready_For_PDI_Connection just before calling it. PDI_Connection_Closed
  ''' reaches it without sending that event.
  ''' </summary>
  Private Sub RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()

    If Not OperatedStates.Contains("11146d81-ef08-452c-85fc-133b181b8586|") Then
      OperatedStates = OperatedStates & "11146d81-ef08-452c-85fc-133b181b8586|"
    End If

    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "11146d81-ef08-452c-85fc-133b181b8586", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("11146d81-ef08-452c-85fc-133b181b8586", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_PDI_OR_MAINTENANCE")
    RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE
    d52out_EST_EfeS_init_SubState.SetValue("WAITING_FOR_PDI_OR_MAINTENANCE")
  End Sub

  ''' <summary>
  ''' Withdraws PDI readiness on p2, then starts the timer last. The timer length is D21in's latched
  ''' value, and CurrentTime from the latest SMStep serves as its start.
  ''' </summary>
  Private Sub RtsEnter_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()

    If Not OperatedStates.Contains("0f0b2e27-8057-43d0-a442-6c015c8c4f95|") Then
      OperatedStates = OperatedStates & "0f0b2e27-8057-43d0-a442-6c015c8c4f95|"
    End If

    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "0f0b2e27-8057-43d0-a442-6c015c8c4f95", 0, SimSupport.SimPrimitives.NullString)
    SimCore.EnterState("0f0b2e27-8057-43d0-a442-6c015c8c4f95", "OPERATING_VOLTAGE_SUPPLIED::INITIALISING::WAITING_FOR_NO_MAINTENANCE_TIMEOUT")
    RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT
    d52out_EST_EfeS_init_SubState.SetValue("WAITING_FOR_NO_MAINTENANCE_TIMEOUT")
    p2inout.SendEvent(New NEW_LS_Components.NotReady_For_PDI_Connection())
    SMSupport.RtsBase.RtsStartTimer(RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1, D21in_Con_tmax_No_Maintenence.GetLatchedValue(), CurrentTime)
  End Sub

  ''' <summary>
  ''' Every RtsExit_* method first checks that its state is the current one, so calling it for an
  ''' inactive state does nothing. Leaf exits do not reset the state field; the next enter
  ''' overwrites it.
  ''' </summary>
  Private Sub RtsExit_NO_OPERATING_VOLTAGE()
    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_NO_OPERATING_VOLTAGE) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "48d2e301-6c43-4f1e-82ec-35deaeb2d862", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_NO_OPERATING_VOLTAGE()
    End If
  End Sub

  ''' <summary>
  ''' The parent's EXIT_SSTATE is reported before the cascade, so its notification precedes those of
  ''' its substates. The top-level field is not changed here; the next RtsEnter_* sets it.
  ''' </summary>
  Private Sub RtsExit_OPERATING_VOLTAGE_SUPPLIED()
    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "da616023-5253-4e05-b886-1b1bb3e7a15e", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_OPERATING_VOLTAGE_SUPPLIED()
    End If
  End Sub

  ''' <summary>
  ''' Exits that follow this pattern leave the field as BOOTING until the next entry. Every caller
  ''' enters another state immediately afterwards.
  ''' </summary>
  Private Sub RtsExit_BOOTING()
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_BOOTING()
    End If
  End Sub

  Private Sub RtsExit_OPERATIONAL()
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "a4636040-14bc-476e-ad26-646acfd7b1e2", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_OPERATIONAL()
    End If
  End Sub

  Private Sub RtsExit_FALLBACK_MODE()
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "27b5cf4a-4264-49c1-a4de-bb0da190439b", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_FALLBACK_MODE()
    End If
  End Sub

  ''' <summary>
  ''' Cascades through RtsExitSSOf_INITIALISING, which exits the active waiting state and then marks
  ''' the INITIALISING level NotIn.
  ''' </summary>
  Private Sub RtsExit_INITIALISING()
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "97fddfbe-c29c-49ad-bc52-e3f5344cc678", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_INITIALISING()
    End If
  End Sub

  Private Sub RtsExit_WAITING_FOR_DATA_UPDATE()
    If (RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "55f58d21-99c3-47dc-864d-0ad4cb189745", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_WAITING_FOR_DATA_UPDATE()
    End If
  End Sub

  Private Sub RtsExit_WAITING_FOR_PDI()
    If (RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "f54cc688-486a-4a44-b544-db367429a879", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_WAITING_FOR_PDI()
    End If
  End Sub

  Private Sub RtsExit_WAITING_FOR_PDI_OR_MAINTENANCE()
    If (RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "11146d81-ef08-452c-85fc-133b181b8586", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_WAITING_FOR_PDI_OR_MAINTENANCE()
    End If
  End Sub

  ''' <summary>
  ''' The timer is stopped here, so any way out of this state cancels the pending timeout: reset,
  ''' the T5in edge, power-off, or expiry. On expiry, the timer handler has already stopped it once.
  ''' </summary>
  Private Sub RtsExit_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
    If (RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "0f0b2e27-8057-43d0-a442-6c015c8c4f95", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
      SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1)
    End If
  End Sub

  ''' <summary>
  ''' Enter and exit of a separate id are reported, then the composite is entered, then BOOTING.
  ''' BOOTING is therefore the only default substate of voltage supplied.
  ''' </summary>
  Private Sub RtsDefault_OPERATING_VOLTAGE_SUPPLIED()
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "f8afd5a1-8c33-479f-9a3e-de908503cccf", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "f8afd5a1-8c33-479f-9a3e-de908503cccf", 0, SimSupport.SimPrimitives.NullString)
    Call RtsEnter_OPERATING_VOLTAGE_SUPPLIED()
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "ed18ff19-8669-4d59-bde0-ef33252b7e94", 0, SimSupport.SimPrimitives.NullString)
    Call RtsEnter_BOOTING()
  End Sub

  ''' <summary>
  ''' D20in picks the first waiting state. True leads to WAITING_FOR_DATA_UPDATE, whose entry sends
  ''' EST_Ready_For_Maintenance and NotReady. False sends Ready_For_PDI_Connection and then enters
  ''' WAITING_FOR_PDI_OR_MAINTENANCE. The two branches cover both Boolean values, so a waiting state
  ''' is always entered.
  ''' </summary>
  Private Sub RtsDefault_INITIALISING()
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENTER_SSTATE, "91cae632-8f14-42db-9622-cdb3993c16f0", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EXIT_SSTATE, "91cae632-8f14-42db-9622-cdb3993c16f0", 0, SimSupport.SimPrimitives.NullString)
    Call RtsEnter_INITIALISING()
    If (D20in_Con_MDM_Used.GetLatchedValue() = True) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "2eb36b43-1871-4a4a-b6d5-24d42b704ae1", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "c7094d38-759f-436b-a3b8-f768c9d79e17", 0, SimSupport.SimPrimitives.NullString)
      Call RtsEnter_WAITING_FOR_DATA_UPDATE()
    ElseIf (D20in_Con_MDM_Used.GetLatchedValue() = False) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "2eb36b43-1871-4a4a-b6d5-24d42b704ae1", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "7660d238-1b79-4c1a-8cc3-0f6384838195", 0, SimSupport.SimPrimitives.NullString)
      p2inout.SendEvent(New NEW_LS_Components.Ready_For_PDI_Connection())
      Call RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
    End If
  End Sub

  Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_EST_EfeS)
  End Sub

  ''' <summary>
  ''' Matches Name exactly and writes the field's string form into Value. RetValue is the
  ''' converter's result code, or 0 for the $ names and for unmatched names. An unmatched name
  ''' leaves Value as it was passed in.
  ''' </summary>
  Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_EST_EfeS)
    Dim CF As Integer = 0
    If (Name = "RtsCurrent_F_EST_EfeS") Then
      CF = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_EST_EfeS, "RtsF_EST_EfeS_States")
    End If

    If (Name = "RtsCurrent_OPERATING_VOLTAGE_SUPPLIED") Then
      CF = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING_VOLTAGE_SUPPLIED, "RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States")
    End If

    If (Name = "RtsCurrent_INITIALISING") Then
      CF = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_INITIALISING, "RtsF_EST_EfeSINITIALISING_States")
    End If

    If (Name = "RtsBusy") Then
      CF = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
    End If

    If (Name = "RtsCurrent_F_EST_EfeS") Then
      CF = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_EST_EfeS, "RtsF_EST_EfeS_States")
    End If

    If (Name = "RtsCurrent_OPERATING_VOLTAGE_SUPPLIED") Then
      CF = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING_VOLTAGE_SUPPLIED, "RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States")
    End If

    If (Name = "RtsCurrent_INITIALISING") Then
      CF = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_INITIALISING, "RtsF_EST_EfeSINITIALISING_States")
    End If

    If (Name = "RtsBusy") Then
      CF = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
    End If

    ' Returns the class id passed with ENTER_SCLASS in SMGInitialize. A tool can use it to tie
    ' attribute queries to this class.
    If (Name = "$ClassID") Then
      Value = "e27d2f54-250b-41b4-93ec-84cbc2ed656f"
    End If

    If (Name = "$Model") Then
      Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
    End If

    ' The answer is a count followed by '|'-separated names. The leading 8 equals the number of
    ' names appended after it.
    If (Name = "$AttributeNames") Then
      Value = "8"
      Value = (Value + "|RtsCurrent_F_EST_EfeS")
      Value = (Value + "|RtsCurrent_OPERATING_VOLTAGE_SUPPLIED")
      Value = (Value + "|RtsCurrent_INITIALISING")
      Value = (Value + "|RtsBusy")
      Value = (Value + "|RtsCurrent_F_EST_EfeS")
      Value = (Value + "|RtsCurrent_OPERATING_VOLTAGE_SUPPLIED")
      Value = (Value + "|RtsCurrent_INITIALISING")
      Value = (Value + "|RtsBusy")
    End If

    RetValue = CF
  End Sub

  ''' <summary>
  ''' Stores the parsed value straight into the field. No exit or entry runs, nothing is notified,
  ''' no port is written and the timer is left alone. For example, setting RtsCurrent_INITIALISING
  ''' to WAITING_FOR_NO_MAINTENANCE_TIMEOUT this way starts no timeout.
  ''' </summary>
  Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_EST_EfeS)
    Dim CF As Integer = 0
    Dim TCFArg As Object

    If (Name = "RtsCurrent_F_EST_EfeS") Then
      ' The current value is boxed into TCFArg, handed to the converter by reference, and cast
      ' back into the field afterwards.
      TCFArg = pInstance.RtsCurrent_F_EST_EfeS
      CF = SMSupport.TypeConverterBase.ConvertFromString(TCFArg, Value, "RtsF_EST_EfeS_States", GetType(NEW_LS_Components.F_EST_EfeS.RtsF_EST_EfeS_States))
      pInstance.RtsCurrent_F_EST_EfeS = CType(TCFArg, NEW_LS_Components.F_EST_EfeS.RtsF_EST_EfeS_States)
    End If

    If (Name = "RtsCurrent_OPERATING_VOLTAGE_SUPPLIED") Then
      TCFArg = pInstance.RtsCurrent_OPERATING_VOLTAGE_SUPPLIED
      CF = SMSupport.TypeConverterBase.ConvertFromString(TCFArg, Value, "RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States", GetType(NEW_LS_Components.F_EST_EfeS.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States))
      pInstance.RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = CType(TCFArg, NEW_LS_Components.F_EST_EfeS.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States)
    End If

    If (Name = "RtsCurrent_INITIALISING") Then
      TCFArg = pInstance.RtsCurrent_INITIALISING
      CF = SMSupport.TypeConverterBase.ConvertFromString(TCFArg, Value, "RtsF_EST_EfeSINITIALISING_States", GetType(NEW_LS_Components.F_EST_EfeS.RtsF_EST_EfeSINITIALISING_States))
      pInstance.RtsCurrent_INITIALISING = CType(TCFArg, NEW_LS_Components.F_EST_EfeS.RtsF_EST_EfeSINITIALISING_States)
    End If

    If (Name = "RtsBusy") Then
      TCFArg = pInstance.RtsBusy
      CF = SMSupport.TypeConverterBase.ConvertFromString(TCFArg, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
      pInstance.RtsBusy = DirectCast(TCFArg, SMSupport.RtsSemaphore)
    End If

    RetValue = CF
  End Sub

  ''' <summary>
  ''' Every public handler follows this pattern. It locks, tries the message transition through the
  ''' three routing levels, and then runs run-to-completion with change events off until a pass
  ''' finds nothing. Retvalue is forced to True so the loop always runs at least once. If the
  ''' machine has not started, a handler call therefore performs the initial transition.
  ''' </summary>
  Public Sub RtsPDI_Connection_Closed()
    Dim Retvalue As Boolean = False
    SMSupport.RtsBase.RtsLock(RtsBusy)
    Call RtsPDI_Connection_Closed_In_F_EST_EfeS(Retvalue)
    Retvalue = True
    Do While (Retvalue = True)
      Call RtsRunToCompletion(Retvalue)
    Loop
    SMSupport.RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Acts only in OPERATIONAL or WAITING_FOR_PDI. In both, D20in decides between waiting for a data
  ''' update and the no-maintenance timeout.
  ''' </summary>
  Public Sub RtsPDI_Released_For_Maintenance()
    Dim Retvalue As Boolean = False
    SMSupport.RtsBase.RtsLock(RtsBusy)
    Call RtsPDI_Released_For_Maintenance_In_F_EST_EfeS(Retvalue)
    Retvalue = True
    Do While (Retvalue = True)
      Call RtsRunToCompletion(Retvalue)
    Loop
    SMSupport.RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Acts only in FALLBACK_MODE, where it returns the machine to BOOTING.
  ''' </summary>
  Public Sub RtsMDM_Triggered_Reset()
    Dim Retvalue As Boolean = False
    SMSupport.RtsBase.RtsLock(RtsBusy)
    Call RtsMDM_Triggered_Reset_In_F_EST_EfeS(Retvalue)
    Retvalue = True
    Do While (Retvalue = True)
      Call RtsRunToCompletion(Retvalue)
    Loop
    SMSupport.RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Acts only in INITIALISING while D20in is true. It leaves for BOOTING.
  ''' </summary>
  Public Sub RtsReboot_Required()
    Dim Retvalue As Boolean = False
    SMSupport.RtsBase.RtsLock(RtsBusy)
    Call RtsReboot_Required_In_F_EST_EfeS(Retvalue)
    Retvalue = True
    Do While (Retvalue = True)
      Call RtsRunToCompletion(Retvalue)
    Loop
    SMSupport.RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Acts only in WAITING_FOR_DATA_UPDATE. It announces PDI readiness and moves to
  ''' WAITING_FOR_PDI_OR_MAINTENANCE.
  ''' </summary>
  Public Sub RtsData_Update_Finished()
    Dim Retvalue As Boolean = False
    SMSupport.RtsBase.RtsLock(RtsBusy)
    Call RtsData_Update_Finished_In_F_EST_EfeS(Retvalue)
    Retvalue = True
    Do While (Retvalue = True)
      Call RtsRunToCompletion(Retvalue)
    Loop
    SMSupport.RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Acts only in WAITING_FOR_PDI, where it leaves INITIALISING for OPERATIONAL.
  ''' </summary>
  Public Sub RtsPDI_Connection_Established()
    Dim Retvalue As Boolean = False
    SMSupport.RtsBase.RtsLock(RtsBusy)
    Call RtsPDI_Connection_Established_In_F_EST_EfeS(Retvalue)
    Retvalue = True
    Do While (Retvalue = True)
      Call RtsRunToCompletion(Retvalue)
    Loop
    SMSupport.RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Acts only in WAITING_FOR_PDI_OR_MAINTENANCE while D20in is true. It moves to
  ''' WAITING_FOR_DATA_UPDATE.
  ''' </summary>
  Public Sub RtsMDM_Commanded_Maintenance()
    Dim Retvalue As Boolean = False
    SMSupport.RtsBase.RtsLock(RtsBusy)
    Call RtsMDM_Commanded_Maintenance_In_F_EST_EfeS(Retvalue)
    Retvalue = True
    Do While (Retvalue = True)
      Call RtsRunToCompletion(Retvalue)
    Loop
    SMSupport.RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Acts only in WAITING_FOR_PDI_OR_MAINTENANCE. It moves to WAITING_FOR_PDI.
  ''' </summary>
  Public Sub RtsPDI_Connection_Started()
    Dim Retvalue As Boolean = False
    SMSupport.RtsBase.RtsLock(RtsBusy)
    Call RtsPDI_Connection_Started_In_F_EST_EfeS(Retvalue)
    Retvalue = True
    Do While (Retvalue = True)
      Call RtsRunToCompletion(Retvalue)
    Loop
    SMSupport.RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Stops the timer before taking the lock, so it cannot report elapsed again on the next step.
  ''' The expiry has an effect only in WAITING_FOR_NO_MAINTENANCE_TIMEOUT.
  ''' </summary>
  Private Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1()
    SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1)
    Dim Retvalue As Boolean = False
    SMSupport.RtsBase.RtsLock(RtsBusy)
    Call RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_F_EST_EfeS(Retvalue)
    Retvalue = True
    Do While (Retvalue = True)
      Call RtsRunToCompletion(Retvalue)
    Loop
    SMSupport.RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Each message is routed down three levels. Each level checks its own state field and delegates
  ''' downward. False means the message is dropped in the current configuration, e.g.
  ''' PDI_Connection_Closed while in BOOTING or NO_OPERATING_VOLTAGE.
  ''' </summary>
  Private Sub RtsPDI_Connection_Closed_In_F_EST_EfeS(ByRef RetValue As Boolean)

    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED) Then
      Call RtsPDI_Connection_Closed_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  ''' <summary>
  ''' From OPERATIONAL it enters INITIALISING and WAITING_FOR_PDI_OR_MAINTENANCE directly instead of
  ''' through RtsDefault_INITIALISING, so D20in is not read on this path.
  ''' </summary>
  Private Sub RtsPDI_Connection_Closed_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL) Then
      Call RtsExit_OPERATIONAL()
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "473a171b-c9aa-4c91-a99a-887b1b93c31b", 0, SimSupport.SimPrimitives.NullString)
      Call RtsEnter_INITIALISING()
      Call RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
      RetValue = True
    ElseIf (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING) Then
      Call RtsPDI_Connection_Closed_In_INITIALISING(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
      RetValue = False
    Else
      RetValue = False
    End If
  End Sub

  ''' <summary>
  ''' Only WAITING_FOR_PDI reacts, falling back to WAITING_FOR_PDI_OR_MAINTENANCE. The other three
  ''' waiting states drop the message.
  ''' </summary>
  Private Sub RtsPDI_Connection_Closed_In_INITIALISING(ByRef RetValue As Boolean)
    If (RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI) Then
      Call RtsExit_WAITING_FOR_PDI()
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "a97b9517-ed0f-4919-8e99-6276491c4535", 0, SimSupport.SimPrimitives.NullString)
      Call RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
      RetValue = True
    Else
      RetValue = False
    End If
  End Sub

  Private Sub RtsPDI_Released_For_Maintenance_In_F_EST_EfeS(ByRef RetValue As Boolean)

    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED) Then
      Call RtsPDI_Released_For_Maintenance_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsPDI_Released_For_Maintenance_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)

    ' In OPERATIONAL, D20in true leads to WAITING_FOR_DATA_UPDATE and false leads to the
    ' no-maintenance timeout. Both re-enter INITIALISING directly rather than through its default
    ' entry.
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL) Then
      If (D20in_Con_MDM_Used.GetLatchedValue() = True) Then
        Call RtsExit_OPERATIONAL()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "ae3d2804-4155-4ec9-afa6-02693ad93949", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_INITIALISING()
        Call RtsEnter_WAITING_FOR_DATA_UPDATE()
        RetValue = True
        Return
      ElseIf (D20in_Con_MDM_Used.GetLatchedValue() = False) Then
        Call RtsExit_OPERATIONAL()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "ec3f3514-00aa-4534-b62e-d8054101e8c6", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_INITIALISING()
        Call RtsEnter_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
        RetValue = True
        Return
      End If
    End If

    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING) Then
      Call RtsPDI_Released_For_Maintenance_In_INITIALISING(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsPDI_Released_For_Maintenance_In_INITIALISING(ByRef RetValue As Boolean)
    ' Makes the same D20in choice as from OPERATIONAL, but stays inside INITIALISING, so only the
    ' waiting state changes and INITIALISING is neither exited nor re-entered.
    If (RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI) Then
      If (D20in_Con_MDM_Used.GetLatchedValue() = False) Then
        Call RtsExit_WAITING_FOR_PDI()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "330ff409-3745-4053-bc57-c666d0e9391a", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
        RetValue = True
        Return
      ElseIf (D20in_Con_MDM_Used.GetLatchedValue() = True) Then
        Call RtsExit_WAITING_FOR_PDI()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "c3e7461a-5ae4-487c-904c-aca630502787", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_WAITING_FOR_DATA_UPDATE()
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsMDM_Triggered_Reset_In_F_EST_EfeS(ByRef RetValue As Boolean)

    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED) Then
      Call RtsMDM_Triggered_Reset_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsMDM_Triggered_Reset_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)
    ' Only FALLBACK_MODE reacts. The reset sends no port events and goes straight to BOOTING.
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE) Then
      Call RtsExit_FALLBACK_MODE()
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "da634edf-c236-4231-8ff3-a8d6b1a8d805", 0, SimSupport.SimPrimitives.NullString)
      Call RtsEnter_BOOTING()
      RetValue = True
    Else
      RetValue = False
    End If
  End Sub

  Private Sub RtsReboot_Required_In_F_EST_EfeS(ByRef RetValue As Boolean)

    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED) Then
      Call RtsReboot_Required_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsReboot_Required_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)

    ' With D20in false the guard fails, RetValue becomes False and the message is dropped. The
    ' exit cascades to the active waiting state. Unlike the reset edge, this path sends NotReady
    ' on p2 but no Data_Update_Stop on p3.
    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING) Then
      If (D20in_Con_MDM_Used.GetLatchedValue() = True) Then
        Call RtsExit_INITIALISING()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "7a98a3f2-36de-4d09-9aa9-2b4a360367d9", 0, SimSupport.SimPrimitives.NullString)
        p2inout.SendEvent(New NEW_LS_Components.NotReady_For_PDI_Connection())
        Call RtsEnter_BOOTING()
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsData_Update_Finished_In_F_EST_EfeS(ByRef RetValue As Boolean)

    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED) Then
      Call RtsData_Update_Finished_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsData_Update_Finished_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)

    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING) Then
      Call RtsData_Update_Finished_In_INITIALISING(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsData_Update_Finished_In_INITIALISING(ByRef RetValue As Boolean)
    ' Sends Ready_For_PDI_Connection on p2 before entering WAITING_FOR_PDI_OR_MAINTENANCE, so the
    ' peer is told of readiness before the state change is reported.
    If (RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE) Then
      Call RtsExit_WAITING_FOR_DATA_UPDATE()
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "0f4ebd90-6d2b-494b-a7ea-9b37573463d0", 0, SimSupport.SimPrimitives.NullString)
      p2inout.SendEvent(New NEW_LS_Components.Ready_For_PDI_Connection())
      Call RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
      RetValue = True
    Else
      RetValue = False
    End If
  End Sub

  Private Sub RtsPDI_Connection_Established_In_F_EST_EfeS(ByRef RetValue As Boolean)

    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED) Then
      Call RtsPDI_Connection_Established_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsPDI_Connection_Established_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)

    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING) Then
      Call RtsPDI_Connection_Established_In_INITIALISING(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsPDI_Connection_Established_In_INITIALISING(ByRef RetValue As Boolean)
    ' Exits all of INITIALISING, which resets RtsCurrent_INITIALISING to NotIn, and enters
    ' OPERATIONAL. No port event is sent on this path.
    If (RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI) Then
      Call RtsExit_INITIALISING()
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "af8b8404-ed40-45bc-9476-b2deb6477512", 0, SimSupport.SimPrimitives.NullString)
      Call RtsEnter_OPERATIONAL()
      RetValue = True
    Else
      RetValue = False
    End If
  End Sub

  Private Sub RtsMDM_Commanded_Maintenance_In_F_EST_EfeS(ByRef RetValue As Boolean)

    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED) Then
      Call RtsMDM_Commanded_Maintenance_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsMDM_Commanded_Maintenance_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)

    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING) Then
      Call RtsMDM_Commanded_Maintenance_In_INITIALISING(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsMDM_Commanded_Maintenance_In_INITIALISING(ByRef RetValue As Boolean)

    ' Needs both WAITING_FOR_PDI_OR_MAINTENANCE and D20in true. With D20in false the message is
    ' dropped.
    If (RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE) Then
      If (D20in_Con_MDM_Used.GetLatchedValue() = True) Then
        Call RtsExit_WAITING_FOR_PDI_OR_MAINTENANCE()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "db6a653a-7a2e-41f6-914a-8c886920a172", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_WAITING_FOR_DATA_UPDATE()
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsPDI_Connection_Started_In_F_EST_EfeS(ByRef RetValue As Boolean)

    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED) Then
      Call RtsPDI_Connection_Started_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsPDI_Connection_Started_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)

    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING) Then
      Call RtsPDI_Connection_Started_In_INITIALISING(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsPDI_Connection_Started_In_INITIALISING(ByRef RetValue As Boolean)
    ' Moves from WAITING_FOR_PDI_OR_MAINTENANCE to WAITING_FOR_PDI. After that,
    ' PDI_Connection_Established, PDI_Connection_Closed or PDI_Released_For_Maintenance decide the
    ' next step.
    If (RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE) Then
      Call RtsExit_WAITING_FOR_PDI_OR_MAINTENANCE()
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "8dd92748-343c-41a9-9e07-5d83a02cb59b", 0, SimSupport.SimPrimitives.NullString)
      Call RtsEnter_WAITING_FOR_PDI()
      RetValue = True
    Else
      RetValue = False
    End If
  End Sub

  Private Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_F_EST_EfeS(ByRef RetValue As Boolean)

    If (RtsCurrent_F_EST_EfeS = RtsF_EST_EfeS_States.RtsF_EST_EfeS_States_OPERATING_VOLTAGE_SUPPLIED) Then
      Call RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_OPERATING_VOLTAGE_SUPPLIED(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_OPERATING_VOLTAGE_SUPPLIED(ByRef RetValue As Boolean)

    If (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING) Then
      Call RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_INITIALISING(RetValue)
      If (RetValue = True) Then
        RetValue = True
        Return
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_In_INITIALISING(ByRef RetValue As Boolean)
    ' The exit stops the timer. Then Ready_For_PDI_Connection goes out on p2, and the machine
    ' waits again in WAITING_FOR_PDI_OR_MAINTENANCE.
    If (RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT) Then
      Call RtsExit_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionText, "40f4427f-5e71-4557-a959-891339ccee9d", 0, SimSupport.SimPrimitives.NullString)
      p2inout.SendEvent(New NEW_LS_Components.Ready_For_PDI_Connection())
      Call RtsEnter_WAITING_FOR_PDI_OR_MAINTENANCE()
      RetValue = True
    Else
      RetValue = False
    End If
  End Sub

  ''' <summary>
  ''' Each RtsExitSSOf_* method marks its state as visited in OperatedStates. For leaf states that
  ''' is all it does.
  ''' </summary>
  Private Sub RtsExitSSOf_NO_OPERATING_VOLTAGE()

    If Not OperatedStates.Contains("48d2e301-6c43-4f1e-82ec-35deaeb2d862|") Then
      OperatedStates = OperatedStates & "48d2e301-6c43-4f1e-82ec-35deaeb2d862|"
    End If

  End Sub

  Private Sub RtsExitSSOf_OPERATING_VOLTAGE_SUPPLIED()

    If Not OperatedStates.Contains("da616023-5253-4e05-b886-1b1bb3e7a15e|") Then
      OperatedStates = OperatedStates & "da616023-5253-4e05-b886-1b1bb3e7a15e|"
    End If

    ' Exits whichever substate is active, then marks the level NotIn. Example: a power-off in
    ' OPERATIONAL reports the parent EXIT, then the OPERATIONAL EXIT, then sets this field to
    ' NotIn.
    Select Case (RtsCurrent_OPERATING_VOLTAGE_SUPPLIED)
      Case RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_BOOTING
        Call RtsExit_BOOTING()
      Case RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_OPERATIONAL
        Call RtsExit_OPERATIONAL()
      Case RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_FALLBACK_MODE
        Call RtsExit_FALLBACK_MODE()
      Case RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_INITIALISING
        Call RtsExit_INITIALISING()
    End Select
    RtsCurrent_OPERATING_VOLTAGE_SUPPLIED = RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States.RtsF_EST_EfeSOPERATING_VOLTAGE_SUPPLIED_States_NotIn_OPERATING_VOLTAGE_SUPPLIED
  End Sub

  Private Sub RtsExitSSOf_BOOTING()

    If Not OperatedStates.Contains("584378e8-56e4-4e55-95b6-e6ab3b8cb2d9|") Then
      OperatedStates = OperatedStates & "584378e8-56e4-4e55-95b6-e6ab3b8cb2d9|"
    End If

  End Sub

  Private Sub RtsExitSSOf_OPERATIONAL()

    If Not OperatedStates.Contains("a4636040-14bc-476e-ad26-646acfd7b1e2|") Then
      OperatedStates = OperatedStates & "a4636040-14bc-476e-ad26-646acfd7b1e2|"
    End If

  End Sub

  Private Sub RtsExitSSOf_FALLBACK_MODE()

    If Not OperatedStates.Contains("27b5cf4a-4264-49c1-a4de-bb0da190439b|") Then
      OperatedStates = OperatedStates & "27b5cf4a-4264-49c1-a4de-bb0da190439b|"
    End If

  End Sub

  Private Sub RtsExitSSOf_INITIALISING()

    If Not OperatedStates.Contains("97fddfbe-c29c-49ad-bc52-e3f5344cc678|") Then
      OperatedStates = OperatedStates & "97fddfbe-c29c-49ad-bc52-e3f5344cc678|"
    End If

    ' Same pattern one level down. Through RtsExit_WAITING_FOR_NO_MAINTENANCE_TIMEOUT it also
    ' stops the timer when that state was active.
    Select Case (RtsCurrent_INITIALISING)
      Case RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_DATA_UPDATE
        Call RtsExit_WAITING_FOR_DATA_UPDATE()
      Case RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI
        Call RtsExit_WAITING_FOR_PDI()
      Case RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_PDI_OR_MAINTENANCE
        Call RtsExit_WAITING_FOR_PDI_OR_MAINTENANCE()
      Case RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_WAITING_FOR_NO_MAINTENANCE_TIMEOUT
        Call RtsExit_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()
    End Select
    RtsCurrent_INITIALISING = RtsF_EST_EfeSINITIALISING_States.RtsF_EST_EfeSINITIALISING_States_NotIn_INITIALISING
  End Sub

  Private Sub RtsExitSSOf_WAITING_FOR_DATA_UPDATE()

    If Not OperatedStates.Contains("55f58d21-99c3-47dc-864d-0ad4cb189745|") Then
      OperatedStates = OperatedStates & "55f58d21-99c3-47dc-864d-0ad4cb189745|"
    End If

  End Sub

  Private Sub RtsExitSSOf_WAITING_FOR_PDI()

    If Not OperatedStates.Contains("f54cc688-486a-4a44-b544-db367429a879|") Then
      OperatedStates = OperatedStates & "f54cc688-486a-4a44-b544-db367429a879|"
    End If

  End Sub

  Private Sub RtsExitSSOf_WAITING_FOR_PDI_OR_MAINTENANCE()

    If Not OperatedStates.Contains("11146d81-ef08-452c-85fc-133b181b8586|") Then
      OperatedStates = OperatedStates & "11146d81-ef08-452c-85fc-133b181b8586|"
    End If

  End Sub

  Private Sub RtsExitSSOf_WAITING_FOR_NO_MAINTENANCE_TIMEOUT()

    If Not OperatedStates.Contains("0f0b2e27-8057-43d0-a442-6c015c8c4f95|") Then
      OperatedStates = OperatedStates & "0f0b2e27-8057-43d0-a442-6c015c8c4f95|"
    End If

  End Sub

  Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
    ' Returns in TTL how long the caller may wait before the next step: the smaller of 10000 and
    ' the timer's remaining time. For example, a timer with 250 left gives TTL 250.
    Dim TimerTTL As SMSupport.Duration = 10000

    CurrentTime = NewCurrentTime
    ' The timer is advanced before the elapsed check, so an expiry is handled in the same step
    ' whose time passes it. The handler runs synchronously under RtsBusy.
    RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1.TStep(CurrentTime)
    If (RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1.HasElapsed()) Then
      RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1.TStop()
      RtsWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1_CallBack(Me)
    End If
    TimerTTL = SMSupport.Duration.MinOf(TimerTTL, RtsAttWAITING_FOR_NO_MAINTENANCE_TIMEOUT_Timer1.TimeToLive())

    TTL = TimerTTL
  End Sub
  ''' <summary>
  ''' The parameter CurrentTime shadows the field. The field changes only inside SMStep.
  ''' </summary>
  Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
    Dim Retvalue As Boolean = False

    ' On the first call the initial transition runs: NotIn becomes NO_OPERATING_VOLTAGE. The next
    ' pass finds nothing with change events off, so the loop ends. SMStarted prevents this from
    ' running again.
    If (Not SMStarted) Then
      Retvalue = True
      Do While (Retvalue = True)
        Call RtsRunToCompletion(Retvalue)
      Loop
      SMStarted = True
    End If

    ' Messages are handled before the timer and the change events. If a message and an input edge
    ' arrive in the same step, the message transition happens first and the edge is judged against
    ' the resulting state.
    GetQueue().DispatchAllExisting(Me)
    SMStep(CurrentTime, TTL)

    RunChangeEvents()
  End Sub

  Public Sub RunChangeEvents()
    Dim RetValue As Boolean = False
    ' Takes one snapshot per transition. The same snapshots become the ChgFlgLast values at the
    ' end, so an input held high yields one edge. Example: T4in_Booted reads false, then true, so
    ' ChgFlg3 is true in this sweep; if it stays true, ChgFlg3 is false in the next sweep.
    Dim CeSenseExpr As Boolean = T3in_Reset.GetLatchedValue()

    ChgFlg8 = EvalTrigger(CeSenseExpr, ChgFlgLast8)
    Dim CeSenseExpr0 As Boolean = T7in_Invalid_Or_Missing_Basic_Data.GetLatchedValue()

    ChgFlg5 = EvalTrigger(CeSenseExpr0, ChgFlgLast5)
    Dim CeSenseExpr1 As Boolean = T2in_Power_Off_Detected.GetLatchedValue()

    ChgFlg2 = EvalTrigger(CeSenseExpr1, ChgFlgLast2)
    Dim CeSenseExpr2 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()

    ChgFlg4 = EvalTrigger(CeSenseExpr2, ChgFlgLast4)
    Dim CeSenseExpr3 As Boolean = T4in_Booted.GetLatchedValue()

    ChgFlg3 = EvalTrigger(CeSenseExpr3, ChgFlgLast3)
    Dim CeSenseExpr4 As Boolean = T1in_Power_On_Detected.GetLatchedValue()

    ChgFlg1 = EvalTrigger(CeSenseExpr4, ChgFlgLast1)
    Dim CeSenseExpr5 As Boolean = T3in_Reset.GetLatchedValue()

    ChgFlg9 = EvalTrigger(CeSenseExpr5, ChgFlgLast9)
    Dim CeSenseExpr6 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()

    ChgFlg10 = EvalTrigger(CeSenseExpr6, ChgFlgLast10)
    Dim CeSenseExpr7 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()

    ChgFlg7 = EvalTrigger(CeSenseExpr7, ChgFlgLast7)
    Dim CeSenseExpr8 As Boolean = T3in_Reset.GetLatchedValue()

    ChgFlg6 = EvalTrigger(CeSenseExpr8, ChgFlgLast6)
    ' Cleared so the sweep starts with no visited states. Every state entered or exited during the
    ' passes then blocks its own change events for the rest of the sweep.
    OperatedStates = ""

    ' Ten passes, each firing at most one transition. The flags stay set between passes. A state
    ' that fired or was entered in this sweep cannot fire again, so the passes work through the
    ' enabled events at different levels in order.
    Call RtsRunToCompletion(RetValue, True)
    Call RtsRunToCompletion(RetValue, True)
    Call RtsRunToCompletion(RetValue, True)
    Call RtsRunToCompletion(RetValue, True)
    Call RtsRunToCompletion(RetValue, True)
    Call RtsRunToCompletion(RetValue, True)
    Call RtsRunToCompletion(RetValue, True)
    Call RtsRunToCompletion(RetValue, True)
    Call RtsRunToCompletion(RetValue, True)
    Call RtsRunToCompletion(RetValue, True)

    ' Stored after the passes, so the next sweep detects edges against this sweep's snapshot
    ' rather than against values changed during the passes.
    ChgFlgLast8 = CeSenseExpr
    ChgFlgLast5 = CeSenseExpr0
    ChgFlgLast2 = CeSenseExpr1
    ChgFlgLast4 = CeSenseExpr2
    ChgFlgLast3 = CeSenseExpr3
    ChgFlgLast1 = CeSenseExpr4
    ChgFlgLast9 = CeSenseExpr5
    ChgFlgLast10 = CeSenseExpr6
    ChgFlgLast7 = CeSenseExpr7
    ChgFlgLast6 = CeSenseExpr8

    ' Repeats while DecrementInPorts reports true for any port. Each round reads every input once
    ' with the ports masked and once unmasked. An event re-fires only if its flag is set, the
    ' unmasked read is true and the masked read is false.
    Do While (DecrementInPorts() = True)
      MaskInPorts(True)
      Dim CeSenseExpr9 As Boolean = T3in_Reset.GetLatchedValue()

      Dim CeSenseExpr10 As Boolean = T7in_Invalid_Or_Missing_Basic_Data.GetLatchedValue()

      Dim CeSenseExpr11 As Boolean = T2in_Power_Off_Detected.GetLatchedValue()

      Dim CeSenseExpr12 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()

      Dim CeSenseExpr13 As Boolean = T4in_Booted.GetLatchedValue()

      Dim CeSenseExpr14 As Boolean = T1in_Power_On_Detected.GetLatchedValue()

      Dim CeSenseExpr15 As Boolean = T3in_Reset.GetLatchedValue()

      Dim CeSenseExpr16 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()

      Dim CeSenseExpr17 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()

      Dim CeSenseExpr18 As Boolean = T3in_Reset.GetLatchedValue()

      MaskInPorts(False)
      Dim CeSenseExpr19 As Boolean = T3in_Reset.GetLatchedValue()

      Dim CeSenseExpr110 As Boolean = T7in_Invalid_Or_Missing_Basic_Data.GetLatchedValue()

      Dim CeSenseExpr111 As Boolean = T2in_Power_Off_Detected.GetLatchedValue()

      Dim CeSenseExpr112 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()

      Dim CeSenseExpr113 As Boolean = T4in_Booted.GetLatchedValue()

      Dim CeSenseExpr114 As Boolean = T1in_Power_On_Detected.GetLatchedValue()

      Dim CeSenseExpr115 As Boolean = T3in_Reset.GetLatchedValue()

      Dim CeSenseExpr116 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()

      Dim CeSenseExpr117 As Boolean = T5in_SIL_Not_Fulfilled.GetLatchedValue()

      Dim CeSenseExpr118 As Boolean = T3in_Reset.GetLatchedValue()

      ' The flags are copied before the tests, so all ten tests in a round see the same flags even
      ' though each firing rewrites them. After a round, only the last fired flag is still true,
      ' which limits later rounds to that event.
      Dim CeSubExpr8 As Boolean = ChgFlg8
      Dim CeSubExpr5 As Boolean = ChgFlg5
      Dim CeSubExpr2 As Boolean = ChgFlg2
      Dim CeSubExpr4 As Boolean = ChgFlg4
      Dim CeSubExpr3 As Boolean = ChgFlg3
      Dim CeSubExpr1 As Boolean = ChgFlg1
      Dim CeSubExpr9 As Boolean = ChgFlg9
      Dim CeSubExpr10 As Boolean = ChgFlg10
      Dim CeSubExpr7 As Boolean = ChgFlg7
      Dim CeSubExpr6 As Boolean = ChgFlg6

      ' On a match, this event's flag alone is set, the visited list is cleared, and one pass
      ' runs. The other nine tests have the same structure, each for its own event.
      If (((CeSubExpr8 And CeSenseExpr19) And Not CeSenseExpr9) = True) Then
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
        Call RtsRunToCompletion(RetValue, True)
      End If

      If (((CeSubExpr5 And CeSenseExpr110) And Not CeSenseExpr10) = True) Then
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
        Call RtsRunToCompletion(RetValue, True)
      End If

      If (((CeSubExpr2 And CeSenseExpr111) And Not CeSenseExpr11) = True) Then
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
        Call RtsRunToCompletion(RetValue, True)
      End If

      If (((CeSubExpr4 And CeSenseExpr112) And Not CeSenseExpr12) = True) Then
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
        Call RtsRunToCompletion(RetValue, True)
      End If

      If (((CeSubExpr3 And CeSenseExpr113) And Not CeSenseExpr13) = True) Then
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
        Call RtsRunToCompletion(RetValue, True)
      End If

      If (((CeSubExpr1 And CeSenseExpr114) And Not CeSenseExpr14) = True) Then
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
        Call RtsRunToCompletion(RetValue, True)
      End If

      If (((CeSubExpr9 And CeSenseExpr115) And Not CeSenseExpr15) = True) Then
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
        Call RtsRunToCompletion(RetValue, True)
      End If

      If (((CeSubExpr10 And CeSenseExpr116) And Not CeSenseExpr16) = True) Then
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
        Call RtsRunToCompletion(RetValue, True)
      End If

      If (((CeSubExpr7 And CeSenseExpr117) And Not CeSenseExpr17) = True) Then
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
        Call RtsRunToCompletion(RetValue, True)
      End If

      If (((CeSubExpr6 And CeSenseExpr118) And Not CeSenseExpr18) = True) Then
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
        Call RtsRunToCompletion(RetValue, True)
      End If

    Loop

    ' Clears every flag, so no edge carries over into message handling or into the next sweep's
    ' passes.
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
  ''' True only when change events are active, the source state has not been visited in this sweep,
  ''' and the flag is set. Example: in BOOTING with ChgFlg3 set it returns True; if BOOTING was
  ''' entered earlier in the same sweep it returns False.
  ''' </summary>
  Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
    Dim Retvalue As Boolean = False

    If (ChangeEventActive = True) Then
      If (Not OperatedStates.Contains(ThisState & "|")) Then
        If (ExprValue = True) Then
          Retvalue = True
        End If
      End If
    End If

    Return Retvalue
  End Function

  ''' <summary>
  ''' Detects a rising edge. (True, False) gives True; (True, True) and any False current value give
  ''' False.
  ''' </summary>
  Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
    Dim Retvalue As Boolean = False

    If (ExprValue = True And LastExprValue = False) Then
      Retvalue = True
    End If

    Return Retvalue
  End Function

  ''' <summary>
  ''' Or does not short-circuit, so Decrement is called on all eight ports every time. The result is
  ''' true if any one of them returned true.
  ''' </summary>
  Public Function DecrementInPorts() As Boolean
    DecrementInPorts = False

    DecrementInPorts = (DecrementInPorts Or D20in_Con_MDM_Used.Decrement())
    DecrementInPorts = (DecrementInPorts Or D21in_Con_tmax_No_Maintenence.Decrement())
    DecrementInPorts = (DecrementInPorts Or T1in_Power_On_Detected.Decrement())
    DecrementInPorts = (DecrementInPorts Or T2in_Power_Off_Detected.Decrement())
    DecrementInPorts = (DecrementInPorts Or T3in_Reset.Decrement())
    DecrementInPorts = (DecrementInPorts Or T4in_Booted.Decrement())
    DecrementInPorts = (DecrementInPorts Or T5in_SIL_Not_Fulfilled.Decrement())
    DecrementInPorts = (DecrementInPorts Or T7in_Invalid_Or_Missing_Basic_Data.Decrement())
    Return DecrementInPorts
  End Function

  ''' <summary>
  ''' Applies the same mask setting to all eight input ports, including the D20in and D21in
  ''' configuration inputs, not only the T* trigger ports.
  ''' </summary>
  Public Sub MaskInPorts(ByVal What As Boolean)
    D20in_Con_MDM_Used.Mask(What)
    D21in_Con_tmax_No_Maintenence.Mask(What)
    T1in_Power_On_Detected.Mask(What)
    T2in_Power_Off_Detected.Mask(What)
    T3in_Reset.Mask(What)
    T4in_Booted.Mask(What)
    T5in_SIL_Not_Fulfilled.Mask(What)
    T7in_Invalid_Or_Missing_Basic_Data.Mask(What)
  End Sub

  ''' <summary>
  ''' SMQueueStep dispatches through this method, so an override changes which queue's messages the
  ''' instance processes.
  ''' </summary>
  Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue
    Return TheQueue
  End Function
  ''' <summary>
  ''' Adds nothing of its own. All conversion behaviour comes from TypeConverterBase.
  ''' </summary>
  Public Class TypeConverter

    Inherits SMSupport.TypeConverterBase
  End Class

End Class
End Namespace

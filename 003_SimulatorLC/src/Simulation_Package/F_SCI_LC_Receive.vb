' Simulates a state machine for receiving level-crossing commands. Its top level starts in a
' waiting state and moves, as the d51in state string changes, into a command-receiving composite
' state or a national-specific state. The composite state holds two parallel regions, one for
' activation and one for local-operation handover. Queued command messages go through DispatchOne
' to the public RtsCd_ methods, which lock RtsBusy, try one matching transition and then run
' RtsRunToCompletion. Input-driven transitions run in RunChangeEvents, which turns each input
' condition into a rising-edge flag; SenseTrigger then lets a flag fire only from a state not yet
' entered or exited in the same pass, as recorded in OperatedStates. SMGInitialize must run before
' SMQueueStep, which does the initial entry once, then dispatches commands, then calls SMStep and
' RunChangeEvents.
Imports SMSupport
Imports SySimFWK
Imports SimSupport
Imports SimSupport.SimPrimitives
Imports EULYNX_Profile.Data_Types


Namespace Simulation_Package
''' <summary>
''' Holds one top-level state variable and two region state variables, and changes them only through
''' the RtsEnter_, RtsExit_ and RtsDefault_ methods, so that each state change also sends its
''' notifications and output values.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
  Public Class F_SCI_LC_Receive
  Implements SMQueued


  #Region "State Objects"
  ''' <summary>
  ''' Top-level state. SMGInitialize sets it to NotIn, and the first RtsRunToCompletion call moves
  ''' it from there into WAITING_1.
  ''' </summary>
  Private RtsCurrent_F_SCI_LC_Receive As RtsF_SCI_LC_Receive_States
  ''' <summary>
  ''' Activation region. It holds a real state only while the top level is
  ''' RECEIVING_LEVEL_CROSSING_COMMANDS, and RtsExitSSOf_RECEIVING_LEVEL_CROSSING_COMMANDS puts it
  ''' back to NotIn.
  ''' </summary>
  Private RtsCurrent_RECEIVING_ACTIVATION_STATE As RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States
  ''' <summary>
  ''' Handover region. It follows the same rule as the activation region: a real state only inside
  ''' RECEIVING_LEVEL_CROSSING_COMMANDS, NotIn otherwise.
  ''' </summary>
  Private RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER As RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States
  ''' <summary>
  ''' Semaphore created in SMGInitialize. Every RtsCd_ entry point locks it around a command and its
  ''' run-to-completion loop.
  ''' </summary>
  Private RtsBusy As RtsSemaphore
  #End Region


  #Region "Private Change Indicators"
  ''' <summary>
  ''' Trigger 2 pair: d51in equals "BOOTING". The Last field keeps the previous step's value, so
  ''' ChgFlg2 is set only on a False-to-True change. It re-enters RECEIVING_LEVEL_CROSSING_COMMANDS.
  ''' </summary>
  Private ChgFlgLast2 As Boolean
  Private ChgFlg2 As Boolean
  ''' <summary>
  ''' Trigger 5 pair: d51in is "INITIALISING" while D55in is True. It moves DEACTIVATED to
  ''' ACTIVATED.
  ''' </summary>
  Private ChgFlgLast5 As Boolean
  Private ChgFlg5 As Boolean
  ''' <summary>
  ''' Trigger 1 pair: d51in is "OPERATIONAL", "BOOTING" or "INITIALISING". It takes
  ''' NATIONAL_SPECIFIC_STATE back into RECEIVING_LEVEL_CROSSING_COMMANDS.
  ''' </summary>
  Private ChgFlgLast1 As Boolean
  Private ChgFlg1 As Boolean
  ''' <summary>
  ''' Trigger 7 pair: d51in equals "BOOTING". It takes WAITING_1 into
  ''' RECEIVING_LEVEL_CROSSING_COMMANDS.
  ''' </summary>
  Private ChgFlgLast7 As Boolean
  Private ChgFlg7 As Boolean
  ''' <summary>
  ''' Trigger 4 pair: d53in equals "Delay Expired". It moves ACTIVATED to DEACTIVATED and pulses the
  ''' deactivate output.
  ''' </summary>
  Private ChgFlgLast4 As Boolean
  Private ChgFlg4 As Boolean
  ''' <summary>
  ''' Trigger 3 pair: d51in is "FALLBACK_MODE" or "NO_OPERATING_VOLTAGE". It moves
  ''' RECEIVING_LEVEL_CROSSING_COMMANDS into NATIONAL_SPECIFIC_STATE.
  ''' </summary>
  Private ChgFlgLast3 As Boolean
  Private ChgFlg3 As Boolean
  ''' <summary>
  ''' Trigger 6 pair: uses the same condition as trigger 5, but applies in PRE_ACTIVATED and moves
  ''' it to ACTIVATED.
  ''' </summary>
  Private ChgFlgLast6 As Boolean
  Private ChgFlg6 As Boolean
  #End Region


  #Region "Private Data"
  ' Time deltas smaller than this value get ignored on tick timers (in seconds):
  Private Const TickDivider As Single = 0.05
  ''' <summary>
  ''' Set to Nothing by SMGInitialize and overwritten by SMStep with the time of each step.
  ''' </summary>
  Private CurrentTime As Time
  ''' <summary>
  ''' Pipe-terminated list of the identifiers of states entered or exited since the last reset.
  ''' RunChangeEvents clears it before each sensing pass, and SenseTrigger refuses to fire a change
  ''' transition from any state already listed, so one state is not left twice in the same pass.
  ''' </summary>
  Private OperatedStates As String = ""
  ''' <summary>
  ''' False until SMQueueStep has run the initial transitions. Only that first call drives the
  ''' machine out of NotIn.
  ''' </summary>
  Private SMStarted As Boolean

  ''' <summary>
  ''' Sender of the message being dispatched. DispatchOne sets it just before calling the matching
  ''' RtsCd_ method.
  ''' </summary>
  Protected Sender As Object
  ''' <summary>
  ''' Per-instance queue for command messages. GetQueue returns it, and SMQueueStep drains it once
  ''' per step.
  ''' </summary>
  Private TheQueue As F_SCI_LC_ReceiveSMQueue = New F_SCI_LC_ReceiveSMQueue()
  #End Region


  #Region "Input and Output Ports, Core"
  ''' <summary>
  ''' Each RtsEnter_ method reports its state here, with the state's identifier and a readable path
  ''' such as RECEIVING_LEVEL_CROSSING_COMMANDS::RECEIVING_ACTIVATION_STATE::ACTIVATED.
  ''' </summary>
  Private WithEvents SimCore As OSimDeviceCore
  ''' <summary>
  ''' Set to "Activated", "Deactivated", "Isolated" or "Pre Activated" by the matching
  ''' activation-region entry method.
  ''' </summary>
  Protected d1out_Receive_LC_State As OOutputPort(Of String)
  ''' <summary>
  ''' Set to "No Handover", "Initiated" or "Established" on entry to the matching handover state.
  ''' Entering WAITING leaves it unchanged.
  ''' </summary>
  Protected d8out_Handover_To_Local_Operator_State As OOutputPort(Of String)
  ''' <summary>
  ''' Compared only against "Delay Expired", the source of trigger 4.
  ''' </summary>
  Protected d53in_Time_Expired As OInputPort(Of String)
  ''' <summary>
  ''' Takes part only in DecrementInPorts and MaskInPorts. No trigger expression here reads its
  ''' value.
  ''' </summary>
  Protected P1in As OInputPort(Of SCI_LC_Command)
  ''' <summary>
  ''' The four PulsedOut ports below are each driven with SetValue(True) as a side effect of an
  ''' entry or transition: activate on entering ACTIVATED, pre-activate on entering PRE_ACTIVATED,
  ''' national-specific on entering NATIONAL_SPECIFIC_STATE, and deactivate on the transitions into
  ''' DEACTIVATED.
  ''' </summary>
  Protected T31out_Activate_LCPF As OOutputPort(Of PulsedOut)
  Protected T33out_Pre_Activate_LCPF As OOutputPort(Of PulsedOut)
  Protected T34out_National_Specific_State_LCPF As OOutputPort(Of PulsedOut)
  Protected T32out_Deactivate_LCPF As OOutputPort(Of PulsedOut)
  ''' <summary>
  ''' String state input compared by exact text in triggers 1, 2, 3, 5, 6 and 7. Any other value,
  ''' including an empty one, makes all those conditions False.
  ''' </summary>
  Protected d51in_EST_EfeS_State As OInputPort(Of String)
  ''' <summary>
  ''' Read as a latched Boolean in two places: to choose the default activation state (True gives
  ''' ACTIVATED, False gives DEACTIVATED) and inside triggers 5 and 6.
  ''' </summary>
  Protected D55in_Con_Inital_Activate_LCPF As OInputPort(Of Boolean)
  #End Region

  ''' <summary>
  ''' Takes at most one transition per call and reports through RetValue whether it did, so callers
  ''' loop until it returns False. Change-triggered transitions fire only when ChangeEventsActive is
  ''' True and their ChgFlg is set. With it False, only the unconditional exit from NotIn can fire,
  ''' so the loops in the command methods and in SMQueueStep stop after at most that one extra step.
  ''' </summary>
  Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
    Dim ThisState As String = Nothing
    ' Inner activation transitions are checked first, and only while the composite state is active
    ' with at least one region entered. When both an inner and a top-level trigger are set, the
    ' inner one wins for this call.
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_RECEIVING_LEVEL_CROSSING_COMMANDS And (RtsCurrent_RECEIVING_ACTIVATION_STATE <> RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_NotIn_RECEIVING_ACTIVATION_STATE Or RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER <> RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_NotIn_RECEIVE_LOCAL_OPERATION_HANDOVER) Then
      If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_ACTIVATED Then
        ' Checking for event transition
        ThisState = "856cfec5-6088-411d-b36f-79f24ccd99fe"

        ' ACTIVATED plus a rising "Delay Expired" pulses the deactivate output between leaving
        ' ACTIVATED and entering DEACTIVATED, so the pulse comes after the exit notification and
        ' before DEACTIVATED writes "Deactivated".
        If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then
          ' Exit from the ActivationState 
          RtsExit_ACTIVATED()
          RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "b6be0b49-ce3e-4450-a2c6-b1243de4642f", 0, NullString)
          ' Command T32out_Deactivate_LCPF()
          T32out_Deactivate_LCPF.SetValue(True)

          ' Enter into the ActivationState 
          RtsEnter_DEACTIVATED()
          ' Returning after the first transition lets the caller's next call see the new state.
          ' RunChangeEvents calls this seven times per pass to allow up to that many chained
          ' transitions.
          RetValue = True
          Return
        End If
      End If
      If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_DEACTIVATED Then
        ' Checking for event transition
        ThisState = "b89fb0c5-6b4b-426d-9fbc-2fce4134bfe9"

        ' DEACTIVATED goes straight back to ACTIVATED without any pulse of its own;
        ' RtsEnter_ACTIVATED supplies the activate pulse and the "Activated" output.
        If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then
          ' Exit from the ActivationState 
          RtsExit_DEACTIVATED()
          RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "74b6a379-a03e-4d64-8f4f-748b1add2065", 0, NullString)
          ' Enter into the ActivationState 
          RtsEnter_ACTIVATED()
          RetValue = True
          Return
        End If
      End If
      If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_PRE_ACTIVATED Then
        ' Checking for event transition
        ThisState = "15bccdc4-a655-4db4-b3b0-1d776d6c3d8f"

        ' Triggers 5 and 6 share one expression, so on the same input edge whichever activation
        ' state is current moves to ACTIVATED.
        If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) Then
          ' Exit from the ActivationState 
          RtsExit_PRE_ACTIVATED()
          RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "8412ba95-1e13-4479-950f-739e9b5a546c", 0, NullString)
          ' Enter into the ActivationState 
          RtsEnter_ACTIVATED()
          RetValue = True
          Return
        End If
      End If
    End If
    ' Has no trigger, so it fires on the first call in any mode. It sends enter, exit and
    ' transition notifications for the initial junction and then enters WAITING_1.
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_NotIn_F_SCI_LC_Receive Then
      ThisState = "6e274936-c587-45db-8835-dc38a4c2420b"
      ' Transition from the Initial Junction 
      RtsNotify(Me, NotifyEnum.EnterState, "6e274936-c587-45db-8835-dc38a4c2420b", 0, NullString)

      RtsNotify(Me, NotifyEnum.ExitState, "6e274936-c587-45db-8835-dc38a4c2420b", 0, NullString)

      RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "596fadaa-7ce5-4d8f-813f-ffeb3f7dd5f4", 0, NullString)

      ' Enter the CompositeState 
      RtsEnter_WAITING_1()
      RetValue = True
      Exit Sub
    End If
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_NATIONAL_SPECIFIC_STATE Then
      ' Checking for event transition
      ThisState = "33fda23c-672a-49d0-84ac-4b0ada0053e5"

      ' Any change into "OPERATIONAL", "BOOTING" or "INITIALISING" takes NATIONAL_SPECIFIC_STATE
      ' back into RECEIVING_LEVEL_CROSSING_COMMANDS through its default path, which picks the
      ' activation state fresh from D55in and resets handover to WAITING.
      If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then
        ' Exit from the CompositeState 
        RtsExit_NATIONAL_SPECIFIC_STATE()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "665330a6-c339-4ede-9191-71243e8803df", 0, NullString)
        ' Enter the CompositeState 
        RtsDefault_RECEIVING_LEVEL_CROSSING_COMMANDS()
        RetValue = True
        Exit Sub
      End If
    End If
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_RECEIVING_LEVEL_CROSSING_COMMANDS Then
      ' Checking for event transition
      ThisState = "4da15136-8376-4a24-9749-fac8a01d1e76"

      ' A self-transition on "BOOTING": both regions are exited and set to NotIn, then re-entered
      ' through their defaults. This resets any handover state and re-evaluates D55in.
      If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then
        ' Exit from the CompositeState 
        RtsExit_RECEIVING_LEVEL_CROSSING_COMMANDS()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "81265979-59e2-4845-a8b5-b109a58afcf8", 0, NullString)
        ' Enter the CompositeState 
        RtsDefault_RECEIVING_LEVEL_CROSSING_COMMANDS()
        RetValue = True
        Exit Sub
      End If
    End If
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_RECEIVING_LEVEL_CROSSING_COMMANDS Then
      ' Checking for event transition
      ThisState = "4da15136-8376-4a24-9749-fac8a01d1e76"

      ' Uses the same state identifier as the check above. After the BOOTING re-entry has listed
      ' that identifier in OperatedStates, this fallback transition cannot also fire in the same
      ' pass, and the reverse also holds.
      If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then
        ' Exit from the CompositeState 
        RtsExit_RECEIVING_LEVEL_CROSSING_COMMANDS()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "ff0f579e-61aa-4654-b03a-0b0ebf67d834", 0, NullString)
        ' Enter into the StateWithContainer 
        RtsEnter_NATIONAL_SPECIFIC_STATE()
        RetValue = True
        Exit Sub
      End If
    End If
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_WAITING_1 Then
      ' Checking for event transition
      ThisState = "4c1d9621-1eb5-4056-8e08-f187d0ed5a41"

      ' The top-level identifier here is entered under the readable name "WAITING". Leaving it on
      ' "BOOTING" enters the composite through the same default path as the
      ' NATIONAL_SPECIFIC_STATE exit.
      If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) Then
        ' Exit from the StateWithContainer 
        RtsExit_WAITING_1()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "bfc6e70e-f8f8-46f6-83f8-f4ea69840152", 0, NullString)
        ' Enter the CompositeState 
        RtsDefault_RECEIVING_LEVEL_CROSSING_COMMANDS()
        RetValue = True
        Exit Sub
      End If
    End If
    ' No guard matched, or every matching state was already listed in OperatedStates, so the
    ' caller's loop ends.
    RetValue = False
  End Sub

  ''' <summary>
  ''' Must run before any step or command. The enum zero values are NATIONAL_SPECIFIC_STATE,
  ''' ACTIVATED and WAITING, so without the explicit NotIn assignments below, a new instance would
  ''' look as if it were already in those states and the initial transition would never fire.
  ''' </summary>
  Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
    SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
    'Initialize top level statemachine of this device
    SimInitialize()

    ' Set Current Time
    CurrentTime = Nothing
    ' Registers this instance with the class identifier reported again under "$ClassID", and hands
    ' over the three shared callbacks used to inject events and to read or write attributes by
    ' name.
    RtsNotifySynchronous(Me, NotifyEnum.IsRtsObjectConstructionEnd, "3242738d-8c22-4865-bea8-24d780d32bf2", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
    'Call simulation engine to create a semaphore to be used in order to guarantee the ObjectStep can only be called round robin
    RtsBase.RtsCreateSemaphore(RtsBusy)
    ' The region variables are reset while the new semaphore is held, in the same way the RtsCd_
    ' methods hold it while they change state.
    RtsBase.RtsLock(RtsBusy)
    ' Initialise all local data
    RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_NotIn_F_SCI_LC_Receive
    RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_NotIn_RECEIVING_ACTIVATION_STATE
    RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_NotIn_RECEIVE_LOCAL_OPERATION_HANDOVER
    RtsBase.RtsUnlock(RtsBusy)
  End Sub

  Public Sub SMGTerminate()
    'Make sure object will be destroyed
    RtsUnregister(Me)
  End Sub

  ''' <summary>
  ''' Every RtsEnter_ method follows the same order: record the state in OperatedStates, notify
  ''' entry, report to SimCore, update the region variable, and only then write outputs. A value
  ''' written by an output therefore always follows the state notification.
  ''' </summary>
  Private Sub RtsEnter_NATIONAL_SPECIFIC_STATE()
    ' The Contains check keeps each identifier at most once in the list, even when a state is
    ' entered and exited in the same pass.
    If OperatedStates.Contains("33fda23c-672a-49d0-84ac-4b0ada0053e5|") = False Then
      OperatedStates += "33fda23c-672a-49d0-84ac-4b0ada0053e5|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "33fda23c-672a-49d0-84ac-4b0ada0053e5", 0, NullString)
    SimCore.EnterState("33fda23c-672a-49d0-84ac-4b0ada0053e5", "NATIONAL_SPECIFIC_STATE")
    RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_NATIONAL_SPECIFIC_STATE
    ' Command T34out_National_Specific_State_LCPF()
    T34out_National_Specific_State_LCPF.SetValue(True)
  End Sub

  ''' <summary>
  ''' Sets only the top-level variable. Callers go through
  ''' RtsDefault_RECEIVING_LEVEL_CROSSING_COMMANDS so that both regions are also entered.
  ''' </summary>
  Private Sub RtsEnter_RECEIVING_LEVEL_CROSSING_COMMANDS()
    If OperatedStates.Contains("4da15136-8376-4a24-9749-fac8a01d1e76|") = False Then
      OperatedStates += "4da15136-8376-4a24-9749-fac8a01d1e76|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "4da15136-8376-4a24-9749-fac8a01d1e76", 0, NullString)
    SimCore.EnterState("4da15136-8376-4a24-9749-fac8a01d1e76", "RECEIVING_LEVEL_CROSSING_COMMANDS")
    RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_RECEIVING_LEVEL_CROSSING_COMMANDS
  End Sub

  Private Sub RtsEnter_WAITING_1()
    If OperatedStates.Contains("4c1d9621-1eb5-4056-8e08-f187d0ed5a41|") = False Then
      OperatedStates += "4c1d9621-1eb5-4056-8e08-f187d0ed5a41|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "4c1d9621-1eb5-4056-8e08-f187d0ed5a41", 0, NullString)
    SimCore.EnterState("4c1d9621-1eb5-4056-8e08-f187d0ed5a41", "WAITING")
    RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_WAITING_1
  End Sub

  ''' <summary>
  ''' Writes "Activated" and then pulses the activate output. It is reached from the default path,
  ''' from triggers 5 and 6, and from Activation commands in DEACTIVATED or PRE_ACTIVATED.
  ''' </summary>
  Private Sub RtsEnter_ACTIVATED()
    If OperatedStates.Contains("856cfec5-6088-411d-b36f-79f24ccd99fe|") = False Then
      OperatedStates += "856cfec5-6088-411d-b36f-79f24ccd99fe|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "856cfec5-6088-411d-b36f-79f24ccd99fe", 0, NullString)
    SimCore.EnterState("856cfec5-6088-411d-b36f-79f24ccd99fe", "RECEIVING_LEVEL_CROSSING_COMMANDS::RECEIVING_ACTIVATION_STATE::ACTIVATED")
    RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_ACTIVATED
    ' Command d1out_Receive_LC_State('Activated')
    d1out_Receive_LC_State.SetValue("Activated")
    ' Command T31out_Activate_LCPF()
    T31out_Activate_LCPF.SetValue(True)
  End Sub

  ''' <summary>
  ''' Writes only the state text. Each path that reaches it from ACTIVATED, PRE_ACTIVATED or the
  ''' default pulses the deactivate output first. The path from ISOLATED does not.
  ''' </summary>
  Private Sub RtsEnter_DEACTIVATED()
    If OperatedStates.Contains("b89fb0c5-6b4b-426d-9fbc-2fce4134bfe9|") = False Then
      OperatedStates += "b89fb0c5-6b4b-426d-9fbc-2fce4134bfe9|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "b89fb0c5-6b4b-426d-9fbc-2fce4134bfe9", 0, NullString)
    SimCore.EnterState("b89fb0c5-6b4b-426d-9fbc-2fce4134bfe9", "RECEIVING_LEVEL_CROSSING_COMMANDS::RECEIVING_ACTIVATION_STATE::DEACTIVATED")
    RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_DEACTIVATED
    ' Command d1out_Receive_LC_State('Deactivated')
    d1out_Receive_LC_State.SetValue("Deactivated")
  End Sub

  ''' <summary>
  ''' Only an EnableIsolationOfTheLevelCrossing command received in DEACTIVATED leads here, and only
  ''' the matching Disable command leaves, back to DEACTIVATED.
  ''' </summary>
  Private Sub RtsEnter_ISOLATED()
    If OperatedStates.Contains("3607e837-ac83-4d08-8f36-a2e576e51058|") = False Then
      OperatedStates += "3607e837-ac83-4d08-8f36-a2e576e51058|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "3607e837-ac83-4d08-8f36-a2e576e51058", 0, NullString)
    SimCore.EnterState("3607e837-ac83-4d08-8f36-a2e576e51058", "RECEIVING_LEVEL_CROSSING_COMMANDS::RECEIVING_ACTIVATION_STATE::ISOLATED")
    RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_ISOLATED
    ' Command d1out_Receive_LC_State('Isolated')
    d1out_Receive_LC_State.SetValue("Isolated")
  End Sub

  ''' <summary>
  ''' Reached only from DEACTIVATED on a Pre_activation command. It writes "Pre Activated" and
  ''' pulses the pre-activate output.
  ''' </summary>
  Private Sub RtsEnter_PRE_ACTIVATED()
    If OperatedStates.Contains("15bccdc4-a655-4db4-b3b0-1d776d6c3d8f|") = False Then
      OperatedStates += "15bccdc4-a655-4db4-b3b0-1d776d6c3d8f|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "15bccdc4-a655-4db4-b3b0-1d776d6c3d8f", 0, NullString)
    SimCore.EnterState("15bccdc4-a655-4db4-b3b0-1d776d6c3d8f", "RECEIVING_LEVEL_CROSSING_COMMANDS::RECEIVING_ACTIVATION_STATE::PRE_ACTIVATED")
    RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_PRE_ACTIVATED
    ' Command d1out_Receive_LC_State('Pre Activated')
    d1out_Receive_LC_State.SetValue("Pre Activated")
    ' Command T33out_Pre_Activate_LCPF()
    T33out_Pre_Activate_LCPF.SetValue(True)
  End Sub

  ''' <summary>
  ''' Initial handover state. It writes no output, so d8out keeps whatever it last showed until a
  ''' handover command is received.
  ''' </summary>
  Private Sub RtsEnter_WAITING()
    If OperatedStates.Contains("0dca4d4f-3d66-4abe-9e19-a4ef048ddd6c|") = False Then
      OperatedStates += "0dca4d4f-3d66-4abe-9e19-a4ef048ddd6c|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "0dca4d4f-3d66-4abe-9e19-a4ef048ddd6c", 0, NullString)
    SimCore.EnterState("0dca4d4f-3d66-4abe-9e19-a4ef048ddd6c", "RECEIVING_LEVEL_CROSSING_COMMANDS::RECEIVE_LOCAL_OPERATION_HANDOVER::WAITING")
    RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_WAITING
  End Sub

  ''' <summary>
  ''' Reachable from every other handover state on a NoHandOverToLocalOperator command.
  ''' </summary>
  Private Sub RtsEnter_NO_HANDOVER_TO_LOCAL_OPERATOR()
    If OperatedStates.Contains("ecf94e8b-8373-4390-8dfc-73fdc13a8b53|") = False Then
      OperatedStates += "ecf94e8b-8373-4390-8dfc-73fdc13a8b53|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "ecf94e8b-8373-4390-8dfc-73fdc13a8b53", 0, NullString)
    SimCore.EnterState("ecf94e8b-8373-4390-8dfc-73fdc13a8b53", "RECEIVING_LEVEL_CROSSING_COMMANDS::RECEIVE_LOCAL_OPERATION_HANDOVER::NO_HANDOVER_TO_LOCAL_OPERATOR")
    RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_NO_HANDOVER_TO_LOCAL_OPERATOR
    ' Command d8out_Handover_To_Local_Operator_State('No Handover')
    d8out_Handover_To_Local_Operator_State.SetValue("No Handover")
  End Sub

  ''' <summary>
  ''' Reachable from WAITING, NO_HANDOVER_TO_LOCAL_OPERATOR and
  ''' HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED on a HandoverToLocalOperatorInitiated command.
  ''' </summary>
  Private Sub RtsEnter_HANDOVER_TO_LOCAL_OPERATOR_INITIATED()
    If OperatedStates.Contains("54dc9626-6534-46f0-8f8a-bacd52235a2a|") = False Then
      OperatedStates += "54dc9626-6534-46f0-8f8a-bacd52235a2a|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "54dc9626-6534-46f0-8f8a-bacd52235a2a", 0, NullString)
    SimCore.EnterState("54dc9626-6534-46f0-8f8a-bacd52235a2a", "RECEIVING_LEVEL_CROSSING_COMMANDS::RECEIVE_LOCAL_OPERATION_HANDOVER::HANDOVER_TO_LOCAL_OPERATOR_INITIATED")
    RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_HANDOVER_TO_LOCAL_OPERATOR_INITIATED
    ' Command d8out_Handover_To_Local_Operator_State('Initiated')
    d8out_Handover_To_Local_Operator_State.SetValue("Initiated")
  End Sub

  ''' <summary>
  ''' Reachable from WAITING, NO_HANDOVER_TO_LOCAL_OPERATOR and HANDOVER_TO_LOCAL_OPERATOR_INITIATED
  ''' on a HandoverToLocalOperatorEstablished command.
  ''' </summary>
  Private Sub RtsEnter_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED()
    If OperatedStates.Contains("79f66fbf-4687-4905-8f85-43493e563147|") = False Then
      OperatedStates += "79f66fbf-4687-4905-8f85-43493e563147|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "79f66fbf-4687-4905-8f85-43493e563147", 0, NullString)
    SimCore.EnterState("79f66fbf-4687-4905-8f85-43493e563147", "RECEIVING_LEVEL_CROSSING_COMMANDS::RECEIVE_LOCAL_OPERATION_HANDOVER::HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED")
    RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED
    ' Command d8out_Handover_To_Local_Operator_State('Established')
    d8out_Handover_To_Local_Operator_State.SetValue("Established")
  End Sub

  ''' <summary>
  ''' Each RtsExit_ method acts only if its state is the current one in its region, and returns
  ''' silently otherwise. This lets the composite exit call every leaf exit through a Select without
  ''' any further checks.
  ''' </summary>
  Private Sub RtsExit_NATIONAL_SPECIFIC_STATE()
    ' Level 1
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_NATIONAL_SPECIFIC_STATE Then
      ' Level 1
      RtsNotify(Me, NotifyEnum.ExitState, "33fda23c-672a-49d0-84ac-4b0ada0053e5", 0, NullString)
      RtsExitSSOf_NATIONAL_SPECIFIC_STATE()
    Else
      Exit Sub
    End If
  End Sub

  ''' <summary>
  ''' The exit notification for the composite is sent before those of its active substates, because
  ''' the region exits happen inside RtsExitSSOf_RECEIVING_LEVEL_CROSSING_COMMANDS after this call.
  ''' </summary>
  Private Sub RtsExit_RECEIVING_LEVEL_CROSSING_COMMANDS()
    ' Level 1
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_RECEIVING_LEVEL_CROSSING_COMMANDS Then
      ' Level 1
      RtsNotify(Me, NotifyEnum.ExitState, "4da15136-8376-4a24-9749-fac8a01d1e76", 0, NullString)
      RtsExitSSOf_RECEIVING_LEVEL_CROSSING_COMMANDS()
    Else
      Exit Sub
    End If
  End Sub

  Private Sub RtsExit_WAITING_1()
    ' Level 1
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_WAITING_1 Then
      ' Level 1
      RtsNotify(Me, NotifyEnum.ExitState, "4c1d9621-1eb5-4056-8e08-f187d0ed5a41", 0, NullString)
      RtsExitSSOf_WAITING_1()
    Else
      Exit Sub
    End If
  End Sub

  ''' <summary>
  ''' Leaf exits leave the region variable unchanged. The RtsEnter_ call that follows overwrites it,
  ''' or the composite exit sets it to NotIn.
  ''' </summary>
  Private Sub RtsExit_ACTIVATED()
    ' Level 1
    If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_ACTIVATED Then
      ' Level 1
      RtsNotify(Me, NotifyEnum.ExitState, "856cfec5-6088-411d-b36f-79f24ccd99fe", 0, NullString)
      RtsExitSSOf_ACTIVATED()
    Else
      Exit Sub
    End If
  End Sub

  Private Sub RtsExit_DEACTIVATED()
    ' Level 1
    If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_DEACTIVATED Then
      ' Level 1
      RtsNotify(Me, NotifyEnum.ExitState, "b89fb0c5-6b4b-426d-9fbc-2fce4134bfe9", 0, NullString)
      RtsExitSSOf_DEACTIVATED()
    Else
      Exit Sub
    End If
  End Sub

  Private Sub RtsExit_ISOLATED()
    ' Level 1
    If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_ISOLATED Then
      ' Level 1
      RtsNotify(Me, NotifyEnum.ExitState, "3607e837-ac83-4d08-8f36-a2e576e51058", 0, NullString)
      RtsExitSSOf_ISOLATED()
    Else
      Exit Sub
    End If
  End Sub

  Private Sub RtsExit_PRE_ACTIVATED()
    ' Level 1
    If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_PRE_ACTIVATED Then
      ' Level 1
      RtsNotify(Me, NotifyEnum.ExitState, "15bccdc4-a655-4db4-b3b0-1d776d6c3d8f", 0, NullString)
      RtsExitSSOf_PRE_ACTIVATED()
    Else
      Exit Sub
    End If
  End Sub

  Private Sub RtsExit_WAITING()
    ' Level 1
    If RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_WAITING Then
      ' Level 1
      RtsNotify(Me, NotifyEnum.ExitState, "0dca4d4f-3d66-4abe-9e19-a4ef048ddd6c", 0, NullString)
      RtsExitSSOf_WAITING()
    Else
      Exit Sub
    End If
  End Sub

  Private Sub RtsExit_NO_HANDOVER_TO_LOCAL_OPERATOR()
    ' Level 1
    If RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_NO_HANDOVER_TO_LOCAL_OPERATOR Then
      ' Level 1
      RtsNotify(Me, NotifyEnum.ExitState, "ecf94e8b-8373-4390-8dfc-73fdc13a8b53", 0, NullString)
      RtsExitSSOf_NO_HANDOVER_TO_LOCAL_OPERATOR()
    Else
      Exit Sub
    End If
  End Sub

  Private Sub RtsExit_HANDOVER_TO_LOCAL_OPERATOR_INITIATED()
    ' Level 1
    If RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_HANDOVER_TO_LOCAL_OPERATOR_INITIATED Then
      ' Level 1
      RtsNotify(Me, NotifyEnum.ExitState, "54dc9626-6534-46f0-8f8a-bacd52235a2a", 0, NullString)
      RtsExitSSOf_HANDOVER_TO_LOCAL_OPERATOR_INITIATED()
    Else
      Exit Sub
    End If
  End Sub

  Private Sub RtsExit_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED()
    ' Level 1
    If RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED Then
      ' Level 1
      RtsNotify(Me, NotifyEnum.ExitState, "79f66fbf-4687-4905-8f85-43493e563147", 0, NullString)
      RtsExitSSOf_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED()
    Else
      Exit Sub
    End If
  End Sub

  ''' <summary>
  ''' Runs the initial pseudo-state of the activation region. For example, with D55in latched True
  ''' it enters ACTIVATED and pulses activate; with False it pulses deactivate and enters
  ''' DEACTIVATED.
  ''' </summary>
  Private Sub RtsDefault_RECEIVING_ACTIVATION_STATE()
    ' Connection from the Input Port

    RtsNotify(Me, NotifyEnum.EnterState, "1465c362-4521-40bc-8c9b-4e92d18f1c8e", 0, NullString)
    RtsNotify(Me, NotifyEnum.ExitState, "1465c362-4521-40bc-8c9b-4e92d18f1c8e", 0, NullString)
    ' Because the second branch tests the negation of the same latched value, one of the two
    ' branches is always taken.
    If D55in_Con_Inital_Activate_LCPF.GetLatchedValue Then
      RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "db1e4063-199b-43dc-89cf-22a53e04de56", 0, NullString)
      RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "9939b169-ff0f-49e3-a586-5a030df9707e", 0, NullString)
      RtsEnter_ACTIVATED()
    ElseIf Not D55in_Con_Inital_Activate_LCPF.GetLatchedValue Then
      RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "db1e4063-199b-43dc-89cf-22a53e04de56", 0, NullString)
      RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "1df5406b-4d1b-4eac-b3bd-6e0d9a281700", 0, NullString)
      ' Command T32out_Deactivate_LCPF()
      T32out_Deactivate_LCPF.SetValue(True)
      RtsEnter_DEACTIVATED()
    End If
  End Sub

  ''' <summary>
  ''' Order matters: the composite is entered and recorded first, then the activation region, then
  ''' the handover region. Notifications and outputs appear in that order, and all three identifiers
  ''' are in OperatedStates before RtsRunToCompletion is called again.
  ''' </summary>
  Private Sub RtsDefault_RECEIVING_LEVEL_CROSSING_COMMANDS()
    RtsEnter_RECEIVING_LEVEL_CROSSING_COMMANDS()
    RtsDefault_RECEIVING_ACTIVATION_STATE()
    RtsDefault_RECEIVE_LOCAL_OPERATION_HANDOVER()
  End Sub

  ''' <summary>
  ''' Unlike the activation region, this region has no condition and always starts in WAITING.
  ''' </summary>
  Private Sub RtsDefault_RECEIVE_LOCAL_OPERATION_HANDOVER()
    ' Connection from the Input Port

    RtsNotify(Me, NotifyEnum.EnterState, "ec2dbb8d-bb0e-4296-9421-8a8efc85b303", 0, NullString)
    RtsNotify(Me, NotifyEnum.ExitState, "ec2dbb8d-bb0e-4296-9421-8a8efc85b303", 0, NullString)

    RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "443a8fae-3abc-412d-84e8-08c993dfbacb", 0, NullString)
    RtsEnter_WAITING()
  End Sub

  Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_SCI_LC_Receive)

  End Sub

  ''' <summary>
  ''' Shared callback that reads a field of the given instance by name into Value as text and
  ''' returns the converter's position. An unknown name returns 0 and leaves Value as it was.
  ''' </summary>
  Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_LC_Receive)
    Dim StreamPos As Integer = 0
    If Name = "RtsCurrent_F_SCI_LC_Receive" Then StreamPos = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_LC_Receive, "RtsF_SCI_LC_Receive_States")
    If Name = "RtsCurrent_RECEIVING_ACTIVATION_STATE" Then StreamPos = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVING_ACTIVATION_STATE, "RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States")
    If Name = "RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER" Then StreamPos = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER, "RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States")
    If Name = "RtsBusy" Then StreamPos = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
    If Name = "RtsCurrent_F_SCI_LC_Receive" Then StreamPos = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_LC_Receive, "RtsF_SCI_LC_Receive_States")
    If Name = "RtsCurrent_RECEIVING_ACTIVATION_STATE" Then StreamPos = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVING_ACTIVATION_STATE, "RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States")
    If Name = "RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER" Then StreamPos = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER, "RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States")
    If Name = "RtsBusy" Then StreamPos = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
    ' Identifiers given to RtsNotifySynchronous and SimSetModelId in SMGInitialize, returned here
    ' as fixed text.
    If Name = "$ClassID" Then Value = "3242738d-8c22-4865-bea8-24d780d32bf2"
    If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
    ' Reply format: the count first, then each name prefixed with a pipe, so the caller can split
    ' on "|" and check the number of parts against the first entry.
    If Name = "$AttributeNames" Then
      Value = "8"
      Value += "|RtsCurrent_F_SCI_LC_Receive"
      Value += "|RtsCurrent_RECEIVING_ACTIVATION_STATE"
      Value += "|RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER"
      Value += "|RtsBusy"
      Value += "|RtsCurrent_F_SCI_LC_Receive"
      Value += "|RtsCurrent_RECEIVING_ACTIVATION_STATE"
      Value += "|RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER"
      Value += "|RtsBusy"
    End If
    ' Stays 0 for "$ClassID", "$Model" and "$AttributeNames", because those branches set Value
    ' directly without a converter.
    RetValue = StreamPos
  End Sub

  ''' <summary>
  ''' Shared callback that parses Value into one of the four state fields. The field is overwritten
  ''' directly, so no entry or exit method runs, and no notifications or outputs are produced.
  ''' Unknown names, including the "$" names, return 0 and change nothing.
  ''' </summary>
  Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_LC_Receive)
    Dim StreamPos As Integer = 0
    If Name = "RtsCurrent_F_SCI_LC_Receive" Then StreamPos = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_LC_Receive, Value, "RtsF_SCI_LC_Receive_States", GetType(RtsF_SCI_LC_Receive_States))
    If Name = "RtsCurrent_RECEIVING_ACTIVATION_STATE" Then StreamPos = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_RECEIVING_ACTIVATION_STATE, Value, "RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States", GetType(RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States))
    If Name = "RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER" Then StreamPos = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER, Value, "RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States", GetType(RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States))
    If Name = "RtsBusy" Then StreamPos = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
    RetValue = StreamPos
  End Sub

  ''' <summary>
  ''' Public entry point for a deactivation command. The RtsBusy lock is held across both the
  ''' command transition and the run-to-completion loop.
  ''' </summary>
  Public Sub RtsCd_Deactivation(ByVal CommandedDeactivationState As DeactivationControlableState)
    Dim TransEntry As Boolean = False
    'Call simulation engine to lock the element before processing
    RtsBase.RtsLock(RtsBusy)
    RtsCd_Deactivation_In_F_SCI_LC_Receive(TransEntry, CommandedDeactivationState)
    ' The command's own result is discarded and the loop always runs at least once. With change
    ' events inactive, it can only take the initial transition out of NotIn.
    TransEntry = True
    While (TransEntry)
      RtsRunToCompletion(TransEntry)
    End While
    'Call simulation engine to unlock the element after processing
    RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Same lock-transition-settle pattern as RtsCd_Deactivation, for activation and pre-activation
  ''' commands.
  ''' </summary>
  Public Sub RtsCd_Activation(ByVal CommandedActivationState As ActivationControlableState)
    Dim TransEntry As Boolean = False
    'Call simulation engine to lock the element before processing
    RtsBase.RtsLock(RtsBusy)
    RtsCd_Activation_In_F_SCI_LC_Receive(TransEntry, CommandedActivationState)
    TransEntry = True
    While (TransEntry)
      RtsRunToCompletion(TransEntry)
    End While
    'Call simulation engine to unlock the element after processing
    RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Same pattern again, for enabling or disabling isolation.
  ''' </summary>
  Public Sub RtsCd_Isolate_LC(ByVal CommandedIsolateState As IsolateLevelCrossingControlableState)
    Dim TransEntry As Boolean = False
    'Call simulation engine to lock the element before processing
    RtsBase.RtsLock(RtsBusy)
    RtsCd_Isolate_LC_In_F_SCI_LC_Receive(TransEntry, CommandedIsolateState)
    TransEntry = True
    While (TransEntry)
      RtsRunToCompletion(TransEntry)
    End While
    'Call simulation engine to unlock the element after processing
    RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Same pattern again, for handover commands, which affect only the handover region.
  ''' </summary>
  Public Sub RtsCd_Local_Operation_Handover(ByVal CommandedHandoverState As LocalOperationHandoverControlableState)
    Dim TransEntry As Boolean = False
    'Call simulation engine to lock the element before processing
    RtsBase.RtsLock(RtsBusy)
    RtsCd_Local_Operation_Handover_In_F_SCI_LC_Receive(TransEntry, CommandedHandoverState)
    TransEntry = True
    While (TransEntry)
      RtsRunToCompletion(TransEntry)
    End While
    'Call simulation engine to unlock the element after processing
    RtsBase.RtsUnlock(RtsBusy)
  End Sub


  ' Cd_Deactivation cd from state F_SCI_LC_Receive

  Private Sub RtsCd_Deactivation_In_F_SCI_LC_Receive(ByRef RetValue As Boolean, ByVal CommandedDeactivationState As DeactivationControlableState)
    ' Commands change state only while the top level is RECEIVING_LEVEL_CROSSING_COMMANDS. In
    ' WAITING_1, NATIONAL_SPECIFIC_STATE or NotIn they are dropped without effect.
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_RECEIVING_LEVEL_CROSSING_COMMANDS Then
      ' Level 1
      RtsCd_Deactivation_In_RECEIVING_LEVEL_CROSSING_COMMANDS(RetValue, CommandedDeactivationState)
      If RetValue = True Then
        RetValue = True
        Exit Sub
      End If
    End If

    RetValue = False
  End Sub

  Private Sub RtsCd_Deactivation_In_RECEIVING_LEVEL_CROSSING_COMMANDS(ByRef RetValue As Boolean, ByVal CommandedDeactivationState As DeactivationControlableState)
    Dim TransEntry As Boolean
    TransEntry = False
    ' Level 1
    RtsCd_Deactivation_In_RECEIVING_ACTIVATION_STATE(TransEntry, CommandedDeactivationState)
    ' RetValue arrives False from the public caller, so the result here equals the region's
    ' result.
    RetValue = RetValue Or TransEntry
    If RetValue = True Then Exit Sub

    RetValue = False
  End Sub

  Private Sub RtsCd_Deactivation_In_RECEIVING_ACTIVATION_STATE(ByRef RetValue As Boolean, ByVal CommandedDeactivationState As DeactivationControlableState)
    ' Deactivation is accepted from ACTIVATED and from PRE_ACTIVATED. In DEACTIVATED or ISOLATED
    ' the command does nothing.
    If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_ACTIVATED Then
      If CommandedDeactivationState = DeactivationControlableState.Deactivation Then
        'Exit from the StateWithContainer 'ActivationState'
        ' Level 1
        RtsExit_ACTIVATED()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "61702d27-4a48-46d6-93db-7cdacf6cd96b", 0, NullString)
        ' Command T32out_Deactivate_LCPF()
        T32out_Deactivate_LCPF.SetValue(True)
        'Enter the StateWithContainer  'ActivationState'
        RtsEnter_DEACTIVATED()
        RetValue = True
        Exit Sub
      End If
    End If

    If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_PRE_ACTIVATED Then
      If CommandedDeactivationState = DeactivationControlableState.Deactivation Then
        'Exit from the StateWithContainer 'ActivationState'
        ' Level 1
        RtsExit_PRE_ACTIVATED()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "d33439c9-c2ce-4ae2-bcb2-f8dc10c9bf03", 0, NullString)
        ' Command T32out_Deactivate_LCPF()
        T32out_Deactivate_LCPF.SetValue(True)
        'Enter the StateWithContainer  'ActivationState'
        RtsEnter_DEACTIVATED()
        RetValue = True
        Exit Sub
      End If
    End If

    ' No transition matched the current state and the commanded value.
    RetValue = False
  End Sub

  ' Cd_Activation cd from state F_SCI_LC_Receive

  Private Sub RtsCd_Activation_In_F_SCI_LC_Receive(ByRef RetValue As Boolean, ByVal CommandedActivationState As ActivationControlableState)
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_RECEIVING_LEVEL_CROSSING_COMMANDS Then
      ' Level 1
      RtsCd_Activation_In_RECEIVING_LEVEL_CROSSING_COMMANDS(RetValue, CommandedActivationState)
      If RetValue = True Then
        RetValue = True
        Exit Sub
      End If
    End If

    RetValue = False
  End Sub

  Private Sub RtsCd_Activation_In_RECEIVING_LEVEL_CROSSING_COMMANDS(ByRef RetValue As Boolean, ByVal CommandedActivationState As ActivationControlableState)
    Dim TransEntry As Boolean
    TransEntry = False
    ' Level 1
    RtsCd_Activation_In_RECEIVING_ACTIVATION_STATE(TransEntry, CommandedActivationState)
    RetValue = RetValue Or TransEntry
    If RetValue = True Then Exit Sub

    RetValue = False
  End Sub

  ''' <summary>
  ''' From DEACTIVATED, Activation goes to ACTIVATED and Pre_activation goes to PRE_ACTIVATED. Any
  ''' other commanded value is ignored.
  ''' </summary>
  Private Sub RtsCd_Activation_In_RECEIVING_ACTIVATION_STATE(ByRef RetValue As Boolean, ByVal CommandedActivationState As ActivationControlableState)
    ' Level 1
    If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_DEACTIVATED Then
      If CommandedActivationState = ActivationControlableState.Activation Then
        ' Level 1
        'Exit from the StateWithContainer 'ActivationState'
        RtsExit_DEACTIVATED()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "8281edb8-fefe-472a-b7dd-847264ffe283", 0, NullString)
        'Enter the StateWithContainer  'ActivationState'
        RtsEnter_ACTIVATED()
        RetValue = True
        Exit Sub
      ElseIf CommandedActivationState = ActivationControlableState.Pre_activation Then
        ' Level 1
        'Exit from the StateWithContainer 'ActivationState'
        RtsExit_DEACTIVATED()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "31aa8d5e-d3a0-4a17-b521-e09f90525e62", 0, NullString)
        'Enter the StateWithContainer  'ActivationState'
        RtsEnter_PRE_ACTIVATED()
        RetValue = True
        Exit Sub
      End If
    End If

    ' Level 1
    If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_PRE_ACTIVATED Then
      ' From PRE_ACTIVATED, only Activation is accepted. ACTIVATED and ISOLATED accept no
      ' activation command.
      If CommandedActivationState = ActivationControlableState.Activation Then
        'Exit from the StateWithContainer 'ActivationState'
        ' Level 1
        RtsExit_PRE_ACTIVATED()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "230106c3-d279-43aa-9953-29ddf7fda2db", 0, NullString)
        'Enter the StateWithContainer  'ActivationState'
        RtsEnter_ACTIVATED()
        RetValue = True
        Exit Sub
      End If
    End If

    RetValue = False
  End Sub

  ' Cd_Isolate_LC cd from state F_SCI_LC_Receive

  Private Sub RtsCd_Isolate_LC_In_F_SCI_LC_Receive(ByRef RetValue As Boolean, ByVal CommandedIsolateState As IsolateLevelCrossingControlableState)
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_RECEIVING_LEVEL_CROSSING_COMMANDS Then
      ' Level 1
      RtsCd_Isolate_LC_In_RECEIVING_LEVEL_CROSSING_COMMANDS(RetValue, CommandedIsolateState)
      If RetValue = True Then
        RetValue = True
        Exit Sub
      End If
    End If

    RetValue = False
  End Sub

  Private Sub RtsCd_Isolate_LC_In_RECEIVING_LEVEL_CROSSING_COMMANDS(ByRef RetValue As Boolean, ByVal CommandedIsolateState As IsolateLevelCrossingControlableState)
    Dim TransEntry As Boolean
    TransEntry = False
    ' Level 1
    RtsCd_Isolate_LC_In_RECEIVING_ACTIVATION_STATE(TransEntry, CommandedIsolateState)
    RetValue = RetValue Or TransEntry
    If RetValue = True Then Exit Sub

    RetValue = False
  End Sub

  ''' <summary>
  ''' Isolation is only entered from DEACTIVATED. For example, an Enable command while ACTIVATED
  ''' does nothing, so the crossing must be deactivated first.
  ''' </summary>
  Private Sub RtsCd_Isolate_LC_In_RECEIVING_ACTIVATION_STATE(ByRef RetValue As Boolean, ByVal CommandedIsolateState As IsolateLevelCrossingControlableState)

    ' Level 1
    If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_DEACTIVATED Then
      If CommandedIsolateState = IsolateLevelCrossingControlableState.EnableIsolationOfTheLevelCrossing Then
        'Exit from the StateWithContainer 'ActivationState'
        ' Level 1
        RtsExit_DEACTIVATED()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "47423a93-0d95-4f4b-a6a6-7cdd2519b378", 0, NullString)
        'Enter the StateWithContainer  'ActivationState'
        RtsEnter_ISOLATED()
        RetValue = True
        Exit Sub
      End If
    End If

    ' Level 1
    If RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_ISOLATED Then
      ' Leaving isolation writes "Deactivated" without pulsing the deactivate output, unlike the
      ' other paths into DEACTIVATED.
      If CommandedIsolateState = IsolateLevelCrossingControlableState.DisableIsolationOfTheLevelCrossing Then
        'Exit from the StateWithContainer 'ActivationState'
        ' Level 1
        RtsExit_ISOLATED()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "52b9c7c6-d0f3-46d1-b4ac-2d89520e10ca", 0, NullString)
        'Enter the StateWithContainer  'ActivationState'
        RtsEnter_DEACTIVATED()
        RetValue = True
        Exit Sub
      End If
    End If

    RetValue = False
  End Sub

  ' Cd_Local_Operation_Handover cd from state F_SCI_LC_Receive

  Private Sub RtsCd_Local_Operation_Handover_In_F_SCI_LC_Receive(ByRef RetValue As Boolean, ByVal CommandedHandoverState As LocalOperationHandoverControlableState)
    If RtsCurrent_F_SCI_LC_Receive = RtsF_SCI_LC_Receive_States.RtsF_SCI_LC_Receive_States_RECEIVING_LEVEL_CROSSING_COMMANDS Then
      ' Level 1
      RtsCd_Local_Operation_Handover_In_RECEIVING_LEVEL_CROSSING_COMMANDS(RetValue, CommandedHandoverState)
      If RetValue = True Then
        RetValue = True
        Exit Sub
      End If
    End If

    RetValue = False
  End Sub

  Private Sub RtsCd_Local_Operation_Handover_In_RECEIVING_LEVEL_CROSSING_COMMANDS(ByRef RetValue As Boolean, ByVal CommandedHandoverState As LocalOperationHandoverControlableState)
    Dim TransEntry As Boolean
    TransEntry = False
    ' Level 1
    RtsCd_Local_Operation_Handover_In_RECEIVE_LOCAL_OPERATION_HANDOVER(TransEntry, CommandedHandoverState)
    RetValue = RetValue Or TransEntry
    If RetValue = True Then Exit Sub

    RetValue = False
  End Sub

  ''' <summary>
  ''' From WAITING, each of the three commanded values leads to its matching state.
  ''' </summary>
  Private Sub RtsCd_Local_Operation_Handover_In_RECEIVE_LOCAL_OPERATION_HANDOVER(ByRef RetValue As Boolean, ByVal CommandedHandoverState As LocalOperationHandoverControlableState)
    If RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_WAITING Then
      If CommandedHandoverState = LocalOperationHandoverControlableState.HandoverToLocalOperatorEstablished Then
        ' Level 1
        'Exit from the StateWithContainer 'Operation_Handover_States'
        RtsExit_WAITING()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "e0d53887-683c-434b-920f-666400cec752", 0, NullString)
        'Enter the StateWithContainer  'Operation_Handover_States'
        RtsEnter_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED()
        RetValue = True
        Exit Sub
      ElseIf CommandedHandoverState = LocalOperationHandoverControlableState.HandoverToLocalOperatorInitiated Then
        ' Level 1
        'Exit from the StateWithContainer 'Operation_Handover_States'
        RtsExit_WAITING()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "5688f020-11b8-4c0e-9efd-37a47a0e5a50", 0, NullString)
        'Enter the StateWithContainer  'Operation_Handover_States'
        RtsEnter_HANDOVER_TO_LOCAL_OPERATOR_INITIATED()
        RetValue = True
        Exit Sub
      ElseIf CommandedHandoverState = LocalOperationHandoverControlableState.NoHandOverToLocalOperator Then
        ' Level 1
        'Exit from the StateWithContainer 'Operation_Handover_States'
        RtsExit_WAITING()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "f593b773-6ff7-43cf-b774-61ac22c26d78", 0, NullString)
        'Enter the StateWithContainer  'Operation_Handover_States'
        RtsEnter_NO_HANDOVER_TO_LOCAL_OPERATOR()
        RetValue = True
        Exit Sub
      End If
    End If

    ' Level 1
    If RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_NO_HANDOVER_TO_LOCAL_OPERATOR Then
      ' From NO_HANDOVER_TO_LOCAL_OPERATOR, only the other two values are accepted. Repeating
      ' NoHandOverToLocalOperator is ignored.
      If CommandedHandoverState = LocalOperationHandoverControlableState.HandoverToLocalOperatorInitiated Then
        ' Level 1
        'Exit from the StateWithContainer 'Operation_Handover_States'
        RtsExit_NO_HANDOVER_TO_LOCAL_OPERATOR()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "8c49e27d-ec4a-4659-ad47-314a6ef7950d", 0, NullString)
        'Enter the StateWithContainer  'Operation_Handover_States'
        RtsEnter_HANDOVER_TO_LOCAL_OPERATOR_INITIATED()
        RetValue = True
        Exit Sub
      ElseIf CommandedHandoverState = LocalOperationHandoverControlableState.HandoverToLocalOperatorEstablished Then
        ' Level 1
        'Exit from the StateWithContainer 'Operation_Handover_States'
        RtsExit_NO_HANDOVER_TO_LOCAL_OPERATOR()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "8b2c43bb-7ae0-4f85-b022-4ca3fd8d28b1", 0, NullString)
        'Enter the StateWithContainer  'Operation_Handover_States'
        RtsEnter_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED()
        RetValue = True
        Exit Sub
      End If
    End If

    ' Level 1
    If RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_HANDOVER_TO_LOCAL_OPERATOR_INITIATED Then
      ' From HANDOVER_TO_LOCAL_OPERATOR_INITIATED, a repeated Initiated command is ignored.
      If CommandedHandoverState = LocalOperationHandoverControlableState.NoHandOverToLocalOperator Then
        ' Level 1
        'Exit from the StateWithContainer 'Operation_Handover_States'
        RtsExit_HANDOVER_TO_LOCAL_OPERATOR_INITIATED()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "d51eb1b0-3cf5-4647-a3b7-534f4b22232e", 0, NullString)
        'Enter the StateWithContainer  'Operation_Handover_States'
        RtsEnter_NO_HANDOVER_TO_LOCAL_OPERATOR()
        RetValue = True
        Exit Sub
      ElseIf CommandedHandoverState = LocalOperationHandoverControlableState.HandoverToLocalOperatorEstablished Then
        ' Level 1
        'Exit from the StateWithContainer 'Operation_Handover_States'
        RtsExit_HANDOVER_TO_LOCAL_OPERATOR_INITIATED()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "e13c5472-db0c-482f-a1dd-0d3bfb78189b", 0, NullString)
        'Enter the StateWithContainer  'Operation_Handover_States'
        RtsEnter_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED()
        RetValue = True
        Exit Sub
      End If
    End If

    ' Level 1
    If RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED Then
      ' From HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED, a repeated Established command is ignored. No
      ' command leads back to WAITING; only re-entering the composite state does that.
      If CommandedHandoverState = LocalOperationHandoverControlableState.NoHandOverToLocalOperator Then
        ' Level 1
        'Exit from the StateWithContainer 'Operation_Handover_States'
        RtsExit_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "8216a907-44fc-4b43-95ab-0ad9aeb1e6b1", 0, NullString)
        'Enter the StateWithContainer  'Operation_Handover_States'
        RtsEnter_NO_HANDOVER_TO_LOCAL_OPERATOR()
        RetValue = True
        Exit Sub
      ElseIf CommandedHandoverState = LocalOperationHandoverControlableState.HandoverToLocalOperatorInitiated Then
        ' Level 1
        'Exit from the StateWithContainer 'Operation_Handover_States'
        RtsExit_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED()
        RtsNotify(Me, NotifyEnum.IsRtsTransitionTaken, "9f7b963a-c9a9-4216-ae8b-2ddc60691842", 0, NullString)
        'Enter the StateWithContainer  'Operation_Handover_States'
        RtsEnter_HANDOVER_TO_LOCAL_OPERATOR_INITIATED()
        RetValue = True
        Exit Sub
      End If
    End If

    ' No transition matched the current handover state and the commanded value.
    RetValue = False
  End Sub

  ''' <summary>
  ''' Exit bookkeeping for a leaf or simple state: it only makes sure the state is listed in
  ''' OperatedStates, so SenseTrigger will not fire from it again in this pass.
  ''' </summary>
  Private Sub RtsExitSSOf_NATIONAL_SPECIFIC_STATE()
    If OperatedStates.Contains("33fda23c-672a-49d0-84ac-4b0ada0053e5|") = False Then
      OperatedStates += "33fda23c-672a-49d0-84ac-4b0ada0053e5|"
    End If
  End Sub

  ''' <summary>
  ''' Exits whichever activation substate is current and then whichever handover substate is
  ''' current, and sets each region to NotIn. That NotIn value is what closes the inner-transition
  ''' guard in RtsRunToCompletion.
  ''' </summary>
  Private Sub RtsExitSSOf_RECEIVING_LEVEL_CROSSING_COMMANDS()
    If OperatedStates.Contains("4da15136-8376-4a24-9749-fac8a01d1e76|") = False Then
      OperatedStates += "4da15136-8376-4a24-9749-fac8a01d1e76|"
    End If
    Select Case RtsCurrent_RECEIVING_ACTIVATION_STATE
      Case RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_ACTIVATED
        RtsExit_ACTIVATED()
      Case RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_DEACTIVATED
        RtsExit_DEACTIVATED()
      Case RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_ISOLATED
        RtsExit_ISOLATED()
      Case RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_PRE_ACTIVATED
        RtsExit_PRE_ACTIVATED()
    End Select
    ' Set after the Select, so the region also ends up NotIn when it held no active substate.
    RtsCurrent_RECEIVING_ACTIVATION_STATE = RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States.RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_NotIn_RECEIVING_ACTIVATION_STATE

    Select Case RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER
      Case RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_WAITING
        RtsExit_WAITING()
      Case RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_NO_HANDOVER_TO_LOCAL_OPERATOR
        RtsExit_NO_HANDOVER_TO_LOCAL_OPERATOR()
      Case RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_HANDOVER_TO_LOCAL_OPERATOR_INITIATED
        RtsExit_HANDOVER_TO_LOCAL_OPERATOR_INITIATED()
      Case RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED
        RtsExit_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED()
    End Select
    RtsCurrent_RECEIVE_LOCAL_OPERATION_HANDOVER = RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States.RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_NotIn_RECEIVE_LOCAL_OPERATION_HANDOVER
  End Sub

  Private Sub RtsExitSSOf_WAITING_1()
    If OperatedStates.Contains("4c1d9621-1eb5-4056-8e08-f187d0ed5a41|") = False Then
      OperatedStates += "4c1d9621-1eb5-4056-8e08-f187d0ed5a41|"
    End If
  End Sub

  Private Sub RtsExitSSOf_ACTIVATED()
    If OperatedStates.Contains("856cfec5-6088-411d-b36f-79f24ccd99fe|") = False Then
      OperatedStates += "856cfec5-6088-411d-b36f-79f24ccd99fe|"
    End If
  End Sub

  Private Sub RtsExitSSOf_DEACTIVATED()
    If OperatedStates.Contains("b89fb0c5-6b4b-426d-9fbc-2fce4134bfe9|") = False Then
      OperatedStates += "b89fb0c5-6b4b-426d-9fbc-2fce4134bfe9|"
    End If
  End Sub

  Private Sub RtsExitSSOf_ISOLATED()
    If OperatedStates.Contains("3607e837-ac83-4d08-8f36-a2e576e51058|") = False Then
      OperatedStates += "3607e837-ac83-4d08-8f36-a2e576e51058|"
    End If
  End Sub

  Private Sub RtsExitSSOf_PRE_ACTIVATED()
    If OperatedStates.Contains("15bccdc4-a655-4db4-b3b0-1d776d6c3d8f|") = False Then
      OperatedStates += "15bccdc4-a655-4db4-b3b0-1d776d6c3d8f|"
    End If
  End Sub

  Private Sub RtsExitSSOf_WAITING()
    If OperatedStates.Contains("0dca4d4f-3d66-4abe-9e19-a4ef048ddd6c|") = False Then
      OperatedStates += "0dca4d4f-3d66-4abe-9e19-a4ef048ddd6c|"
    End If
  End Sub

  Private Sub RtsExitSSOf_NO_HANDOVER_TO_LOCAL_OPERATOR()
    If OperatedStates.Contains("ecf94e8b-8373-4390-8dfc-73fdc13a8b53|") = False Then
      OperatedStates += "ecf94e8b-8373-4390-8dfc-73fdc13a8b53|"
    End If
  End Sub

  Private Sub RtsExitSSOf_HANDOVER_TO_LOCAL_OPERATOR_INITIATED()
    If OperatedStates.Contains("54dc9626-6534-46f0-8f8a-bacd52235a2a|") = False Then
      OperatedStates += "54dc9626-6534-46f0-8f8a-bacd52235a2a|"
    End If
  End Sub

  Private Sub RtsExitSSOf_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED()
    If OperatedStates.Contains("79f66fbf-4687-4905-8f85-43493e563147|") = False Then
      OperatedStates += "79f66fbf-4687-4905-8f85-43493e563147|"
    End If
  End Sub

  ''' <summary>
  ''' No transition here depends on time. It only records the step time and always returns the same
  ''' TTL proposal.
  ''' </summary>
  Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
    Dim NextEventProposal As Duration = 10000.0

    CurrentTime = NewCurrentTime

    ' No pending events
    TTL = NextEventProposal
  End Sub

  ''' <summary>
  ''' Called once per simulation step. Queued commands are handled before input changes, so a
  ''' command and an input edge in the same step are applied in that order.
  ''' </summary>
  Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
    ' The first call takes the machine from NotIn into WAITING_1. The loop's second call returns
    ' False because the remaining transitions need change events to be active.
    If Not SMStarted Then
      Dim TransEntry As Boolean = True
      While (TransEntry)
        RtsRunToCompletion(TransEntry)
      End While
      SMStarted = True
    End If
    ' Handle IDL/CD transitions
    GetQueue().DispatchAllExisting(Me)
    ' Handle time triggered transitions
    SMStep(CurrentTime, TTL)
    ' Handle data driven transitions (Eval them and sense change)
    RunChangeEvents()
  End Sub

  ''' <summary>
  ''' Turns the current input values into rising-edge flags, runs up to seven change-triggered
  ''' transitions, and stores the values for the next step. It then works through any further input
  ''' changes that DecrementInPorts reports, re-running single triggers.
  ''' </summary>
  Public Sub RunChangeEvents()
    Dim TransEntry As Boolean = False
    ' Worked example: d51in moves from "INITIALISING" to "BOOTING". Trigger 2 goes from False to
    ' True, so ChgFlg2 is set. Trigger 1 is True both before and after, so ChgFlg1 stays False.
    Dim TriggerValue2 As Boolean = d51in_EST_EfeS_State.GetLatchedValue = "BOOTING"
    ChgFlg2 = EvalTrigger(TriggerValue2, ChgFlgLast2)

    Dim TriggerValue5 As Boolean = d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING" And D55in_Con_Inital_Activate_LCPF.GetLatchedValue
    ChgFlg5 = EvalTrigger(TriggerValue5, ChgFlgLast5)

    ' Continuing that example, a later move from "BOOTING" to "OPERATIONAL" also leaves ChgFlg1
    ' False, so NATIONAL_SPECIFIC_STATE is left only when d51in comes from a value outside these
    ' three.
    Dim TriggerValue1 As Boolean = d51in_EST_EfeS_State.GetLatchedValue = "OPERATIONAL" Or d51in_EST_EfeS_State.GetLatchedValue = "BOOTING" Or d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING"
    ChgFlg1 = EvalTrigger(TriggerValue1, ChgFlgLast1)

    Dim TriggerValue7 As Boolean = d51in_EST_EfeS_State.GetLatchedValue = "BOOTING"
    ChgFlg7 = EvalTrigger(TriggerValue7, ChgFlgLast7)

    Dim TriggerValue4 As Boolean = d53in_Time_Expired.GetLatchedValue = "Delay Expired"
    ChgFlg4 = EvalTrigger(TriggerValue4, ChgFlgLast4)

    Dim TriggerValue3 As Boolean = d51in_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE" Or d51in_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE"
    ChgFlg3 = EvalTrigger(TriggerValue3, ChgFlgLast3)

    Dim TriggerValue6 As Boolean = d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING" And D55in_Con_Inital_Activate_LCPF.GetLatchedValue
    ChgFlg6 = EvalTrigger(TriggerValue6, ChgFlgLast6)

    ' Clearing the list lets every state take part in this pass.
    OperatedStates = ""
    ' Handle all Change sensitive state transitions
    RtsRunToCompletion(TransEntry, True)
    ' Each call takes at most one transition, and OperatedStates blocks states already touched.
    ' Worked example: in WAITING_1, a change to "BOOTING" sets triggers 1, 2 and 7. The first call
    ' enters the composite state and lists it, so trigger 2 cannot re-enter it on the following
    ' calls.
    RtsRunToCompletion(TransEntry, True)
    RtsRunToCompletion(TransEntry, True)
    RtsRunToCompletion(TransEntry, True)
    RtsRunToCompletion(TransEntry, True)
    RtsRunToCompletion(TransEntry, True)
    RtsRunToCompletion(TransEntry, True)

    ' Stored only after all the sensing calls, so during the calls above the flags reflect the
    ' edge from the previous step's values.
    ChgFlgLast2 = TriggerValue2
    ChgFlgLast5 = TriggerValue5
    ChgFlgLast1 = TriggerValue1
    ChgFlgLast7 = TriggerValue7
    ChgFlgLast4 = TriggerValue4
    ChgFlgLast3 = TriggerValue3
    ChgFlgLast6 = TriggerValue6

    ' Handle the inputs, request detection of changes for the next observation
    While DecrementInPorts()
      ' Disable Change Flags for all the Inputs
      MaskInPorts(True)
      ' Expression values read while the input ports are masked.
      Dim ExprValue2 As Boolean
      ExprValue2 = d51in_EST_EfeS_State.GetLatchedValue = "BOOTING"
      Dim ExprValue5 As Boolean
      ExprValue5 = d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING" And D55in_Con_Inital_Activate_LCPF.GetLatchedValue
      Dim ExprValue1 As Boolean
      ExprValue1 = d51in_EST_EfeS_State.GetLatchedValue = "OPERATIONAL" Or d51in_EST_EfeS_State.GetLatchedValue = "BOOTING" Or d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING"
      Dim ExprValue7 As Boolean
      ExprValue7 = d51in_EST_EfeS_State.GetLatchedValue = "BOOTING"
      Dim ExprValue4 As Boolean
      ExprValue4 = d53in_Time_Expired.GetLatchedValue = "Delay Expired"
      Dim ExprValue3 As Boolean
      ExprValue3 = d51in_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE" Or d51in_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE"
      Dim ExprValue6 As Boolean
      ExprValue6 = d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING" And D55in_Con_Inital_Activate_LCPF.GetLatchedValue
      ' Enable Change Flags for all the Inputs
      MaskInPorts(False)
      ' The same expressions read again with the masks removed.
      Dim LastCond2 As Boolean
      LastCond2 = d51in_EST_EfeS_State.GetLatchedValue = "BOOTING"
      Dim LastCond5 As Boolean
      LastCond5 = d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING" And D55in_Con_Inital_Activate_LCPF.GetLatchedValue
      Dim LastCond1 As Boolean
      LastCond1 = d51in_EST_EfeS_State.GetLatchedValue = "OPERATIONAL" Or d51in_EST_EfeS_State.GetLatchedValue = "BOOTING" Or d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING"
      Dim LastCond7 As Boolean
      LastCond7 = d51in_EST_EfeS_State.GetLatchedValue = "BOOTING"
      Dim LastCond4 As Boolean
      LastCond4 = d53in_Time_Expired.GetLatchedValue = "Delay Expired"
      Dim LastCond3 As Boolean
      LastCond3 = d51in_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE" Or d51in_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE"
      Dim LastCond6 As Boolean
      LastCond6 = d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING" And D55in_Con_Inital_Activate_LCPF.GetLatchedValue
      ' Evaluate Trigger condition for current observation interval and update lastexprval (NO SENSING)
      Dim ThisCond2 As Boolean
      ' Copies taken before any flag below is rewritten, so each check in this iteration uses the
      ' flags as they stood when the iteration began. In later iterations they reflect whichever
      ' single flag the previous iteration left set.
      ThisCond2 = ChgFlg2
      Dim ThisCond5 As Boolean
      ThisCond5 = ChgFlg5
      Dim ThisCond1 As Boolean
      ThisCond1 = ChgFlg1
      Dim ThisCond7 As Boolean
      ThisCond7 = ChgFlg7
      Dim ThisCond4 As Boolean
      ThisCond4 = ChgFlg4
      Dim ThisCond3 As Boolean
      ThisCond3 = ChgFlg3
      Dim ThisCond6 As Boolean
      ThisCond6 = ChgFlg6
      ' Check for event transition
      If (ThisCond2 And LastCond2 And Not ExprValue2) Then

        ' Leaves only this trigger's flag set before the sensing call, so RtsRunToCompletion can
        ' take no other change-triggered transition during it.
        ChgFlg2 = True
        ChgFlg5 = False
        ChgFlg1 = False
        ChgFlg7 = False
        ChgFlg4 = False
        ChgFlg3 = False
        ChgFlg6 = False

        OperatedStates = ""
        ' This call runs with a freshly cleared OperatedStates, so any state may fire again for
        ' this trigger.
        RtsRunToCompletion(TransEntry, True)
      End If

      ' Check for event transition
      If (ThisCond5 And LastCond5 And Not ExprValue5) Then

        ChgFlg2 = False
        ChgFlg5 = True
        ChgFlg1 = False
        ChgFlg7 = False
        ChgFlg4 = False
        ChgFlg3 = False
        ChgFlg6 = False

        OperatedStates = ""
        RtsRunToCompletion(TransEntry, True)
      End If

      ' Check for event transition
      If (ThisCond1 And LastCond1 And Not ExprValue1) Then

        ChgFlg2 = False
        ChgFlg5 = False
        ChgFlg1 = True
        ChgFlg7 = False
        ChgFlg4 = False
        ChgFlg3 = False
        ChgFlg6 = False

        OperatedStates = ""
        RtsRunToCompletion(TransEntry, True)
      End If

      ' Check for event transition
      If (ThisCond7 And LastCond7 And Not ExprValue7) Then

        ChgFlg2 = False
        ChgFlg5 = False
        ChgFlg1 = False
        ChgFlg7 = True
        ChgFlg4 = False
        ChgFlg3 = False
        ChgFlg6 = False

        OperatedStates = ""
        RtsRunToCompletion(TransEntry, True)
      End If

      ' Check for event transition
      If (ThisCond4 And LastCond4 And Not ExprValue4) Then

        ChgFlg2 = False
        ChgFlg5 = False
        ChgFlg1 = False
        ChgFlg7 = False
        ChgFlg4 = True
        ChgFlg3 = False
        ChgFlg6 = False

        OperatedStates = ""
        RtsRunToCompletion(TransEntry, True)
      End If

      ' Check for event transition
      If (ThisCond3 And LastCond3 And Not ExprValue3) Then

        ChgFlg2 = False
        ChgFlg5 = False
        ChgFlg1 = False
        ChgFlg7 = False
        ChgFlg4 = False
        ChgFlg3 = True
        ChgFlg6 = False

        OperatedStates = ""
        RtsRunToCompletion(TransEntry, True)
      End If

      ' Check for event transition
      If (ThisCond6 And LastCond6 And Not ExprValue6) Then

        ChgFlg2 = False
        ChgFlg5 = False
        ChgFlg1 = False
        ChgFlg7 = False
        ChgFlg4 = False
        ChgFlg3 = False
        ChgFlg6 = True

        OperatedStates = ""
        RtsRunToCompletion(TransEntry, True)
      End If

    End While
    ' Clearing all flags on the way out means no edge from this step can fire during command loops
    ' or the next step.
    ChgFlg2 = False
    ChgFlg5 = False
    ChgFlg1 = False
    ChgFlg7 = False
    ChgFlg4 = False
    ChgFlg3 = False
    ChgFlg6 = False
  End Sub

  ''' <summary>
  ''' Returns True only when change events are active, this state has not been entered or exited in
  ''' the current pass, and the edge flag is set.
  ''' </summary>
  Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
    SenseTrigger = False
    ' Check for change event active and if an event transition has already been taken
    If ChangeEventActive Then
      ' The identifier is matched with its pipe appended, the same form the entry and exit methods
      ' store.
      If OperatedStates.Contains(ThisState & "|") = False Then
        ' Trigger the event
        If ExprValue Then SenseTrigger = True
      End If
    End If
  End Function

  ''' <summary>
  ''' Rising-edge test. For example, (True, False) gives True, while (True, True), (False, True) and
  ''' (False, False) all give False.
  ''' </summary>
  Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
    EvalTrigger = False
    If ExprValue And Not LastExprValue Then EvalTrigger = True
  End Function

  ''' <summary>
  ''' VB's Or does not short-circuit, so Decrement is called on every one of the four ports on each
  ''' call. The result is True when any of them returns True.
  ''' </summary>
  Public Function DecrementInPorts() As Boolean
    DecrementInPorts = False
    DecrementInPorts = DecrementInPorts Or d51in_EST_EfeS_State.Decrement()
    DecrementInPorts = DecrementInPorts Or d53in_Time_Expired.Decrement()
    DecrementInPorts = DecrementInPorts Or D55in_Con_Inital_Activate_LCPF.Decrement()
    DecrementInPorts = DecrementInPorts Or P1in.Decrement()
  End Function

  ''' <summary>
  ''' Applies the same mask setting to all four input ports, including P1in.
  ''' </summary>
  Public Sub MaskInPorts(ByVal What As Boolean)
    d51in_EST_EfeS_State.Mask(What)
    d53in_Time_Expired.Mask(What)
    D55in_Con_Inital_Activate_LCPF.Mask(What)
    P1in.Mask(What)
  End Sub


  ''' <summary>
  ''' The queue holds this instance's command messages; SMQueueStep calls DispatchAllExisting on it
  ''' once per step.
  ''' </summary>
  Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
    Return TheQueue
  End Function

  ''' <summary>
  ''' Nested queue type that maps a message identifier to the matching public RtsCd_ method of the
  ''' target.
  ''' </summary>
  Protected Class F_SCI_LC_ReceiveSMQueue
    Inherits SMQueue
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Casts the target and the message to their concrete types. A target of another type would
    ''' make the first cast throw.
    ''' </summary>
    Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
      Dim TheTarget As F_SCI_LC_Receive = CType(Target, F_SCI_LC_Receive)
      ' Set before the call, so the sender is known while that command is being handled.
      TheTarget.Sender = Msg.GetSender
      ' A message identifier that matches none of the four cases is dropped without effect.
      Select Case Msg.GetId
        Case Cd_Deactivation.Id
          Dim CastMsg As Cd_Deactivation = CType(Msg, Cd_Deactivation)
          TheTarget.RtsCd_Deactivation(CastMsg.CommandedDeactivationState)
        Case Cd_Activation.Id
          Dim CastMsg As Cd_Activation = CType(Msg, Cd_Activation)
          TheTarget.RtsCd_Activation(CastMsg.CommandedActivationState)
        Case Cd_Isolate_LC.Id
          Dim CastMsg As Cd_Isolate_LC = CType(Msg, Cd_Isolate_LC)
          TheTarget.RtsCd_Isolate_LC(CastMsg.CommandedIsolateState)
        Case Cd_Local_Operation_Handover.Id
          Dim CastMsg As Cd_Local_Operation_Handover = CType(Msg, Cd_Local_Operation_Handover)
          TheTarget.RtsCd_Local_Operation_Handover(CastMsg.CommandedHandoverState)
      End Select
    End Sub

  End Class

  ''' <summary>
  ''' Adds nothing to TypeConverterBase; the attribute callbacks call its shared ConvertToString and
  ''' ConvertFromString directly.
  ''' </summary>
  Public Class TypeConverter
    Inherits TypeConverterBase
  End Class

  ''' <summary>
  ''' Handover region states. NotIn is 4, while 0 is the real WAITING state, which is why
  ''' SMGInitialize must assign NotIn explicitly.
  ''' </summary>
  Public Enum RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States As Integer
    RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_WAITING = 0
    RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_NO_HANDOVER_TO_LOCAL_OPERATOR = 1
    RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_HANDOVER_TO_LOCAL_OPERATOR_INITIATED = 2
    RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_HANDOVER_TO_LOCAL_OPERATOR_ESTABLISHED = 3
    RtsF_SCI_LC_ReceiveRECEIVE_LOCAL_OPERATION_HANDOVER_States_NotIn_RECEIVE_LOCAL_OPERATION_HANDOVER = 4
  End Enum

  ''' <summary>
  ''' Activation region states. Here 0 is ACTIVATED, and NotIn, at 4, is checked to decide whether
  ''' inner transitions may run.
  ''' </summary>
  Public Enum RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States As Integer
    RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_ACTIVATED = 0
    RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_DEACTIVATED = 1
    RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_ISOLATED = 2
    RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_PRE_ACTIVATED = 3
    RtsF_SCI_LC_ReceiveRECEIVING_ACTIVATION_STATE_States_NotIn_RECEIVING_ACTIVATION_STATE = 4
  End Enum

  ''' <summary>
  ''' Top-level states. NotIn is 3, and only from NotIn does the unconditional initial transition
  ''' into WAITING_1 fire.
  ''' </summary>
  Public Enum RtsF_SCI_LC_Receive_States As Integer
    RtsF_SCI_LC_Receive_States_NATIONAL_SPECIFIC_STATE = 0
    RtsF_SCI_LC_Receive_States_RECEIVING_LEVEL_CROSSING_COMMANDS = 1
    RtsF_SCI_LC_Receive_States_WAITING_1 = 2
    RtsF_SCI_LC_Receive_States_NotIn_F_SCI_LC_Receive = 3
  End Enum

End Class
End Namespace

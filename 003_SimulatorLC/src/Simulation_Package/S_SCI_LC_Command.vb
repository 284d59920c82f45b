' Turns rising edges on four pulsed trigger ports into command events on P1out, using a state
' machine whose only working state is SENDING_COMMANDS. SMGInitialize must run first: it registers
' the attribute callbacks and puts the machine in its "not in" state. On the first SMQueueStep, a
' start-up loop makes the initial transition into SENDING_COMMANDS. On every step, RunChangeEvents
' then samples the triggers, sets the ChgFlg edge flags and calls RtsRunToCompletion, which fires
' at most one guarded transition per call. Every command also needs the latched connection state
' to be "ESTABLISHED" and the matching data port to hold the expected text.
Imports System.ComponentModel
Imports SMSupport
Imports SimSupport
Imports SimSupport.SimPrimitives

Namespace Simulation_Package
''' <summary>
''' Each instance owns its state, edge flags, OperatedStates list and queue, and edge detection
''' depends on values kept from one step to the next, so an instance must see its steps in order.
''' </summary>
<ToolboxItem(False)> _
Public Class S_SCI_LC_Command
Implements SMQueued
    ''' <summary>
    ''' The enum's default value 0 is SENDING_COMMANDS, so until SMGInitialize sets the "not in"
    ''' state a run would skip the initial transition and its entry notifications.
    ''' </summary>
    Private RtsCurrent_S_SCI_LC_Command As RtsS_SCI_LC_Command_States
    ''' <summary>
    ''' Created and held by SMGInitialize only around the state reset; it can also be read and
    ''' written by name through the attribute callbacks.
    ''' </summary>
    Private RtsBusy As RtsSemaphore
    ''' <summary>
    ''' Each ChgFlgLastN holds the trigger value sampled in the previous RunChangeEvents, and each
    ''' ChgFlgN is true only for a rising edge in the current step. Flags 1 and 2 follow t1
    ''' (pre-activation, activation), 3 follows t2 (deactivation), 4 to 6 follow t3 (handover
    ''' initiated, established, none), and 7 and 8 follow t4 (isolation disable, enable).
    ''' </summary>
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private Const TickDivider As Single = 0.05F
    Private CurrentTime As Time
    ''' <summary>
    ''' Pipe-terminated list of state ids touched in the current pass; SenseTrigger refuses a
    ''' state's transitions once its id is listed, and RunChangeEvents clears it before each pass.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' False until the first SMQueueStep has run the start-up loop, so the initial transition
    ''' happens exactly once per instance.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Set from the sender of each message that the nested queue dispatches.
    ''' </summary>
    Protected Sender As Object
    Private TheQueue As New S_SCI_LC_CommandSMQueue
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' A t port carries the pulse that triggers a command and the matching d port carries the text
    ''' that chooses which command; d50 gates every command, and D65 and D67 enable pre-activation
    ''' and isolation.
    ''' </summary>
    Protected t1in_Cd_Activation As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected d1in_Cd_Activation As SySimFWK.OInputPort(Of String)
    Protected t2in_Cd_Deactivation As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected t4in_Cd_Isolate_LC As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected d4in_Cd_Isolate_LC As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' Every command event from this machine goes out through this single port.
    ''' </summary>
    Protected P1out As SySimFWK.OOutputPort(Of Simulation_Package.SCI_LC_Command)
    Protected t3in_Cd_Local_Operation_Handover As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected d3in_Cd_Local_Operation_Handover As SySimFWK.OInputPort(Of String)
    Protected d50in_PDI_Connection_State As SySimFWK.OInputPort(Of String)
    Protected D65in_Con_Use_Pre_Activation As SySimFWK.OInputPort(Of Boolean)
    Protected D67in_Con_Use_Isolation As SySimFWK.OInputPort(Of Boolean)
    Public Sub New()
        MyBase.New
    End Sub
    ''' <summary>
    ''' Tries the guarded transitions of the current state in a fixed order, flag 8 first and flag 1
    ''' last. It fires the first one whose guard holds, sets RetValue True and returns, so a caller
    ''' needs one call per transition it wants. SenseTrigger only passes when ChangeEventsActive is
    ''' True, so a call without it can do nothing but the initial transition.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim Id As String = Nothing
        ' Sharing a trigger port sets two flags at once, and the data text decides which one
        ' fires. Example: a t4 edge sets flags 7 and 8; with d4 at "Isolate LC enable" this block
        ' fires and clears flag 8, and flag 7's "disable" guard fails on the next call, so only
        ' the enable command is sent.
        If (RtsCurrent_S_SCI_LC_Command = RtsS_SCI_LC_Command_States.RtsS_SCI_LC_Command_States_SENDING_COMMANDS) Then
            ' The id of the state whose transitions are tried; SenseTrigger checks it against
            ' OperatedStates.
            Id = "b21b00af-7644-4904-853a-3d0745992587"
            If ((d4in_Cd_Isolate_LC.GetLatchedValue = "Isolate LC enable") _
                        And (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") _
                        And (D67in_Con_Use_Isolation.GetLatchedValue) _
                        And SenseTrigger(ChgFlg8, ChangeEventsActive, Id)) Then
                ' Reports the transition to the simulation support before the command is sent; the
                ' transition stays in SENDING_COMMANDS without exit or entry.
                RtsNotify(Me, SimPrimitives.NotifyEnum.I, "d8c4e405-5131-4f4b-8e28-d0d3c67dfe5b", 0, SimPrimitives.NullString)
                P1out.SendEvent(New Cd_Isolate_LC(IsolateLevelCrossingControlableState.EnableIsolationOfTheLevelCrossing))
                ' Clearing the flag before returning stops the next call in the same pass from
                ' firing this transition again.
                ChgFlg8 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_S_SCI_LC_Command = RtsS_SCI_LC_Command_States.RtsS_SCI_LC_Command_States_SENDING_COMMANDS) Then
            Id = "b21b00af-7644-4904-853a-3d0745992587"
            If ((d4in_Cd_Isolate_LC.GetLatchedValue = "Isolate LC disable") _
                        And (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") _
                        And (D67in_Con_Use_Isolation.GetLatchedValue) _
                        And SenseTrigger(ChgFlg7, ChangeEventsActive, Id)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.I, "c0ef1acc-eaa5-4e22-950a-2f8010f84ec7", 0, SimPrimitives.NullString)
                P1out.SendEvent(New Cd_Isolate_LC(IsolateLevelCrossingControlableState.DisableIsolationOfTheLevelCrossing))
                ChgFlg7 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_S_SCI_LC_Command = RtsS_SCI_LC_Command_States.RtsS_SCI_LC_Command_States_SENDING_COMMANDS) Then
            Id = "b21b00af-7644-4904-853a-3d0745992587"
            If ((d3in_Cd_Local_Operation_Handover.GetLatchedValue = "No handover to local operator") _
                        And (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") _
                        And SenseTrigger(ChgFlg6, ChangeEventsActive, Id)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.I, "32d06ce4-e694-422a-8d5a-f4198aac0889", 0, SimPrimitives.NullString)
                P1out.SendEvent(New Cd_Local_Operation_Handover(LocalOperationHandoverControlableState.NoHandOverToLocalOperator))
                ChgFlg6 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_S_SCI_LC_Command = RtsS_SCI_LC_Command_States.RtsS_SCI_LC_Command_States_SENDING_COMMANDS) Then
            Id = "b21b00af-7644-4904-853a-3d0745992587"
            If ((d3in_Cd_Local_Operation_Handover.GetLatchedValue = "Handover to local operator established") _
                        And (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") _
                        And SenseTrigger(ChgFlg5, ChangeEventsActive, Id)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.I, "27206786-2aa9-4bc8-825a-cfa01ccaa19c", 0, SimPrimitives.NullString)
                P1out.SendEvent(New Cd_Local_Operation_Handover(LocalOperationHandoverControlableState.HandoverToLocalOperatorEstablished))
                ChgFlg5 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_S_SCI_LC_Command = RtsS_SCI_LC_Command_States.RtsS_SCI_LC_Command_States_SENDING_COMMANDS) Then
            Id = "b21b00af-7644-4904-853a-3d0745992587"
            If ((d3in_Cd_Local_Operation_Handover.GetLatchedValue = "Handover to local operator initiated") _
                        And (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") _
                        And SenseTrigger(ChgFlg4, ChangeEventsActive, Id)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.I, "60631708-4b91-4f91-ab8e-b2391ce03358", 0, SimPrimitives.NullString)
                P1out.SendEvent(New Cd_Local_Operation_Handover(LocalOperationHandoverControlableState.HandoverToLocalOperatorInitiated))
                ChgFlg4 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_S_SCI_LC_Command = RtsS_SCI_LC_Command_States.RtsS_SCI_LC_Command_States_SENDING_COMMANDS) Then
            Id = "b21b00af-7644-4904-853a-3d0745992587"
            ' Deactivation is guarded only by its edge and the connection state, with no data port
            ' text to match.
            If ((d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") _
                        And SenseTrigger(ChgFlg3, ChangeEventsActive, Id)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.I, "757085e5-e91c-4730-9454-e465d10045d1", 0, SimPrimitives.NullString)
                P1out.SendEvent(New Cd_Deactivation(DeactivationControlableState.Deactivation))
                ChgFlg3 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_S_SCI_LC_Command = RtsS_SCI_LC_Command_States.RtsS_SCI_LC_Command_States_SENDING_COMMANDS) Then
            Id = "b21b00af-7644-4904-853a-3d0745992587"
            If ((d1in_Cd_Activation.GetLatchedValue = "Activation") _
                        And (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") _
                        And SenseTrigger(ChgFlg2, ChangeEventsActive, Id)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.I, "1c09b583-a566-48de-99ef-2ef601fc8aba", 0, SimPrimitives.NullString)
                P1out.SendEvent(New Cd_Activation(ActivationControlableState.Activation))
                ChgFlg2 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_S_SCI_LC_Command = RtsS_SCI_LC_Command_States.RtsS_SCI_LC_Command_States_SENDING_COMMANDS) Then
            Id = "b21b00af-7644-4904-853a-3d0745992587"
            ' Pre-activation also needs the D65 configuration input, just as isolation needs D67.
            If ((d1in_Cd_Activation.GetLatchedValue = "Pre-Activation") _
                        And (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") _
                        And (D65in_Con_Use_Pre_Activation.GetLatchedValue) _
                        And SenseTrigger(ChgFlg1, ChangeEventsActive, Id)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.I, "a4948661-eb85-480d-8d35-028de53187a2", 0, SimPrimitives.NullString)
                P1out.SendEvent(New Cd_Activation(ActivationControlableState.Pre_activation))
                ChgFlg1 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' The initial transition: it reports the start, enters SENDING_COMMANDS and returns True
        ' so the start-up loop calls again.
        If (RtsCurrent_S_SCI_LC_Command = RtsS_SCI_LC_Command_States.RtsS_SCI_LC_Command_States_NotIn_S_SCI_LC_Command) Then
            Id = "a37a480e-3de0-4a15-a93c-718215c97486"
            RtsNotify(Me, SimPrimitives.NotifyEnum.R, "a37a480e-3de0-4a15-a93c-718215c97486", 0, SimPrimitives.NullString)
            RtsNotify(Me, SimPrimitives.NotifyEnum.S, "a37a480e-3de0-4a15-a93c-718215c97486", 0, SimPrimitives.NullString)
            RtsNotify(Me, SimPrimitives.NotifyEnum.I, "7458b74b-3578-4534-8114-9c61f7a10681", 0, SimPrimitives.NullString)
            RtsEnter_SENDING_COMMANDS()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub
    ''' <summary>
    ''' Must run before any step. It sets the model id and time, registers this instance with the
    ''' simulation support through the inject, get and set callbacks, and puts the state in "not
    ''' in", away from the enum default.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        CurrentTime = New Time
        RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.T, "4bece126-9437-4063-8589-30c023ba3cf8", 0, SimPrimitives.NullString, New SimPrimitives.DInjectEvent(AddressOf RtsInjectEvent), New SimPrimitives.DGetAttribute(AddressOf RtsGetAttributeValue), New SimPrimitives.DSetAttribute(AddressOf RtsSetAttributeValue))
        ' The state is written under the new semaphore so that an attribute callback cannot see it
        ' half set.
        RtsBase.RtsCreateSemaphore(RtsBusy)
        RtsBase.RtsLock(RtsBusy)
        RtsCurrent_S_SCI_LC_Command = RtsS_SCI_LC_Command_States.RtsS_SCI_LC_Command_States_NotIn_S_SCI_LC_Command
        RtsBase.RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' Removes the registration made in SMGInitialize.
    ''' </summary>
    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub
    ''' <summary>
    ''' Entry reports the state, tells the device core which state is active, and records the id in
    ''' OperatedStates so the same pass cannot fire a transition from the state just entered.
    ''' </summary>
    Private Sub RtsEnter_SENDING_COMMANDS()
        If (Not (OperatedStates.Contains("b21b00af-7644-4904-853a-3d0745992587|"))) Then OperatedStates = (OperatedStates & "b21b00af-7644-4904-853a-3d0745992587|")
        RtsNotify(Me, SimPrimitives.NotifyEnum.R, "b21b00af-7644-4904-853a-3d0745992587", 0, SimPrimitives.NullString)
        SimCore.EnterState("b21b00af-7644-4904-853a-3d0745992587", "SENDING_COMMANDS")
        RtsCurrent_S_SCI_LC_Command = RtsS_SCI_LC_Command_States.RtsS_SCI_LC_Command_States_SENDING_COMMANDS
    End Sub
    ''' <summary>
    ''' Acts only when SENDING_COMMANDS is current; it reports leaving and then records the id
    ''' through RtsExitSSOf_SENDING_COMMANDS.
    ''' </summary>
    Private Sub RtsExit_SENDING_COMMANDS()
        If (RtsCurrent_S_SCI_LC_Command = RtsS_SCI_LC_Command_States.RtsS_SCI_LC_Command_States_SENDING_COMMANDS) Then
            RtsNotify(Me, SimPrimitives.NotifyEnum.S, "b21b00af-7644-4904-853a-3d0745992587", 0, SimPrimitives.NullString)
            RtsExitSSOf_SENDING_COMMANDS()
        End If
    End Sub
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As S_SCI_LC_Command)
    End Sub
    ''' <summary>
    ''' Returns the value of a named attribute as text, plus the class id, model id and attribute
    ''' list. A name that matches none of these leaves Value unchanged and still returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As S_SCI_LC_Command)
        Dim _Err As Integer = 0
        If (Name = "RtsCurrent_S_SCI_LC_Command") Then
            _Err = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_LC_Command, "RtsS_SCI_LC_Command_States")
        End If
        If (Name = "RtsBusy") Then
            _Err = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "RtsCurrent_S_SCI_LC_Command") Then
            _Err = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_LC_Command, "RtsS_SCI_LC_Command_States")
        End If
        If (Name = "RtsBusy") Then
            _Err = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "$ClassID") Then
            Value = "4bece126-9437-4063-8589-30c023ba3cf8"
        End If
        If (Name = "$Model") Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' The list is a count followed by pipe-joined names; the count "4" matches the four names
        ' appended, duplicates included.
        If (Name = "$AttributeNames") Then
            Value = "4"
            Value = (Value & "|RtsCurrent_S_SCI_LC_Command")
            Value = (Value & "|RtsBusy")
            Value = (Value & "|RtsCurrent_S_SCI_LC_Command")
            Value = (Value & "|RtsBusy")
        End If
        RetValue = _Err
    End Sub
    ''' <summary>
    ''' Parses text into the named field; the converter's result is returned, and unknown names
    ''' change nothing and return 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_LC_Command)
        Dim _Err As Integer = 0
        If (Name = "RtsCurrent_S_SCI_LC_Command") Then
            _Err = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_LC_Command, Value, "RtsS_SCI_LC_Command_States", GetType(RtsS_SCI_LC_Command_States))
        End If
        If (Name = "RtsBusy") Then
            _Err = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
        End If
        RetValue = _Err
    End Sub
    ''' <summary>
    ''' Adds the state id to OperatedStates if it is missing, the same way entry does.
    ''' </summary>
    Private Sub RtsExitSSOf_SENDING_COMMANDS()
        If (Not (OperatedStates.Contains("b21b00af-7644-4904-853a-3d0745992587|"))) Then OperatedStates = (OperatedStates & "b21b00af-7644-4904-853a-3d0745992587|")
    End Sub
    ''' <summary>
    ''' SENDING_COMMANDS is 0, the value an unset field already holds.
    ''' </summary>
    Public Enum RtsS_SCI_LC_Command_States
        RtsS_SCI_LC_Command_States_SENDING_COMMANDS = 0
        RtsS_SCI_LC_Command_States_NotIn_S_SCI_LC_Command = 1
    End Enum
    ''' <summary>
    ''' Only records the time and always asks for the same TTL, 10000 converted to Duration; no
    ''' timed transitions depend on it.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        Dim Duration As Duration = CType(10000.0, Duration)
        CurrentTime = NewCurrentTime
        TTL = Duration
    End Sub
    ''' <summary>
    ''' Order per step: the one-time start-up run, then queued messages, then the time update, then
    ''' edge handling, so edges are judged after the step's messages are handled.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If (Not (SMStarted)) Then
            Dim _R As Boolean = True
            ' Trace: the first call makes the initial transition and returns True; the second
            ' finds SENDING_COMMANDS with change events off, so no guard can pass and it returns
            ' False.
            Do While _R = True
                RtsRunToCompletion(_R, False)
            Loop
            SMStarted = True
        End If
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub
    ''' <summary>
    ''' Samples each trigger once and turns rising edges into ChgFlg flags. It runs the machine once
    ''' per flag, then stores the samples as the new "last" values. Further port values, as long as
    ''' DecrementInPorts reports any, are replayed one flag at a time, and all flags are cleared at
    ''' the end so an edge acts only in its own step.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim Done As Boolean = False
        ' A port that feeds several flags is read once per flag, keeping each flag's own sample
        ' and last value.
        Dim _t1in_Cd_Activation As Boolean = t1in_Cd_Activation.GetLatchedValue
        ChgFlg2 = EvalTrigger(_t1in_Cd_Activation, ChgFlgLast2)
        Dim _t3in_Cd_Local_Operation_Handover As Boolean = t3in_Cd_Local_Operation_Handover.GetLatchedValue
        ChgFlg5 = EvalTrigger(_t3in_Cd_Local_Operation_Handover, ChgFlgLast5)
        Dim _t3in_Cd_Local_Operation_Handover_ As Boolean = t3in_Cd_Local_Operation_Handover.GetLatchedValue
        ChgFlg6 = EvalTrigger(_t3in_Cd_Local_Operation_Handover_, ChgFlgLast6)
        Dim _t3in_Cd_Local_Operation_Handover__ As Boolean = t3in_Cd_Local_Operation_Handover.GetLatchedValue
        ChgFlg4 = EvalTrigger(_t3in_Cd_Local_Operation_Handover__, ChgFlgLast4)
        Dim _t2in_Cd_Deactivation As Boolean = t2in_Cd_Deactivation.GetLatchedValue
        ChgFlg3 = EvalTrigger(_t2in_Cd_Deactivation, ChgFlgLast3)
        Dim _t1in_Cd_Activation_ As Boolean = t1in_Cd_Activation.GetLatchedValue
        ChgFlg1 = EvalTrigger(_t1in_Cd_Activation_, ChgFlgLast1)
        Dim _t4in_Cd_Isolate_LC As Boolean = t4in_Cd_Isolate_LC.GetLatchedValue
        ChgFlg7 = EvalTrigger(_t4in_Cd_Isolate_LC, ChgFlgLast7)
        Dim _t4in_Cd_Isolate_LC_ As Boolean = t4in_Cd_Isolate_LC.GetLatchedValue
        ChgFlg8 = EvalTrigger(_t4in_Cd_Isolate_LC_, ChgFlgLast8)
        ' The edges of this step, kept for the replay below: each pass clears the flag it fires.
        Dim _Flg2 As Boolean = ChgFlg2
        Dim _Flg5 As Boolean = ChgFlg5
        Dim _Flg6 As Boolean = ChgFlg6
        Dim _Flg4 As Boolean = ChgFlg4
        Dim _Flg3 As Boolean = ChgFlg3
        Dim _Flg1 As Boolean = ChgFlg1
        Dim _Flg7 As Boolean = ChgFlg7
        Dim _Flg8 As Boolean = ChgFlg8
        ' Emptying the list lets SENDING_COMMANDS, recorded on entry, fire transitions again in
        ' this pass.
        OperatedStates = ""
        ' Eight calls, one per flag: each firing clears its flag and returns, so every set flag
        ' whose guard holds gets a turn.
        RtsRunToCompletion(Done, True)
        RtsRunToCompletion(Done, True)
        RtsRunToCompletion(Done, True)
        RtsRunToCompletion(Done, True)
        RtsRunToCompletion(Done, True)
        RtsRunToCompletion(Done, True)
        RtsRunToCompletion(Done, True)
        RtsRunToCompletion(Done, True)
        ' Stored only after the runs, so a trigger held true gives no new edge next step.
        ChgFlgLast2 = _t1in_Cd_Activation
        ChgFlgLast5 = _t3in_Cd_Local_Operation_Handover
        ChgFlgLast6 = _t3in_Cd_Local_Operation_Handover_
        ChgFlgLast4 = _t3in_Cd_Local_Operation_Handover__
        ChgFlgLast3 = _t2in_Cd_Deactivation
        ChgFlgLast1 = _t1in_Cd_Activation_
        ChgFlgLast7 = _t4in_Cd_Isolate_LC
        ChgFlgLast8 = _t4in_Cd_Isolate_LC_
        ' Each iteration reads the triggers with masking on and then off; a replay happens only
        ' where the saved edge flag is set, the unmasked read is true and the masked read is
        ' false.
        Do While DecrementInPorts()
            MaskInPorts(True)
            Dim _d1in_Cd_Activation As Boolean = t1in_Cd_Activation.GetLatchedValue
            Dim _d3in_Cd_Local_Operation_Handover As Boolean = t3in_Cd_Local_Operation_Handover.GetLatchedValue
            Dim _d3in_Cd_Local_Operation_Handover_ As Boolean = t3in_Cd_Local_Operation_Handover.GetLatchedValue
            Dim _d3in_Cd_Local_Operation_Handover__ As Boolean = t3in_Cd_Local_Operation_Handover.GetLatchedValue
            Dim _d2in_Cd_Deactivation As Boolean = t2in_Cd_Deactivation.GetLatchedValue
            Dim _d1in_Cd_Activation_ As Boolean = t1in_Cd_Activation.GetLatchedValue
            Dim _d4in_Cd_Isolate_LC As Boolean = t4in_Cd_Isolate_LC.GetLatchedValue
            Dim _d4in_Cd_Isolate_LC_ As Boolean = t4in_Cd_Isolate_LC.GetLatchedValue
            MaskInPorts(False)
            Dim _c1in_Cd_Activation As Boolean = t1in_Cd_Activation.GetLatchedValue
            Dim _c3in_Cd_Local_Operation_Handover As Boolean = t3in_Cd_Local_Operation_Handover.GetLatchedValue
            Dim _c3in_Cd_Local_Operation_Handover_ As Boolean = t3in_Cd_Local_Operation_Handover.GetLatchedValue
            Dim _c3in_Cd_Local_Operation_Handover__ As Boolean = t3in_Cd_Local_Operation_Handover.GetLatchedValue
            Dim _c2in_Cd_Deactivation As Boolean = t2in_Cd_Deactivation.GetLatchedValue
            Dim _c1in_Cd_Activation_ As Boolean = t1in_Cd_Activation.GetLatchedValue
            Dim _c4in_Cd_Isolate_LC As Boolean = t4in_Cd_Isolate_LC.GetLatchedValue
            Dim _c4in_Cd_Isolate_LC_ As Boolean = t4in_Cd_Isolate_LC.GetLatchedValue
            ' Only the replayed flag is set, so this single call can fire that transition and no
            ' other.
            If (_Flg2 And _c1in_Cd_Activation And Not _d1in_Cd_Activation) Then
                ChgFlg2 = True
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ' Cleared again so the replayed transition is not blocked by the previous run.
                OperatedStates = ""
                RtsRunToCompletion(Done, True)
            End If
            If (_Flg5 And _c3in_Cd_Local_Operation_Handover And Not _d3in_Cd_Local_Operation_Handover) Then
                ChgFlg2 = False
                ChgFlg5 = True
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                OperatedStates = ""
                RtsRunToCompletion(Done, True)
            End If
            If (_Flg6 And _c3in_Cd_Local_Operation_Handover_ And Not _d3in_Cd_Local_Operation_Handover_) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg6 = True
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                OperatedStates = ""
                RtsRunToCompletion(Done, True)
            End If
            If (_Flg4 And _c3in_Cd_Local_Operation_Handover__ And Not _d3in_Cd_Local_Operation_Handover__) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg4 = True
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                OperatedStates = ""
                RtsRunToCompletion(Done, True)
            End If
            If (_Flg3 And _c2in_Cd_Deactivation And Not _d2in_Cd_Deactivation) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg3 = True
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                OperatedStates = ""
                RtsRunToCompletion(Done, True)
            End If
            If (_Flg1 And _c1in_Cd_Activation_ And Not _d1in_Cd_Activation_) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg1 = True
                ChgFlg7 = False
                ChgFlg8 = False
                OperatedStates = ""
                RtsRunToCompletion(Done, True)
            End If
            If (_Flg7 And _c4in_Cd_Isolate_LC And Not _d4in_Cd_Isolate_LC) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg7 = True
                ChgFlg8 = False
                OperatedStates = ""
                RtsRunToCompletion(Done, True)
            End If
            If (_Flg8 And _c4in_Cd_Isolate_LC_ And Not _d4in_Cd_Isolate_LC_) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = True
                OperatedStates = ""
                RtsRunToCompletion(Done, True)
            End If
        Loop
        ' Every flag is cleared, so an edge left unfired because its guard failed is not carried
        ' into the next step.
        ChgFlg2 = False
        ChgFlg5 = False
        ChgFlg6 = False
        ChgFlg4 = False
        ChgFlg3 = False
        ChgFlg1 = False
        ChgFlg7 = False
        ChgFlg8 = False
    End Sub
    ''' <summary>
    ''' True only with change events on, the state not yet in OperatedStates and the edge flag set,
    ''' so with change events off no transition in SENDING_COMMANDS can fire.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        SenseTrigger = False
        If (ChangeEventActive) Then
            If (Not (OperatedStates.Contains(ThisState & "|"))) Then
                If (ExprValue) Then
                    SenseTrigger = True
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Rising-edge test. Example over three steps with the input false, true, true and last false,
    ''' false, true: it gives false, true, false, so a held pulse sends one command.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If (ExprValue And Not LastExprValue) Then
            EvalTrigger = True
        End If
    End Function
    ''' <summary>
    ''' VB's Or does not short-circuit, so every port's Decrement is called on each pass even after
    ''' one has returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        DecrementInPorts = False
        DecrementInPorts = (DecrementInPorts Or d1in_Cd_Activation.Decrement())
        DecrementInPorts = (DecrementInPorts Or d3in_Cd_Local_Operation_Handover.Decrement())
        DecrementInPorts = (DecrementInPorts Or d4in_Cd_Isolate_LC.Decrement())
        DecrementInPorts = (DecrementInPorts Or d50in_PDI_Connection_State.Decrement())
        DecrementInPorts = (DecrementInPorts Or D65in_Con_Use_Pre_Activation.Decrement())
        DecrementInPorts = (DecrementInPorts Or D67in_Con_Use_Isolation.Decrement())
        DecrementInPorts = (DecrementInPorts Or t1in_Cd_Activation.Decrement())
        DecrementInPorts = (DecrementInPorts Or t2in_Cd_Deactivation.Decrement())
        DecrementInPorts = (DecrementInPorts Or t3in_Cd_Local_Operation_Handover.Decrement())
        DecrementInPorts = (DecrementInPorts Or t4in_Cd_Isolate_LC.Decrement())
    End Function
    ''' <summary>
    ''' Masking on and then off around the two reads in RunChangeEvents gives each trigger its
    ''' masked and unmasked value.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        d1in_Cd_Activation.Mask(What)
        d3in_Cd_Local_Operation_Handover.Mask(What)
        d4in_Cd_Isolate_LC.Mask(What)
        d50in_PDI_Connection_State.Mask(What)
        D65in_Con_Use_Pre_Activation.Mask(What)
        D67in_Con_Use_Isolation.Mask(What)
        t1in_Cd_Activation.Mask(What)
        t2in_Cd_Deactivation.Mask(What)
        t3in_Cd_Local_Operation_Handover.Mask(What)
        t4in_Cd_Isolate_LC.Mask(What)
    End Sub
    ''' <summary>
    ''' The queue that SMQueueStep drains each step through DispatchAllExisting.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function
    ''' <summary>
    ''' Queue that hands its messages to the owning S_SCI_LC_Command instance.
    ''' </summary>
    Protected Class S_SCI_LC_CommandSMQueue
    Inherits SMQueue
        Public Sub New()
            MyBase.New
        End Sub
        ''' <summary>
        ''' The target must be an S_SCI_LC_Command, or the cast throws; each dispatch stores the
        ''' message's sender on the instance.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Inst As S_SCI_LC_Command = CType(Target,S_SCI_LC_Command)
            Inst.Sender = Msg.GetSender
            Dim SMId As String = Msg.GetId
        End Sub
    End Class
    ''' <summary>
    ''' Named so the type conversion support can find a converter for this class; it adds nothing to
    ''' TypeConverterBase.
    ''' </summary>
    Public Class TypeConverter
    Inherits TypeConverterBase
        Public Sub New()
            MyBase.New
        End Sub
    End Class
End Class
End Namespace

' Simulates a state machine with one working state that turns pulses on two pulsed inputs into
' Cd_Set_Luminosity and Cd_Indicate_Signal_Aspect commands sent on P1out. It picks the command
' from the latched data inputs and sends only while the connection-state input reads ESTABLISHED.
' The host calls SMGInitialize first and then SMQueueStep each cycle: the first cycle moves the
' machine from NotIn_S_SCI_LS_Command into SENDING_COMMANDS, and every cycle drains the message
' queue, sets the time-to-live and runs RunChangeEvents. RunChangeEvents detects rising edges with
' EvalTrigger and stores them in the ChgFlg fields, then runs RtsRunToCompletion, whose
' SenseTrigger guard fires a transition only for a raised flag. Attribute callbacks let the
' simulation support read and write the current state and the semaphore as strings.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports SMSupport.Time
Imports SySimFWK
Imports System.Enum
Imports VBSimLibs.Register
Imports Simulation_Package.EULYNX_Profile.Data_Types


Namespace Simulation_Package
''' <summary>
''' Hidden from the designer toolbox. RtsCurrent_S_SCI_LS_Command is the only state variable; the
''' ChgFlg fields and OperatedStates carry per-step trigger bookkeeping between the methods below.
''' </summary>
<ToolboxItem(False)> _
Public Class S_SCI_LS_Command
    Implements SMSupport.SMQueued


#Region "Public States Definition"
    ''' <summary>
    ''' NotIn_S_SCI_LS_Command is the value before start-up; the first run-to-completion leaves it
    ''' for SENDING_COMMANDS, and no transition here leads back.
    ''' </summary>
    Public Enum RtsS_SCI_LS_Command_States
        RtsS_SCI_LS_Command_States_SENDING_COMMANDS
        RtsS_SCI_LS_Command_States_NotIn_S_SCI_LS_Command
    End Enum
#End Region
    Private RtsCurrent_S_SCI_LS_Command As RtsS_SCI_LS_Command_States
    ''' <summary>
    ''' Created in SMGInitialize and held only around the reset of the current state; it is also
    ''' exposed as an attribute.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore


    'The Operation below keeps track of the states executed in a macrostep
    Private ChgFlgLast1 As Boolean
    ''' <summary>
    ''' Each ChgFlgN marks a rising edge seen this step, and ChgFlgLastN holds that input's value
    ''' from the previous step. Flags 1, 2 and 3 follow t23in_Signal_Aspect and feed the Signal
    ''' Aspect 2, Most Restrict Aspect and Signal Aspect 1 transitions; flags 4 and 5 follow
    ''' t25in_Luminosity and feed Night and Day.
    ''' </summary>
    Private ChgFlg1 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private Const TickDivider As Single = 0.05
    Private CurrentTime As SMSupport.Time
    ''' <summary>
    ''' Pipe-terminated list of state IDs, such as the SENDING_COMMANDS ID followed by "|".
    ''' SenseTrigger blocks transitions out of any state listed here until RunChangeEvents clears
    ''' the list.
    ''' </summary>
    Private OperatedStates As String = ""
    Private SMStarted As Boolean
    ''' <summary>
    ''' Set by DispatchOne to the sender of the last queued message.
    ''' </summary>
    Protected Sender As Object
    ' Queue class declaration
    Private TheQueue As New S_SCI_LS_CommandSMQueue

    Private WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Data inputs read through GetLatchedValue. d9 gates every command on the value ESTABLISHED,
    ''' d23 and d25 choose which command to send, and d24 is copied into aspect commands.
    ''' </summary>
    Protected d9_PDI_Connection_State As OInputPort(Of String)
    Protected d24in_Intentionally_Dark As OInputPort(Of Boolean)
    Protected d23in_Signal_Aspect As OInputPort(Of String)
    Protected d25in_Luminosity As OInputPort(Of String)
    ''' <summary>
    ''' Output that carries every command this machine emits.
    ''' </summary>
    Protected P1out As OOutputPort(Of SCI_LS_2)
    ''' <summary>
    ''' Pulsed inputs converted with CBool; only their rising edges, not their values, start
    ''' transitions.
    ''' </summary>
    Protected t23in_Signal_Aspect As OInputPort(Of [PulsedIn])
    Protected t25in_Luminosity As OInputPort(Of [PulsedIn])

    ''' <summary>
    ''' Performs at most one step per call. It tests the five SENDING_COMMANDS transitions in a
    ''' fixed order (Day, Night, Signal Aspect 1, Most Restrict Aspect, Signal Aspect 2), fires the
    ''' first whose guard and flag hold and returns True; otherwise it handles the start-up entry.
    ''' RetValue is False only when the machine is in SENDING_COMMANDS and nothing fired.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        ' add declarations of transition local variables here
        Dim strTrigger As String


        ' End of declarations
        If RtsCurrent_S_SCI_LS_Command = RtsS_SCI_LS_Command_States.RtsS_SCI_LS_Command_States_SENDING_COMMANDS Then
            ' Source state ID passed to SenseTrigger, so the transition is refused once that state
            ' is listed in OperatedStates.
            strTrigger = "d49e2730-ad8c-424b-9317-f3a41a15c8c4"

            ' Both data guards must hold and ChgFlg5 must be raised. With ChangeEventsActive
            ' False, as in the start-up loop, SenseTrigger returns False and nothing here fires.
            If ((d25in_Luminosity.GetLatchedValue = "Day")) And ((d9_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")) And SenseTrigger(ChgFlg5, ChangeEventsActive, strTrigger) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TRANSITIONTRIGGERED, "6a25becf-f777-4150-acc0-3ca207c3a96a", 0, SimSupport.SimPrimitives.NullString)

                ' The transition stays in SENDING_COMMANDS without exit or entry actions, so
                ' OperatedStates is not touched and later transitions in the same step may still
                ' fire.
                P1out.SendEvent(New Cd_Set_Luminosity(LuminosityState.Day))

                ' Clearing the flag lets the next pass in RunChangeEvents move on to a different
                ' transition instead of firing this one again.
                ChgFlg5 = False

                RetValue = True
                Exit Sub
            End If
        End If

        '  SENDING_COMMANDS State 
        If RtsCurrent_S_SCI_LS_Command = RtsS_SCI_LS_Command_States.RtsS_SCI_LS_Command_States_SENDING_COMMANDS Then
            strTrigger = "d49e2730-ad8c-424b-9317-f3a41a15c8c4"

            ' Day and Night exclude each other because the latched luminosity holds one string, so
            ' a luminosity edge, which raises flags 4 and 5 together, sends at most one command.
            If ((d25in_Luminosity.GetLatchedValue = "Night")) And ((d9_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")) And SenseTrigger(ChgFlg4, ChangeEventsActive, strTrigger) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TRANSITIONTRIGGERED, "a19dcf4e-258e-4ff6-9896-3d382108a7fe", 0, SimSupport.SimPrimitives.NullString)

                P1out.SendEvent(New Cd_Set_Luminosity(LuminosityState.Night))

                ChgFlg4 = False

                RetValue = True
                Exit Sub
            End If
        End If

        '  SENDING_COMMANDS State 
        If RtsCurrent_S_SCI_LS_Command = RtsS_SCI_LS_Command_States.RtsS_SCI_LS_Command_States_SENDING_COMMANDS Then
            strTrigger = "d49e2730-ad8c-424b-9317-f3a41a15c8c4"

            ' Flags 1, 2 and 3 rise together on a signal-aspect edge. The string in
            ' d23in_Signal_Aspect decides which of the three aspect transitions fires, and a value
            ' matching none of them sends nothing.
            If ((d23in_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")) And ((d9_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")) And SenseTrigger(ChgFlg3, ChangeEventsActive, strTrigger) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TRANSITIONTRIGGERED, "4e283174-34e0-4127-b770-b387bd3b705b", 0, SimSupport.SimPrimitives.NullString)

                ' The intentionally-dark value is read at sending time, so it travels with the
                ' aspect; a change to it alone raises no flag and sends no command.
                P1out.SendEvent(New Cd_Indicate_Signal_Aspect(SignalAspectControlableState.Signal_Aspect_1, d24in_Intentionally_Dark.GetLatchedValue()))

                ChgFlg3 = False

                RetValue = True
                Exit Sub
            End If
        End If

        '  SENDING_COMMANDS State 
        If RtsCurrent_S_SCI_LS_Command = RtsS_SCI_LS_Command_States.RtsS_SCI_LS_Command_States_SENDING_COMMANDS Then
            strTrigger = "d49e2730-ad8c-424b-9317-f3a41a15c8c4"

            If ((d23in_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")) And ((d9_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")) And SenseTrigger(ChgFlg2, ChangeEventsActive, strTrigger) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TRANSITIONTRIGGERED, "59952cd4-d035-4b5b-9ffd-393d93170929", 0, SimSupport.SimPrimitives.NullString)

                P1out.SendEvent(New Cd_Indicate_Signal_Aspect(SignalAspectControlableState.Most_Restrict_Aspect, d24in_Intentionally_Dark.GetLatchedValue()))

                ChgFlg2 = False

                RetValue = True
                Exit Sub
            End If
        End If

        '  SENDING_COMMANDS State 
        If RtsCurrent_S_SCI_LS_Command = RtsS_SCI_LS_Command_States.RtsS_SCI_LS_Command_States_SENDING_COMMANDS Then
            strTrigger = "d49e2730-ad8c-424b-9317-f3a41a15c8c4"

            If ((d23in_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")) And ((d9_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")) And SenseTrigger(ChgFlg1, ChangeEventsActive, strTrigger) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TRANSITIONTRIGGERED, "0c79aef7-3551-4982-ba6e-8a7d0da9a0d9", 0, SimSupport.SimPrimitives.NullString)

                P1out.SendEvent(New Cd_Indicate_Signal_Aspect(SignalAspectControlableState.Signal_Aspect_2, d24in_Intentionally_Dark.GetLatchedValue()))

                ChgFlg1 = False

                RetValue = True
                Exit Sub
            End If
        End If

        '  NotIn_S_SCI_LS_Command Entry Default Transition
        If RtsCurrent_S_SCI_LS_Command = RtsS_SCI_LS_Command_States.RtsS_SCI_LS_Command_States_NotIn_S_SCI_LS_Command Then
            ' Start-up path: the initial pseudo-state is reported as entered and exited before the
            ' default transition enters SENDING_COMMANDS.
            strTrigger = "8d598985-5a88-4546-9505-6092c6088451"
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.STATEENTERED, "8d598985-5a88-4546-9505-6092c6088451", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.STATEEXITED, "8d598985-5a88-4546-9505-6092c6088451", 0, SimSupport.SimPrimitives.NullString)

            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TRANSITIONTRIGGERED, "fba231c2-12dc-4b53-81d7-895529587bf6", 0, SimSupport.SimPrimitives.NullString)
            RtsEnter_SENDING_COMMANDS()
            RetValue = True
        Else
            ' Reached in SENDING_COMMANDS when no transition fired; this ends the start-up loop in
            ' SMQueueStep after its second call.
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' Must run before the first SMQueueStep. It registers this instance and its three attribute
    ''' callbacks with the simulation support and puts the machine in NotIn_S_SCI_LS_Command, so the
    ''' first step performs the entry transition.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)

        SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")

        SimSupport.SimPrimitives.SimInitialize()

        CurrentTime = New SMSupport.Time
        SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.INITIALIZE, "759a0d6f-a519-4d17-888b-47530d1a5c82", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        ' The state reset is done under the semaphore created just above.
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsCurrent_S_SCI_LS_Command = RtsS_SCI_LS_Command_States.RtsS_SCI_LS_Command_States_NotIn_S_SCI_LS_Command
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Unregisters the instance from the simulation support; the current state is left as it was.
    ''' </summary>
    Public Sub SMGTerminate()
        SimSupport.SimPrimitives.RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Records the state in OperatedStates once (the Contains check avoids duplicates), reports the
    ''' entry to both the notifier and SimCore, and only then sets the current state.
    ''' </summary>
    Private Sub RtsEnter_SENDING_COMMANDS()

        If Me.OperatedStates.Contains("d49e2730-ad8c-424b-9317-f3a41a15c8c4" & "|") = False Then
            Me.OperatedStates += "d49e2730-ad8c-424b-9317-f3a41a15c8c4" & "|"
        End If


        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.STATEENTERED, "d49e2730-ad8c-424b-9317-f3a41a15c8c4", 0, SimSupport.SimPrimitives.NullString)

        Me.SimCore.EnterState("d49e2730-ad8c-424b-9317-f3a41a15c8c4", "SENDING_COMMANDS")

        RtsCurrent_S_SCI_LS_Command = RtsS_SCI_LS_Command_States.RtsS_SCI_LS_Command_States_SENDING_COMMANDS

    End Sub

    ''' <summary>
    ''' Acts only when SENDING_COMMANDS is current: it reports the exit and records the state in
    ''' OperatedStates.
    ''' </summary>
    Private Sub RtsExit_SENDING_COMMANDS()
        If RtsCurrent_S_SCI_LS_Command = RtsS_SCI_LS_Command_States.RtsS_SCI_LS_Command_States_SENDING_COMMANDS Then


            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.STATEEXITED, "d49e2730-ad8c-424b-9317-f3a41a15c8c4", 0, SimSupport.SimPrimitives.NullString)


            RtsExitSSOf_SENDING_COMMANDS()
        End If
    End Sub

    ''' <summary>
    ''' Callback for injected events. Its body is empty, so an injected event changes no state and
    ''' RetValue keeps the value passed in.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As S_SCI_LS_Command)

    End Sub

    ''' <summary>
    ''' Converts the named attribute to a string in Value. Each name is matched twice, so a match
    ''' converts twice and the second error code is returned. An unknown name leaves Value unchanged
    ''' and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As S_SCI_LS_Command)
        Dim ErrCode As Integer = 0
        If Name = "RtsCurrent_S_SCI_LS_Command" Then ErrCode = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_LS_Command, "RtsS_SCI_LS_Command_States")
        If Name = "RtsBusy" Then ErrCode = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If Name = "RtsCurrent_S_SCI_LS_Command" Then ErrCode = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_LS_Command, "RtsS_SCI_LS_Command_States")
        If Name = "RtsBusy" Then ErrCode = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        'Default Attributes are
        If Name = "$ClassID" Then Value = "759a0d6f-a519-4d17-888b-47530d1a5c82"
        If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        ' The list starts with the count and then pipe-separated names, giving
        ' "4|RtsCurrent_S_SCI_LS_Command|RtsBusy|RtsCurrent_S_SCI_LS_Command|RtsBusy"; the count 4
        ' includes each repeated name.
        If Name = "$AttributeNames" Then
            Value = "4"
            Value += "|" & "RtsCurrent_S_SCI_LS_Command"
            Value += "|" & "RtsBusy"
            Value += "|" & "RtsCurrent_S_SCI_LS_Command"
            Value += "|" & "RtsBusy"
        End If
        RetValue = ErrCode
    End Sub

    ''' <summary>
    ''' Parses Value into the named field and returns the converter's error code; any other name
    ''' changes nothing and returns 0. Writing RtsCurrent_S_SCI_LS_Command moves the machine
    ''' directly, with no entry or exit notifications.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_LS_Command)
        Dim ErrCode As Integer = 0
        'We convert from String
        If Name = "RtsCurrent_S_SCI_LS_Command" Then ErrCode = TypeConverter.ConvertFromString(pInstance.RtsCurrent_S_SCI_LS_Command, Value, "RtsS_SCI_LS_Command_States", GetType(RtsS_SCI_LS_Command_States))
        If Name = "RtsBusy" Then ErrCode = TypeConverter.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        RetValue = ErrCode
    End Sub

    ''' <summary>
    ''' Adds SENDING_COMMANDS to OperatedStates once; the state has no substates, so nothing else is
    ''' exited.
    ''' </summary>
    Private Sub RtsExitSSOf_SENDING_COMMANDS()

		If Me.OperatedStates.Contains("d49e2730-ad8c-424b-9317-f3a41a15c8c4" & "|") = False Then
            Me.OperatedStates += "d49e2730-ad8c-424b-9317-f3a41a15c8c4" & "|"
        End If
    End Sub
    ''' <summary>
    ''' Only stores the time and reports a fixed time-to-live of 10000 in SMSupport.Duration units;
    ''' RtsRunToCompletion tests no timer.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        Dim DurationMS As SMSupport.Duration
        DurationMS = 10000
        CurrentTime = NewCurrentTime
        TTL = DurationMS
        Exit Sub

    End Sub

    ''' <summary>
    ''' Order per cycle: the start-up loop on the first call only, then queued messages, then the
    ''' time update, then change events, which are the only path that sends commands.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        If SMStarted = False Then
            ' Repeats until RtsRunToCompletion returns False: the first call enters
            ' SENDING_COMMANDS, and the second finds change events inactive and stops. SMStarted
            ' keeps this loop from running again.
            Dim StarterSafe As Boolean = True
            While StarterSafe
                RtsRunToCompletion(StarterSafe)
            End While
            SMStarted = True
        End If
        ' DispatchOne records only the sender, so queued messages start no transition.
        GetQueue.DispatchAllExisting(Me) ' Events are processed and executed
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub
    ''' <summary>
    ''' Turns this step's rising edges into commands in two phases. Five passes of
    ''' RtsRunToCompletion handle the edges seen now, then a replay loop handles further pulses
    ''' buffered in the ports. All flags are cleared at the end, so no edge carries into the next
    ''' step.
    ''' </summary>
    Public Sub RunChangeEvents()
        ' Change events begin here

        Dim ChangeEventsActive As Boolean


        ' This variable is passed as RetValue, so each pass only overwrites it with whether a
        ' transition fired; the passes below run regardless.
        ChangeEventsActive = False

        ' EvalTrigger example: previous False and current True raises the flag. True after True,
        ' or any False, leaves it down, so a held pulse counts once.
        Dim ChgValue1 As Boolean = CBool(t23in_Signal_Aspect.GetLatchedValue)
        ChgFlg1 = EvalTrigger(ChgValue1, ChgFlgLast1)

        Dim ChgValue3 As Boolean = CBool(t23in_Signal_Aspect.GetLatchedValue)
        ChgFlg3 = EvalTrigger(ChgValue3, ChgFlgLast3)

        Dim ChgValue2 As Boolean = CBool(t23in_Signal_Aspect.GetLatchedValue)
        ChgFlg2 = EvalTrigger(ChgValue2, ChgFlgLast2)

        Dim ChgValue5 As Boolean = CBool(t25in_Luminosity.GetLatchedValue)
        ChgFlg5 = EvalTrigger(ChgValue5, ChgFlgLast5)

        Dim ChgValue4 As Boolean = CBool(t25in_Luminosity.GetLatchedValue)
        ChgFlg4 = EvalTrigger(ChgValue4, ChgFlgLast4)
        ' The edges of this step, kept for the replay below: each pass clears the flag it fires.
        Dim ChgFlg1NoRun As Boolean = ChgFlg1
        Dim ChgFlg3NoRun As Boolean = ChgFlg3
        Dim ChgFlg2NoRun As Boolean = ChgFlg2
        Dim ChgFlg5NoRun As Boolean = ChgFlg5
        Dim ChgFlg4NoRun As Boolean = ChgFlg4

        'Runs Run to completion until everything stabilizes
        OperatedStates = ""

        ' Five passes match the five flags. Each pass fires at most one transition and clears its
        ' flag, so with the mutually exclusive guards a step sends at most one luminosity command
        ' and one aspect command.
        RtsRunToCompletion(ChangeEventsActive, True)
        'Runs Run to completion until everything stabilizes
        RtsRunToCompletion(ChangeEventsActive, True)
        'Runs Run to completion until everything stabilizes
        RtsRunToCompletion(ChangeEventsActive, True)
        'Runs Run to completion until everything stabilizes
        RtsRunToCompletion(ChangeEventsActive, True)
        'Runs Run to completion until everything stabilizes
        RtsRunToCompletion(ChangeEventsActive, True)
        ' Previous values are saved only after the passes, so the edge tests above compare against
        ' the last step.
        ChgFlgLast1 = ChgValue1
        ChgFlgLast3 = ChgValue3
        ChgFlgLast2 = ChgValue2
        ChgFlgLast5 = ChgValue5
        ChgFlgLast4 = ChgValue4

        ' Loops while any port's Decrement returns True. Each round reads the pulsed inputs twice,
        ' first masked and then unmasked.
        While DecrementInPorts()
            MaskInPorts(True)
            Dim t23in_Signal_AspectConst As Boolean = CBool(t23in_Signal_Aspect.GetLatchedValue)
            Dim t23in_Signal_AspectConst2Off0On10 As Boolean = CBool(t23in_Signal_Aspect.GetLatchedValue)
            Dim t23in_Signal_AspectConst3Off0On01 As Boolean = CBool(t23in_Signal_Aspect.GetLatchedValue)
            Dim t25in_LuminosityConst As Boolean = CBool(t25in_Luminosity.GetLatchedValue)
            Dim t25in_LuminosityConst2Off0On10 As Boolean = CBool(t25in_Luminosity.GetLatchedValue)
            ' The ports are unmasked again before the reruns below, so their guards read the data
            ' ports in the unmasked state.
            MaskInPorts(False)
            Dim t23in_Signal_AspectVar As Boolean = CBool(t23in_Signal_Aspect.GetLatchedValue)
            Dim t23in_Signal_AspectVar2Off0On10 As Boolean = CBool(t23in_Signal_Aspect.GetLatchedValue)
            Dim t23in_Signal_AspectVar3Off0On01 As Boolean = CBool(t23in_Signal_Aspect.GetLatchedValue)
            Dim t25in_LuminosityVar As Boolean = CBool(t25in_Luminosity.GetLatchedValue)
            Dim t25in_LuminosityVar2Off0On10 As Boolean = CBool(t25in_Luminosity.GetLatchedValue)
            ' A branch reruns for an edge of this step when the port reads False while masked and
            ' True while unmasked, that is for each further pulse. Only that one flag is raised, so
            ' the run can fire only its own transition.
            If ChgFlg1NoRun = True And t23in_Signal_AspectVar = True And t23in_Signal_AspectConst = False Then
                ChgFlg1 = True
                ChgFlg3 = False
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' This branch and the next test the same port readings as the first, so one further
            ' aspect pulse can rerun all three aspect transitions in turn; the d23in_Signal_Aspect
            ' guard still lets at most one of them send.
            If ChgFlg3NoRun = True And t23in_Signal_AspectVar2Off0On10 = True And t23in_Signal_AspectConst2Off0On10 = False Then
                ChgFlg1 = False
                ChgFlg3 = True
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            If ChgFlg2NoRun = True And t23in_Signal_AspectVar3Off0On01 = True And t23in_Signal_AspectConst3Off0On01 = False Then
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg2 = True
                ChgFlg5 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Same pattern for luminosity: a further pulse reruns Day and Night, and
            ' d25in_Luminosity picks at most one.
            If ChgFlg5NoRun = True And t25in_LuminosityVar = True And t25in_LuminosityConst = False Then
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg2 = False
                ChgFlg5 = True
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            If ChgFlg4NoRun = True And t25in_LuminosityVar2Off0On10 = True And t25in_LuminosityConst2Off0On10 = False Then
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg4 = True
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
        End While
        ' Leaves no flag raised after the step, whether or not its transition fired.
        ChgFlg1 = False
        ChgFlg3 = False
        ChgFlg2 = False
        ChgFlg5 = False
        ChgFlg4 = False
    End Sub

    ''' <summary>
    ''' Returns True only when change events are active, the source state is not yet listed in
    ''' OperatedStates and the flag is raised. Example: flag True, ChangeEventActive True and
    ''' OperatedStates empty give True; the same call during start-up, with ChangeEventActive False,
    ''' gives False.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean

        Dim Result As Boolean = False

        If ChangeEventActive = True Then
            If Me.OperatedStates.Contains(ThisState & "|") = False Then
                If ExprValue Then
                    Result = True
                End If
            End If
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Rising-edge test: True only when the current value is True and the last value was False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim Res As Boolean = False
        If ExprValue And Not LastExprValue Then
            Res = True
        End If
        Return Res
    End Function
    ''' <summary>
    ''' Calls Decrement on every input port, since Or evaluates both sides without short-circuiting,
    ''' and returns True if any call returned True.
    ''' </summary>
    Function DecrementInPorts() As Boolean
        Dim results As Boolean = False


        results = results Or d23in_Signal_Aspect.Decrement()
        results = results Or d24in_Intentionally_Dark.Decrement()
        results = results Or d25in_Luminosity.Decrement()
        results = results Or d9_PDI_Connection_State.Decrement()

        results = results Or t23in_Signal_Aspect.Decrement()
        results = results Or t25in_Luminosity.Decrement()

        Return results
    End Function

    ''' <summary>
    ''' Applies the same mask setting to all six input ports.
    ''' </summary>
    Sub MaskInPorts(ByVal What As Boolean)
        d23in_Signal_Aspect.Mask(What)
        d24in_Intentionally_Dark.Mask(What)
        d25in_Luminosity.Mask(What)
        d9_PDI_Connection_State.Mask(What)

        t23in_Signal_Aspect.Mask(What)
        t25in_Luminosity.Mask(What)
    End Sub


    ' Implementation of ClassQueue
    '
    Protected Class S_SCI_LS_CommandSMQueue
        Inherits SMSupport.SMQueue


        ''' <summary>
        ''' Casts the target to this class and stores the message sender; the message ID is read
        ''' into a local but selects no action.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim Dest As S_SCI_LS_Command = CType(Target, S_SCI_LS_Command)
            Dim Id As Integer
            Dest.Sender = Msg.GetSender()
            Id = Msg.GetId
        End Sub
    End Class
    ''' <summary>
    ''' Gives the queue infrastructure this instance's queue; SMQueueStep drains it through
    ''' DispatchAllExisting.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' Adds no members; the attribute callbacks use the conversion methods it inherits.
    ''' </summary>
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase

    End Class
End Class
End Namespace

' A state machine that turns rising edges on pulsed input ports into command objects sent on
' P1out, but only while the latched connection-state input reads "ESTABLISHED". SMGInitialize must
' run first: it registers the inspection callbacks and puts the machine in its NotIn state. The
' first SMQueueStep then runs completion passes until the machine settles in SENDING_COMMANDS.
' After that, each step dispatches queued messages, stores the time and calls RunChangeEvents.
' RunChangeEvents turns port samples into per-transition edge flags, lets RtsRunToCompletion
' consume them, and replays any buffered samples the ports still hold.
Imports System.Threading
Imports SySimFWK
Imports SimSupport
Imports SimSupport.SimPrimitives
Imports SMSupport
Imports System.ComponentModel

Namespace Simulation_Package
<ToolboxItem(False)> Public Class S_SCI_TDS_Command
    Inherits SMQueued
    ''' <summary>
    ''' Two states: SENDING_COMMANDS, where every command transition starts and ends, and NotIn, the
    ''' entry point that RtsRunToCompletion leaves without any trigger.
    ''' </summary>
    Enum RtsS_SCI_TDS_Command_States
        RtsS_SCI_TDS_Command_States_SENDING_COMMANDS = 0
        RtsS_SCI_TDS_Command_States_NotIn_S_SCI_TDS_Command = 1
    End Enum

    ''' <summary>
    ''' Current state. Every branch in RtsRunToCompletion tests it. It can also be read and written
    ''' as text through the attribute callbacks.
    ''' </summary>
    Private RtsCurrent_S_SCI_TDS_Command As RtsS_SCI_TDS_Command_States

    ''' <summary>
    ''' Semaphore held while SMGInitialize writes the initial state. It is also exposed by name
    ''' through the attribute get/set callbacks.
    ''' </summary>
    Private RtsBusy As RtsSemaphore

    ''' <summary>
    ''' Each ChgFlgN is the edge flag for one transition in the current step, and ChgFlgLastN is the
    ''' sample that flag was compared against. Numbering: 8 DRFC, 7 Cancel, 6 Update_Filling_Level,
    ''' and 1 to 5 the FC variants, which all sample t70in_FC.
    ''' </summary>
    Dim ChgFlgLast8 As Boolean
    Dim ChgFlg8 As Boolean
    Dim ChgFlgLast6 As Boolean
    Dim ChgFlg6 As Boolean
    Dim ChgFlgLast5 As Boolean
    Dim ChgFlg5 As Boolean
    Dim ChgFlgLast1 As Boolean
    Dim ChgFlg1 As Boolean
    Dim ChgFlgLast2 As Boolean
    Dim ChgFlg2 As Boolean
    Dim ChgFlgLast7 As Boolean
    Dim ChgFlg7 As Boolean
    Dim ChgFlgLast4 As Boolean
    Dim ChgFlg4 As Boolean
    Dim ChgFlgLast3 As Boolean
    Dim ChgFlg3 As Boolean
    'TickDivider is the constant for the period of the Timer Event
    Const TickDivider As Single = 0.05

    ''' <summary>
    ''' Set by SMStep on each queue step and reset to Nothing in SMGInitialize.
    ''' </summary>
    Dim CurrentTime As Time

    ''' <summary>
    ''' Pipe-delimited list of state ids entered during the current pass. SenseTrigger refuses to
    ''' fire a transition whose source state is listed here.
    ''' </summary>
    Dim OperatedStates As String = ""
    ''' <summary>
    ''' False until the first SMQueueStep has run the startup completion loop.
    ''' </summary>
    Private SMStarted As Boolean

    ''' <summary>
    ''' Sender of the last message dispatched through the queue, set by DispatchOne.
    ''' </summary>
    Protected Sender As Object

    Private TheQueue As new S_SCI_TDS_CommandSMQueue()

    ''' <summary>
    ''' Core device object. RtsEnter_SENDING_COMMANDS reports the state entry to it by id and name.
    ''' </summary>
    Private WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Output port that receives one Cd_ command object per transition fired.
    ''' </summary>
    Protected P1out As OOutputPort(Of SCI_TDS_Command_TVPS)
    Protected t70in_FC As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' Mode string that decides which Cd_FC variant an FC edge produces. Only "FC-C",
    ''' "Acknowledgement after FC-P-A command", "FC-P-A", "FC-P" and "FC-U" match a transition.
    ''' </summary>
    Protected d70in_Mode_Of_FC As OInputPort(Of String)
    Protected t72in_Update_Filling_Level As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected t73in_Cancel As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected t74in_DRFC As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' Gating input: no command transition fires unless its latched value equals "ESTABLISHED".
    ''' </summary>
    Protected d50_PDI_Connection_State As OInputPort(Of String)

    ''' <summary>
    ''' One completion pass. It fires at most one transition, sets RetValue True and returns, or
    ''' sets RetValue False if nothing fires. The order of the blocks sets the priority when several
    ''' flags are raised together: DRFC, then Cancel, Update_Filling_Level, FC-C, the
    ''' acknowledgement, FC-P-A, FC-P and FC-U. Each firing transition sends its command and clears
    ''' only its own flag, so the caller must call again to consume the rest.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim ThisState As String
        If RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS Then
            ThisState = "c8a448ca-5cd4-4936-a0a6-062667858c56"
            ' DRFC needs only the established connection and its edge flag, with no mode check.
            ' VB's And evaluates every operand, so SenseTrigger is called even when the connection
            ' test fails; it has no side effects.
            If (d50_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsTransition, "081fbc33-3534-4ed8-b261-068f044b487d", 0, NullString)
                P1out.SendEvent(New Cd_DRFC())
                ChgFlg8 = False
                RetValue = True
                Return
            End If
        End If
        ' The transition loops back to SENDING_COMMANDS without calling enter or exit.
        ' OperatedStates therefore stays unchanged, and later passes in the same step can still
        ' fire other transitions.
        If RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS Then
            ThisState = "c8a448ca-5cd4-4936-a0a6-062667858c56"
            If (d50_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsTransition, "8648c9bd-b058-44bb-b304-f51ceea8aa01", 0, NullString)
                P1out.SendEvent(New Cd_Cancel())
                ChgFlg7 = False
                RetValue = True
                Return
            End If
        End If
        If RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS Then
            ThisState = "c8a448ca-5cd4-4936-a0a6-062667858c56"
            If (d50_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsTransition, "3075bb79-78e6-4e8d-b8c5-036e11903d2f", 0, NullString)
                P1out.SendEvent(New Cd_Update_Filling_Level())
                ChgFlg6 = False
                RetValue = True
                Return
            End If
        End If
        If RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS Then
            ThisState = "c8a448ca-5cd4-4936-a0a6-062667858c56"
            ' The five FC transitions share the same t70in_FC edge, since ChgFlg1 to 5 are all
            ' sampled from it. The mode string picks which one matches. Example: FC rises while
            ' the mode is "FC-P"; the FC-C, acknowledgement and FC-P-A guards fail and this chain
            ' reaches FC-P, which sends Cd_FC(FC_P) and clears only ChgFlg2.
            If (d70in_Mode_Of_FC.GetLatchedValue = "FC-C" And d50_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsTransition, "3d3afda9-b7b2-47c1-9221-f1ddbc2985f1", 0, NullString)
                P1out.SendEvent(New Cd_FC(ModeOfFC.FC_C))
                ChgFlg5 = False
                RetValue = True
                Return
            End If
        End If
        If RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS Then
            ThisState = "c8a448ca-5cd4-4936-a0a6-062667858c56"
            If (d70in_Mode_Of_FC.GetLatchedValue = "Acknowledgement after FC-P-A command" And d50_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsTransition, "a960160c-138b-49c5-991e-79aac7c8cbbe", 0, NullString)
                P1out.SendEvent(New Cd_FC(ModeOfFC.AcknowledgmentAfterFC_P_A_Command))
                ChgFlg4 = False
                RetValue = True
                Return
            End If
        End If
        If RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS Then
            ThisState = "c8a448ca-5cd4-4936-a0a6-062667858c56"
            If (d70in_Mode_Of_FC.GetLatchedValue = "FC-P-A" And d50_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsTransition, "e6c13700-5c67-42b9-96c9-626150e31f4b", 0, NullString)
                P1out.SendEvent(New Cd_FC(ModeOfFC.FC_P_A))
                ChgFlg3 = False
                RetValue = True
                Return
            End If
        End If
        If RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS Then
            ThisState = "c8a448ca-5cd4-4936-a0a6-062667858c56"
            If (d70in_Mode_Of_FC.GetLatchedValue = "FC-P" And d50_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsTransition, "84efe263-1b2f-4e56-bfb5-c5bfa2a95a28", 0, NullString)
                P1out.SendEvent(New Cd_FC(ModeOfFC.FC_P))
                ChgFlg2 = False
                RetValue = True
                Return
            End If
        End If
        If RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS Then
            ThisState = "c8a448ca-5cd4-4936-a0a6-062667858c56"
            If (d70in_Mode_Of_FC.GetLatchedValue = "FC-U" And d50_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsTransition, "5f863a12-8be4-4e02-bffd-78d10f1a0a68", 0, NullString)
                P1out.SendEvent(New Cd_FC(ModeOfFC.FC_U))
                ChgFlg1 = False
                RetValue = True
                Return
            End If
        End If
        ' Startup transition with no trigger, so it fires even when change events are inactive. It
        ' reports entry and exit of the NotIn pseudo-state and the transition, then enters
        ' SENDING_COMMANDS.
        If RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_NotIn_S_SCI_TDS_Command Then
            ThisState = "af4a400f-a6c6-4238-ae69-16c94e934e27"
            RtsNotify(Me, NotifyEnum.RtsState_Enter, "af4a400f-a6c6-4238-ae69-16c94e934e27", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsState_Exit, "af4a400f-a6c6-4238-ae69-16c94e934e27", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsTransition, "178e38fe-5faa-4e14-86be-ee71d6b4a4dc", 0, NullString)
            RtsEnter_SENDING_COMMANDS()
            RetValue = True
            Return
        End If
        ' Reached when no branch fired. This ends the startup loop in SMQueueStep.
        RetValue = False
    End Sub

    ''' <summary>
    ''' Must run before any step. It sets the model id, registers the inject, get and set callbacks
    ''' synchronously with this instance's class id, and creates the semaphore. It then sets the
    ''' state to NotIn under the lock so the first completion pass takes the startup transition.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        CurrentTime = Nothing
        RtsNotifySynchronous(Me, NotifyEnum.Inject, "01e9f309-31d5-4ac5-b0f9-106dce004e2d", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_NotIn_S_SCI_TDS_Command
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' Removes this instance from the registration made during initialization.
    ''' </summary>
    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub


    ''' <summary>
    ''' Records the state in OperatedStates before notifying, without adding it twice. This is why
    ''' RunChangeEvents clears OperatedStates before its passes; otherwise SenseTrigger would block
    ''' every transition out of SENDING_COMMANDS.
    ''' </summary>
    Private Sub RtsEnter_SENDING_COMMANDS()
        If Not OperatedStates.Contains("c8a448ca-5cd4-4936-a0a6-062667858c56" & "|") Then OperatedStates += "c8a448ca-5cd4-4936-a0a6-062667858c56" & "|"
        RtsNotify(Me, NotifyEnum.RtsState_Enter, "c8a448ca-5cd4-4936-a0a6-062667858c56", 0, NullString)
        SimCore.EnterState("c8a448ca-5cd4-4936-a0a6-062667858c56", "SENDING_COMMANDS")
        RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS
    End Sub

    ''' <summary>
    ''' Acts only when SENDING_COMMANDS is current. It sends the exit notification, then marks the
    ''' state as operated through RtsExitSSOf_SENDING_COMMANDS.
    ''' </summary>
    Private Sub RtsExit_SENDING_COMMANDS()
        If RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS Then
            RtsNotify(Me, NotifyEnum.RtsState_Exit, "c8a448ca-5cd4-4936-a0a6-062667858c56", 0, NullString)
            RtsExitSSOf_SENDING_COMMANDS()
        End If
    End Sub


    ''' <summary>
    ''' Inject callback registered in SMGInitialize. It leaves RetValue untouched.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As S_SCI_TDS_Command)

    End Sub
    ''' <summary>
    ''' Reads an attribute as text into Value. RetValue carries the converter's result, and stays 0
    ''' for unknown names and for the "$" meta-names. "$AttributeNames" yields the count followed by
    ''' each name prefixed with "|".
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As S_SCI_TDS_Command)
        Dim ReturnValue As Integer = 0
        If Name = "RtsCurrent_S_SCI_TDS_Command" Then
            ReturnValue = TypeConverter.ConvertToString(Value, CType(pInstance.RtsCurrent_S_SCI_TDS_Command, RtsS_SCI_TDS_Command_States), "RtsS_SCI_TDS_Command_States")
        End If
        If Name = "RtsBusy" Then
            ReturnValue = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "RtsCurrent_S_SCI_TDS_Command" Then
            ReturnValue = TypeConverter.ConvertToString(Value, CType(pInstance.RtsCurrent_S_SCI_TDS_Command, RtsS_SCI_TDS_Command_States), "RtsS_SCI_TDS_Command_States")
        End If
        If Name = "RtsBusy" Then
            ReturnValue = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "$ClassID" Then Value = "01e9f309-31d5-4ac5-b0f9-106dce004e2d"
        If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        If Name = "$AttributeNames" Then
            Value = "4"
            Value += "|RtsCurrent_S_SCI_TDS_Command"
            Value += "|RtsBusy"
            Value += "|RtsCurrent_S_SCI_TDS_Command"
            Value += "|RtsBusy"
        End If
        RetValue = ReturnValue
    End Sub
    ''' <summary>
    ''' Writes an attribute from text through the nested TypeConverter. The field is passed ByRef,
    ''' so a successful conversion changes the live state or semaphore directly.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_TDS_Command)
        Dim ReturnValue As Integer = 0
        If Name = "RtsCurrent_S_SCI_TDS_Command" Then
            ReturnValue = TypeConverter.ConvertFromString(pInstance.RtsCurrent_S_SCI_TDS_Command, Value, "RtsS_SCI_TDS_Command_States", GetType(RtsS_SCI_TDS_Command_States))
        End If
        If Name = "RtsBusy" Then
            ReturnValue = TypeConverter.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
        RetValue = ReturnValue
    End Sub

    ''' <summary>
    ''' Adds the state id to OperatedStates once, using the same "id|" form that SenseTrigger
    ''' searches for.
    ''' </summary>
    Private Sub RtsExitSSOf_SENDING_COMMANDS()
        If Not OperatedStates.Contains("c8a448ca-5cd4-4936-a0a6-062667858c56" & "|") Then OperatedStates += "c8a448ca-5cd4-4936-a0a6-062667858c56" & "|"
    End Sub


    ''' <summary>
    ''' Reports a TTL of 10000 through the ByRef argument and stores the time given by the queue
    ''' step.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        TTL = CType(10000.0, Duration)
        CurrentTime = NewCurrentTime
    End Sub

    ''' <summary>
    ''' The parameter CurrentTime shadows the field of the same name, so the field is updated only
    ''' through SMStep. Order matters: the startup loop must put the machine in SENDING_COMMANDS
    ''' before messages or change events are handled. Messages are dispatched before the time update
    ''' and before edge processing.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If Not(SMStarted) Then
            Dim RetVal As Boolean = True
            ' ChangeEventsActive defaults to False here, so only the startup transition can fire.
            ' The first pass returns True after entering SENDING_COMMANDS, the second returns
            ' False, and the loop ends.
            Do While RetVal
                RtsRunToCompletion(RetVal )
            Loop
            SMStarted= true
        End If

        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        Me.RunChangeEvents()

    End Sub

    ''' <summary>
    ''' Edge processing for one step, in three phases. First it derives each flag from the latched
    ''' port value and its last sample. Then it runs eight completion passes, one per flag, so every
    ''' flag whose guard holds can be consumed in the same step. Finally it drains buffered port
    ''' samples, then clears all flags.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetVal As Boolean = False
        Dim TempT74in_DRFC As Boolean = CType(t74in_DRFC.GetLatchedValue(), Boolean)
        ' EvalTrigger yields a rising edge. Example: a last sample of False and a current value of
        ' True give True; True followed by True gives False.
        ChgFlg8 = EvalTrigger(TempT74in_DRFC, ChgFlgLast8)
        Dim TempT72in_Update_Filling_Level As Boolean = CType(t72in_Update_Filling_Level.GetLatchedValue(), Boolean)
        ChgFlg6 = EvalTrigger(TempT72in_Update_Filling_Level, ChgFlgLast6)
        Dim TempT70in_FC As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
        ChgFlg5 = EvalTrigger(TempT70in_FC, ChgFlgLast5)
        Dim TempT70in_FC1 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
        ChgFlg1 = EvalTrigger(TempT70in_FC1, ChgFlgLast1)
        Dim TempT70in_FC2 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
        ChgFlg2 = EvalTrigger(TempT70in_FC2, ChgFlgLast2)
        Dim TempT73in_Cancel As Boolean = CType(t73in_Cancel.GetLatchedValue(), Boolean)
        ChgFlg7 = EvalTrigger(TempT73in_Cancel, ChgFlgLast7)
        Dim TempT70in_FC3 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
        ChgFlg4 = EvalTrigger(TempT70in_FC3, ChgFlgLast4)
        Dim TempT70in_FC4 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
        ChgFlg3 = EvalTrigger(TempT70in_FC4, ChgFlgLast3)
        ' Cleared so that the state entered at startup, or on an earlier pass, does not make
        ' SenseTrigger block this step's transitions.
        OperatedStates = ""
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)

        ' Stores the samples only after the passes, so the next step's edge test compares against
        ' what this step saw.
        ChgFlgLast8 = TempT74in_DRFC
        ChgFlgLast6 = TempT72in_Update_Filling_Level
        ChgFlgLast5 = TempT70in_FC
        ChgFlgLast1 = TempT70in_FC1
        ChgFlgLast2 = TempT70in_FC2
        ChgFlgLast7 = TempT73in_Cancel
        ChgFlgLast4 = TempT70in_FC3
        ChgFlgLast3 = TempT70in_FC4

        ' Repeats while any input port reports that Decrement did something. Each port's values
        ' are read twice, once masked and once unmasked. A transition is replayed alone when its
        ' flag is still set, its port reads True unmasked and False masked.
        Do While (DecrementInPorts())
            MaskInPorts(True)
            Dim SavedT74in_DRFC As Boolean = CType(t74in_DRFC.GetLatchedValue(), Boolean)
            Dim SavedT72in_Update_Filling_Level As Boolean = CType(t72in_Update_Filling_Level.GetLatchedValue(), Boolean)
            Dim SavedT70in_FC As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
            Dim SavedT70in_FC1 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
            Dim SavedT70in_FC2 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
            Dim SavedT73in_Cancel As Boolean = CType(t73in_Cancel.GetLatchedValue(), Boolean)
            Dim SavedT70in_FC3 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
            Dim SavedT70in_FC4 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
            MaskInPorts(False)
            Dim SavedChgFlg8 As Boolean = CType(t74in_DRFC.GetLatchedValue(), Boolean)
            Dim SavedChgFlg6 As Boolean = CType(t72in_Update_Filling_Level.GetLatchedValue(), Boolean)
            Dim SavedChgFlg5 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
            Dim SavedChgFlg1 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
            Dim SavedChgFlg2 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
            Dim SavedChgFlg7 As Boolean = CType(t73in_Cancel.GetLatchedValue(), Boolean)
            Dim SavedChgFlg4 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
            Dim SavedChgFlg3 As Boolean = CType(t70in_FC.GetLatchedValue(), Boolean)
            ' Copied before the If chain. Each branch clears the other live flags, but every
            ' branch still tests the value the flags had at the start of this iteration.
            Dim LocalChgFlg8 As Boolean = ChgFlg8
            Dim LocalChgFlg6 As Boolean = ChgFlg6
            Dim LocalChgFlg5 As Boolean = ChgFlg5
            Dim LocalChgFlg1 As Boolean = ChgFlg1
            Dim LocalChgFlg2 As Boolean = ChgFlg2
            Dim LocalChgFlg7 As Boolean = ChgFlg7
            Dim LocalChgFlg4 As Boolean = ChgFlg4
            Dim LocalChgFlg3 As Boolean = ChgFlg3

            ' For each replay, every other flag is cleared and OperatedStates is reset, so that
            ' one completion pass can only fire this transition.
            If LocalChgFlg8 And SavedChgFlg8 And Not SavedT74in_DRFC Then
                ChgFlg8 = True
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If LocalChgFlg6 And SavedChgFlg6 And Not SavedT72in_Update_Filling_Level Then
                ChgFlg8 = False
                ChgFlg6 = True
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If LocalChgFlg5 And SavedChgFlg5 And Not SavedT70in_FC Then
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg5 = True
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If LocalChgFlg1 And SavedChgFlg1 And Not SavedT70in_FC1 Then
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg1 = True
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If LocalChgFlg2 And SavedChgFlg2 And Not SavedT70in_FC2 Then
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = True
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If LocalChgFlg7 And SavedChgFlg7 And Not SavedT73in_Cancel Then
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg7 = True
                ChgFlg4 = False
                ChgFlg3 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If LocalChgFlg4 And SavedChgFlg4 And Not SavedT70in_FC3 Then
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg4 = True
                ChgFlg3 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If LocalChgFlg3 And SavedChgFlg3 And Not SavedT70in_FC4 Then
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = True
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
        Loop
        ' Flags left raised because their guard failed, such as FC edges whose mode did not match,
        ' are dropped here. They do not fire on a later step.
        ChgFlg8 = False
        ChgFlg6 = False
        ChgFlg5 = False
        ChgFlg1 = False
        ChgFlg2 = False
        ChgFlg7 = False
        ChgFlg4 = False
        ChgFlg3 = False

    End Sub

    ''' <summary>
    ''' True only when change events are active, the source state is not already in OperatedStates,
    ''' and the edge flag is set. During startup it is therefore always False.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        SenseTrigger = False
        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState & "|") Then
                If ExprValue Then
                    SenseTrigger = True
                End If
            End If
        End If

    End Function

    Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If ExprValue And Not LastExprValue Then
            EvalTrigger = True
        End If
    End Function

    ''' <summary>
    ''' Uses Or rather than OrElse, so Decrement is called on all six ports every iteration even
    ''' after one returns True. Short-circuiting would leave later ports undrained.
    ''' </summary>
    Function DecrementInPorts() As Boolean
        DecrementInPorts = False
        DecrementInPorts = DecrementInPorts Or d50_PDI_Connection_State.Decrement() Or d70in_Mode_Of_FC.Decrement() Or t70in_FC.Decrement() Or t72in_Update_Filling_Level.Decrement() Or t73in_Cancel.Decrement() Or t74in_DRFC.Decrement()
    End Function
    ''' <summary>
    ''' Applies the same mask setting to all six input ports. RunChangeEvents switches it on only to
    ''' take the masked samples, then off again.
    ''' </summary>
    Sub MaskInPorts(ByVal What As Boolean)
        d50_PDI_Connection_State.Mask(What)
        d70in_Mode_Of_FC.Mask(What)
        t70in_FC.Mask(What)
        t72in_Update_Filling_Level.Mask(What)
        t73in_Cancel.Mask(What)
        t74in_DRFC.Mask(What)
    End Sub

    ''' <summary>
    ''' Overridable, so a derived class can supply its own queue. SMQueueStep always dispatches
    ''' through this method rather than through the field.
    ''' </summary>
    Overridable Function GetQueue() As SMQueue
        Return TheQueue
    End Function


    Protected Class S_SCI_TDS_CommandSMQueue
        Inherits SMQueue

        ''' <summary>
        ''' Records the message sender on the target. Every message id falls into Case Else, so
        ''' dispatching alone causes no transition here.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            CType(Target, S_SCI_TDS_Command).Sender = Msg.GetSender()
            Select Case Msg.GetId()
                Case Else
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Converter used by the attribute callbacks to turn the state enum and the semaphore to and
    ''' from text. It adds nothing to its base class.
    ''' </summary>
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class
End Class
End Namespace

' Models a channel disturbance monitor as a state machine with two working states plus a
' not-yet-entered state. It reads four latched input ports (two disturbance flags, a monitored
' flag and a channel type string) and writes the current state's text to a string output port.
' SMQueueStep drives each cycle: on its first call it runs RtsRunToCompletion until no transition
' fires, then it dispatches queued messages, stores the time in SMStep and evaluates
' edge-triggered change events in RunChangeEvents. Edge detection is shared state: RunChangeEvents
' sets the ChgFlg fields from the ChgFlgLast fields, and SenseTrigger combines them with
' OperatedStates. As a result, a state that has been entered or left cannot be left again by a
' change event until OperatedStates is cleared.
Imports SMSupport
Imports SMSupport.RtsBase
Imports SimSupport.SimPrimitives
Imports SySimFWK

Namespace NEW_LS_Components
<System.ComponentModel.ToolboxItemAttribute(False)> _
Public Class F_Monitor_Output_Channel_Disturbance_State
    Implements SMQueued
    ''' <summary>
    ''' Receives "Not_Physically_Disturbed" or "Physically_Disturbed" only from the RtsEnter_
    ''' methods, so it holds the text of the last state entered.
    ''' </summary>
    Protected d9out_Monitored_Disturbance_State As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' The two modelled states plus NotIn_..., which SMGInitialize sets and which the first
    ''' RtsRunToCompletion call leaves without any guard.
    ''' </summary>
    Public Enum RtsF_Monitor_Output_Channel_Disturbance_State_States
        RtsF_Monitor_Output_Channel_Disturbance_State_States_NOT_PHYSICALLY_DISTURBED
        RtsF_Monitor_Output_Channel_Disturbance_State_States_PHYSICALLY_DISTURBED
        RtsF_Monitor_Output_Channel_Disturbance_State_States_NotIn_F_Monitor_Output_Channel_Disturbance_State
    End Enum
    ''' <summary>
    ''' Read by every transition guard; changed by SMGInitialize, the RtsEnter_ methods and
    ''' RtsSetAttributeValue.
    ''' </summary>
    Private RtsCurrent_F_Monitor_Output_Channel_Disturbance_State As RtsF_Monitor_Output_Channel_Disturbance_State_States
    Private RtsBusy As RtsSemaphore
    ''' <summary>
    ''' Edge-detection pairs: ChgFlgN is True when its expression rose from False to True, and
    ''' ChgFlgLastN holds that expression's previous value. Flag 1 follows D41in_Disturbance_ROC, 2
    ''' follows either disturbance input, 3 follows Not D41in_Disturbance_ROC, and 4 follows neither
    ''' input being set.
    ''' </summary>
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private Const TickDivider As Single = 0.05F
    Private CurrentTime As Time
    ''' <summary>
    ''' Pipe-terminated list of state IDs entered or exited since it was last cleared; SenseTrigger
    ''' blocks change-triggered transitions out of any state on this list.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' Set once the initial run-to-completion loop in SMQueueStep has finished, so that loop runs
    ''' on the first call only.
    ''' </summary>
    Private SMStarted As Boolean
    Protected Sender As Object
    ''' <summary>
    ''' Per-instance queue returned by GetQueue and drained in SMQueueStep.
    ''' </summary>
    Private TheQueue As F_Monitor_Output_Channel_Disturbance_StateSMQueue = New F_Monitor_Output_Channel_Disturbance_StateSMQueue
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected D41in_Disturbance_ROC As SySimFWK.OInputPort(Of Boolean)
    Protected D42in_Disturbance_VOC As SySimFWK.OInputPort(Of Boolean)
    Protected D8in_Con_Monitored As SySimFWK.OInputPort(Of Boolean)
    Protected D4in_Con_Channel_Type As SySimFWK.OInputPort(Of String)

    ''' <summary>
    ''' Takes at most one transition per call and reports in RetValue whether it did, so callers
    ''' call it repeatedly to chain transitions. Guards are tried in a fixed order, and the first
    ''' true one wins. Change-triggered guards can fire only when ChangeEventsActive is True, as
    ''' RunChangeEvents passes; the initial loop passes False.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim RtsDispatchedState As String = Nothing

        ' Start transition: it reports entry to and exit from the initial state, then enters
        ' NOT_PHYSICALLY_DISTURBED.
        If (RtsCurrent_F_Monitor_Output_Channel_Disturbance_State = RtsF_Monitor_Output_Channel_Disturbance_State_States.RtsF_Monitor_Output_Channel_Disturbance_State_States_NotIn_F_Monitor_Output_Channel_Disturbance_State) Then
            RtsDispatchedState = "de635ec7-173b-434a-bcc0-96dfa677c2fe"
            RtsNotify(Me, NotifyEnum.Enter, "de635ec7-173b-434a-bcc0-96dfa677c2fe", 0, NullString)
            RtsNotify(Me, NotifyEnum.ExitState, "de635ec7-173b-434a-bcc0-96dfa677c2fe", 0, NullString)
            RtsNotify(Me, NotifyEnum.TransitionTaken, "733961f1-4e77-4900-9be0-6fdb3f703192", 0, NullString)
            RtsEnter_NOT_PHYSICALLY_DISTURBED()
            RetValue = True
            Exit Sub
        End If

        ' Level guard for two-channel types, needing no change event. For example, with
        ' D42in_Disturbance_VOC True, D8in_Con_Monitored True and the type "EQUIVALENT", the first
        ' SMQueueStep goes from NotIn to NOT_PHYSICALLY_DISTURBED to PHYSICALLY_DISTURBED. The
        ' third call then returns False, because both exits from PHYSICALLY_DISTURBED need change
        ' events.
        If (RtsCurrent_F_Monitor_Output_Channel_Disturbance_State = RtsF_Monitor_Output_Channel_Disturbance_State_States.RtsF_Monitor_Output_Channel_Disturbance_State_States_NOT_PHYSICALLY_DISTURBED) Then
            RtsDispatchedState = "ff77798b-1bc0-488e-8809-5707def52b97"
            If ((D41in_Disturbance_ROC.GetLatchedValue()) _
                            Or (D42in_Disturbance_VOC.GetLatchedValue())) _
                        And (D8in_Con_Monitored.GetLatchedValue()) _
                        And ((D4in_Con_Channel_Type.GetLatchedValue() = "ANTIVALENT") _
                            Or (D4in_Con_Channel_Type.GetLatchedValue() = "EQUIVALENT")) Then
                RtsExit_NOT_PHYSICALLY_DISTURBED()
                RtsNotify(Me, NotifyEnum.TransitionTaken, "75277ba3-fd9e-4c66-9488-8be8c439514b", 0, NullString)
                RtsEnter_PHYSICALLY_DISTURBED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Level guard for SINGLE channels: only D41in_Disturbance_ROC counts, and
        ' D42in_Disturbance_VOC is ignored.
        If (RtsCurrent_F_Monitor_Output_Channel_Disturbance_State = RtsF_Monitor_Output_Channel_Disturbance_State_States.RtsF_Monitor_Output_Channel_Disturbance_State_States_NOT_PHYSICALLY_DISTURBED) Then
            RtsDispatchedState = "ff77798b-1bc0-488e-8809-5707def52b97"
            If (D41in_Disturbance_ROC.GetLatchedValue()) _
                        And (D8in_Con_Monitored.GetLatchedValue()) _
                        And (D4in_Con_Channel_Type.GetLatchedValue() = "SINGLE") Then
                RtsExit_NOT_PHYSICALLY_DISTURBED()
                RtsNotify(Me, NotifyEnum.TransitionTaken, "d8ea92d6-3b3b-486b-a642-8e2406c32110", 0, NullString)
                RtsEnter_PHYSICALLY_DISTURBED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Change-triggered SINGLE guard, fed by ChgFlg1 (rising D41in_Disturbance_ROC) and checked
        ' by SenseTrigger against the current state's ID.
        If (RtsCurrent_F_Monitor_Output_Channel_Disturbance_State = RtsF_Monitor_Output_Channel_Disturbance_State_States.RtsF_Monitor_Output_Channel_Disturbance_State_States_NOT_PHYSICALLY_DISTURBED) Then
            RtsDispatchedState = "ff77798b-1bc0-488e-8809-5707def52b97"
            If (D8in_Con_Monitored.GetLatchedValue()) _
                        And (D4in_Con_Channel_Type.GetLatchedValue() = "SINGLE") _
                        And SenseTrigger(ChgFlg1, ChangeEventsActive, RtsDispatchedState) Then
                RtsExit_NOT_PHYSICALLY_DISTURBED()
                RtsNotify(Me, NotifyEnum.TransitionTaken, "70830748-7fd7-4947-874e-8d9a5ae082bc", 0, NullString)
                RtsEnter_PHYSICALLY_DISTURBED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Change-triggered two-channel guard, fed by ChgFlg2 (a rise of D41in_Disturbance_ROC Or
        ' D42in_Disturbance_VOC).
        If (RtsCurrent_F_Monitor_Output_Channel_Disturbance_State = RtsF_Monitor_Output_Channel_Disturbance_State_States.RtsF_Monitor_Output_Channel_Disturbance_State_States_NOT_PHYSICALLY_DISTURBED) Then
            RtsDispatchedState = "ff77798b-1bc0-488e-8809-5707def52b97"
            If (D8in_Con_Monitored.GetLatchedValue()) _
                        And ((D4in_Con_Channel_Type.GetLatchedValue() = "ANTIVALENT") _
                            Or (D4in_Con_Channel_Type.GetLatchedValue() = "EQUIVALENT")) _
                        And SenseTrigger(ChgFlg2, ChangeEventsActive, RtsDispatchedState) Then
                RtsExit_NOT_PHYSICALLY_DISTURBED()
                RtsNotify(Me, NotifyEnum.TransitionTaken, "5037c3c9-4f00-4ea1-bc48-1e7271a4677d", 0, NullString)
                RtsEnter_PHYSICALLY_DISTURBED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Leaves PHYSICALLY_DISTURBED on a SINGLE channel only on a change event, when ChgFlg3
        ' marks D41in_Disturbance_ROC going from True to False. D8in_Con_Monitored is not checked
        ' on either exit.
        If (RtsCurrent_F_Monitor_Output_Channel_Disturbance_State = RtsF_Monitor_Output_Channel_Disturbance_State_States.RtsF_Monitor_Output_Channel_Disturbance_State_States_PHYSICALLY_DISTURBED) Then
            RtsDispatchedState = "cf63e57d-1bfd-4e2f-8bd6-cd39935c82ed"
            If (D4in_Con_Channel_Type.GetLatchedValue() = "SINGLE") _
                        And SenseTrigger(ChgFlg3, ChangeEventsActive, RtsDispatchedState) Then
                RtsExit_PHYSICALLY_DISTURBED()
                RtsNotify(Me, NotifyEnum.TransitionTaken, "d39da5ed-539c-41c6-afac-06245193ff10", 0, NullString)
                RtsEnter_NOT_PHYSICALLY_DISTURBED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Two-channel exit: ChgFlg4 marks the moment both disturbance inputs become False, for
        ' example D42in_Disturbance_VOC dropping while D41in_Disturbance_ROC is already False.
        If (RtsCurrent_F_Monitor_Output_Channel_Disturbance_State = RtsF_Monitor_Output_Channel_Disturbance_State_States.RtsF_Monitor_Output_Channel_Disturbance_State_States_PHYSICALLY_DISTURBED) Then
            RtsDispatchedState = "cf63e57d-1bfd-4e2f-8bd6-cd39935c82ed"
            If ((D4in_Con_Channel_Type.GetLatchedValue() = "ANTIVALENT") _
                            Or (D4in_Con_Channel_Type.GetLatchedValue() = "EQUIVALENT")) _
                        And SenseTrigger(ChgFlg4, ChangeEventsActive, RtsDispatchedState) Then
                RtsExit_PHYSICALLY_DISTURBED()
                RtsNotify(Me, NotifyEnum.TransitionTaken, "41ea7014-be8c-4651-a93b-7434787e2c5b", 0, NullString)
                RtsEnter_NOT_PHYSICALLY_DISTURBED()
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Registers the instance with the runtime, passing the three Shared callbacks, then sets the
    ''' not-yet-entered state while holding RtsBusy.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        CurrentTime = Nothing
        RtsNotifySynchronous(Me, NotifyEnum.Internal, "4a30c803-dfe9-48dd-aa10-ee6dd22a7339", 0, NullString, _
                AddressOf RtsInjectEvent, _
                AddressOf RtsGetAttributeValue, _
                AddressOf RtsSetAttributeValue)
        RtsCreateSemaphore(RtsBusy)
        RtsLock(RtsBusy)
        RtsCurrent_F_Monitor_Output_Channel_Disturbance_State = RtsF_Monitor_Output_Channel_Disturbance_State_States.RtsF_Monitor_Output_Channel_Disturbance_State_States_NotIn_F_Monitor_Output_Channel_Disturbance_State
        RtsUnlock(RtsBusy)
    End Sub

    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Enter actions in a fixed order: record the state in OperatedStates, notify, inform SimCore,
    ''' set the current-state field, and last publish the state text on the output port.
    ''' </summary>
    Private Sub RtsEnter_NOT_PHYSICALLY_DISTURBED()
        ' The Contains check keeps each ID in the list at most once.
        If Not OperatedStates.Contains("ff77798b-1bc0-488e-8809-5707def52b97|") Then OperatedStates = OperatedStates & "ff77798b-1bc0-488e-8809-5707def52b97|"
        RtsNotify(Me, NotifyEnum.Enter, "ff77798b-1bc0-488e-8809-5707def52b97", 0, NullString)
        SimCore.EnterState("ff77798b-1bc0-488e-8809-5707def52b97", "NOT_PHYSICALLY_DISTURBED")
        RtsCurrent_F_Monitor_Output_Channel_Disturbance_State = RtsF_Monitor_Output_Channel_Disturbance_State_States.RtsF_Monitor_Output_Channel_Disturbance_State_States_NOT_PHYSICALLY_DISTURBED
        d9out_Monitored_Disturbance_State.SetValue("Not_Physically_Disturbed")
    End Sub

    Private Sub RtsEnter_PHYSICALLY_DISTURBED()
        If Not OperatedStates.Contains("cf63e57d-1bfd-4e2f-8bd6-cd39935c82ed|") Then OperatedStates = OperatedStates & "cf63e57d-1bfd-4e2f-8bd6-cd39935c82ed|"
        RtsNotify(Me, NotifyEnum.Enter, "cf63e57d-1bfd-4e2f-8bd6-cd39935c82ed", 0, NullString)
        SimCore.EnterState("cf63e57d-1bfd-4e2f-8bd6-cd39935c82ed", "PHYSICALLY_DISTURBED")
        RtsCurrent_F_Monitor_Output_Channel_Disturbance_State = RtsF_Monitor_Output_Channel_Disturbance_State_States.RtsF_Monitor_Output_Channel_Disturbance_State_States_PHYSICALLY_DISTURBED
        d9out_Monitored_Disturbance_State.SetValue("Physically_Disturbed")
    End Sub

    ''' <summary>
    ''' Acts only if the machine is in this state, so no stray exit notification is sent;
    ''' RtsExitSSOf_ then records the state in OperatedStates.
    ''' </summary>
    Private Sub RtsExit_NOT_PHYSICALLY_DISTURBED()
        If RtsCurrent_F_Monitor_Output_Channel_Disturbance_State = RtsF_Monitor_Output_Channel_Disturbance_State_States.RtsF_Monitor_Output_Channel_Disturbance_State_States_NOT_PHYSICALLY_DISTURBED Then
            RtsNotify(Me, NotifyEnum.ExitState, "ff77798b-1bc0-488e-8809-5707def52b97", 0, NullString)
            RtsExitSSOf_NOT_PHYSICALLY_DISTURBED()
        End If
    End Sub

    Private Sub RtsExit_PHYSICALLY_DISTURBED()
        If RtsCurrent_F_Monitor_Output_Channel_Disturbance_State = RtsF_Monitor_Output_Channel_Disturbance_State_States.RtsF_Monitor_Output_Channel_Disturbance_State_States_PHYSICALLY_DISTURBED Then
            RtsNotify(Me, NotifyEnum.ExitState, "cf63e57d-1bfd-4e2f-8bd6-cd39935c82ed", 0, NullString)
            RtsExitSSOf_PHYSICALLY_DISTURBED()
        End If
    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef [TheEvent] As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Monitor_Output_Channel_Disturbance_State)
    End Sub

    ''' <summary>
    ''' Writes the named field's text into Value through TypeConverter, with Result as the
    ''' conversion's status code; the $ names return fixed identifiers or the attribute list. An
    ''' unknown name leaves Value unchanged and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Monitor_Output_Channel_Disturbance_State)
        Dim Result As Integer = 0
        If (Name = "RtsCurrent_F_Monitor_Output_Channel_Disturbance_State") Then Result = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_Monitor_Output_Channel_Disturbance_State, "RtsF_Monitor_Output_Channel_Disturbance_State_States")
        If (Name = "RtsBusy") Then Result = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If (Name = "RtsCurrent_F_Monitor_Output_Channel_Disturbance_State") Then Result = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_Monitor_Output_Channel_Disturbance_State, "RtsF_Monitor_Output_Channel_Disturbance_State_States")
        If (Name = "RtsBusy") Then Result = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If (Name = "$ClassID") Then Value = "4a30c803-dfe9-48dd-aa10-ee6dd22a7339"
        If (Name = "$Model") Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        ' Format: a count, then each name, all separated by "|".
        If (Name = "$AttributeNames") Then
            Value = "4"
            Value = Value & "|" & "RtsCurrent_F_Monitor_Output_Channel_Disturbance_State"
            Value = Value & "|" & "RtsBusy"
            Value = Value & "|" & "RtsCurrent_F_Monitor_Output_Channel_Disturbance_State"
            Value = Value & "|" & "RtsBusy"
        End If

        RetValue = Result
    End Sub

    ''' <summary>
    ''' Parses Value into the named field, and any other name returns 0. Writing the current-state
    ''' field this way skips the enter and exit actions, so neither the output port nor
    ''' OperatedStates changes.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Monitor_Output_Channel_Disturbance_State)
        Dim Result As Integer = 0
        If (Name = "RtsCurrent_F_Monitor_Output_Channel_Disturbance_State") Then Result = TypeConverter.ConvertFromString(pInstance.RtsCurrent_F_Monitor_Output_Channel_Disturbance_State, Value, "RtsF_Monitor_Output_Channel_Disturbance_State_States", GetType(RtsF_Monitor_Output_Channel_Disturbance_State_States))
        If (Name = "RtsBusy") Then Result = TypeConverter.ConvertFromString(pInstance.RtsBusy, Value, "RtsSemaphore", GetType(RtsSemaphore))
        RetValue = Result
    End Sub

    ''' <summary>
    ''' Marks the exited state as operated so that SenseTrigger blocks further change-triggered
    ''' exits from it until OperatedStates is cleared.
    ''' </summary>
    Private Sub RtsExitSSOf_NOT_PHYSICALLY_DISTURBED()
        If Not OperatedStates.Contains("ff77798b-1bc0-488e-8809-5707def52b97|") Then OperatedStates = OperatedStates & "ff77798b-1bc0-488e-8809-5707def52b97|"
    End Sub

    Private Sub RtsExitSSOf_PHYSICALLY_DISTURBED()
        If Not OperatedStates.Contains("cf63e57d-1bfd-4e2f-8bd6-cd39935c82ed|") Then OperatedStates = OperatedStates & "cf63e57d-1bfd-4e2f-8bd6-cd39935c82ed|"
    End Sub

    ''' <summary>
    ''' Stores the time and returns a fixed TTL of 10000; no guard in this class depends on time.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        Dim LTTL As Duration = 10000.0
        CurrentTime = NewCurrentTime
        TTL = LTTL
    End Sub

    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        Dim RetValue As Boolean

        ' First call only, with change events off: at most the start transition and one level
        ' guard fire, so the loop ends after at most three calls.
        If Not SMStarted Then
            RetValue = True
            Do While (RetValue = True)
                RtsRunToCompletion(RetValue)
            Loop
            SMStarted = True
        End If

        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    ''' <summary>
    ''' Compares the four edge expressions with their previous values, runs up to four transitions
    ''' with change events on, then stores the new values as previous. The loop then handles further
    ''' port rounds, and all flags are cleared at the end.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetValue As Boolean
        Dim Temp1 As Boolean
        Dim Temp2 As Boolean
        Dim Temp3 As Boolean
        Dim Temp4 As Boolean
        RetValue = False
        ' ChgFlgLast fields start False, so on the first call any expression already True counts
        ' as rising. For example, if D41in_Disturbance_ROC is False then Temp2 is True, and
        ' ChgFlg3 is set.
        Temp1 = (D41in_Disturbance_ROC.GetLatchedValue()) Or (D42in_Disturbance_VOC.GetLatchedValue())
        ChgFlg2 = EvalTrigger(Temp1, ChgFlgLast2)
        Temp2 = Not (D41in_Disturbance_ROC.GetLatchedValue())
        ChgFlg3 = EvalTrigger(Temp2, ChgFlgLast3)
        Temp3 = D41in_Disturbance_ROC.GetLatchedValue()
        ChgFlg1 = EvalTrigger(Temp3, ChgFlgLast1)
        Temp4 = Not (D41in_Disturbance_ROC.GetLatchedValue()) And Not (D42in_Disturbance_VOC.GetLatchedValue())
        ChgFlg4 = EvalTrigger(Temp4, ChgFlgLast4)
        ' Starts a new pass for SenseTrigger; the enter and exit methods fill the list again.
        OperatedStates = ""
        ' Four calls allow a chain of up to four transitions; the RetValue of each call is not
        ' checked.
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        ' Previous values are stored only after the runs, so the guards see the edges computed for
        ' this pass.
        ChgFlgLast2 = Temp1
        ChgFlgLast3 = Temp2
        ChgFlgLast1 = Temp3
        ChgFlgLast4 = Temp4

        ' Repeats while DecrementInPorts returns True. Each round samples every edge expression
        ' with the ports masked and then unmasked. An edge counts only if its flag was already set
        ' and its expression is False masked but True unmasked.
        Do While DecrementInPorts()
            MaskInPorts(True)
            Dim Temp As Boolean
            Dim Temp_a As Boolean
            Dim Temp_b As Boolean
            Dim Temp_c As Boolean
            Temp = (D41in_Disturbance_ROC.GetLatchedValue()) Or (D42in_Disturbance_VOC.GetLatchedValue())
            Temp_a = Not (D41in_Disturbance_ROC.GetLatchedValue())
            Temp_b = D41in_Disturbance_ROC.GetLatchedValue()
            Temp_c = Not (D41in_Disturbance_ROC.GetLatchedValue()) And Not (D42in_Disturbance_VOC.GetLatchedValue())
            MaskInPorts(False)
            Dim Temp_d As Boolean
            Dim Temp_e As Boolean
            Dim Temp_f As Boolean
            Dim Temp_g As Boolean
            Temp_d = (D41in_Disturbance_ROC.GetLatchedValue()) Or (D42in_Disturbance_VOC.GetLatchedValue())
            Temp_e = Not (D41in_Disturbance_ROC.GetLatchedValue())
            Temp_f = D41in_Disturbance_ROC.GetLatchedValue()
            Temp_g = Not (D41in_Disturbance_ROC.GetLatchedValue()) And Not (D42in_Disturbance_VOC.GetLatchedValue())

            ' Snapshots are needed because each block below overwrites all four flags, while later
            ' blocks must test the values from before the round.
            Dim Temp2A As Boolean
            Dim Temp3A As Boolean
            Dim Temp1A As Boolean
            Dim Temp4A As Boolean
            Temp2A = ChgFlg2
            Temp3A = ChgFlg3
            Temp1A = ChgFlg1
            Temp4A = ChgFlg4
            ' Each qualifying edge gets its own run, with only its flag set and OperatedStates
            ' cleared. For example, if ChgFlg2 and ChgFlg1 both qualify, the machine runs twice,
            ' once per edge.
            If (Temp2A = True) And (Temp_d = True) And (Temp = False) Then
                ChgFlg2 = True
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If (Temp3A = True) And (Temp_e = True) And (Temp_a = False) Then
                ChgFlg2 = False
                ChgFlg3 = True
                ChgFlg1 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If (Temp1A = True) And (Temp_f = True) And (Temp_b = False) Then
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg1 = True
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If (Temp4A = True) And (Temp_g = True) And (Temp_c = False) Then
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg4 = True
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
        Loop

        ' Clears every flag after the pass; the next call recomputes them from the ChgFlgLast
        ' fields.
        ChgFlg2 = False
        ChgFlg3 = False
        ChgFlg1 = False
        ChgFlg4 = False
    End Sub

    ''' <summary>
    ''' Returns ExprValue only when change events are active and ThisState, the current state's ID,
    ''' is not in OperatedStates. For example, once PHYSICALLY_DISTURBED has been entered, a set
    ''' ChgFlg3 cannot take it out until the list is cleared.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim Result As Boolean
        Result = False

        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState & "|") Then
                If (ExprValue) Then
                    Result = True
                End If
            End If
        End If
        Return (Result)
    End Function

    ''' <summary>
    ''' Rising-edge test: True only for ExprValue True with LastExprValue False, and False for the
    ''' other three combinations.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim Result As Boolean
        Result = False

        If ExprValue And Not LastExprValue Then
            Result = True
        End If

        Return (Result)
    End Function

    ''' <summary>
    ''' Or, unlike OrElse, does not short-circuit, so Decrement runs on every port on each call even
    ''' after one returns True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim RetValue As Boolean

        RetValue = False

        RetValue = RetValue Or D41in_Disturbance_ROC.Decrement()
        RetValue = RetValue Or D42in_Disturbance_VOC.Decrement()
        RetValue = RetValue Or D4in_Con_Channel_Type.Decrement()
        RetValue = RetValue Or D8in_Con_Monitored.Decrement()

        Return RetValue
    End Function

    ''' <summary>
    ''' Applies one mask setting to all four inputs; RunChangeEvents toggles it to compare the two
    ''' readings.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        D41in_Disturbance_ROC.Mask(What)
        D42in_Disturbance_VOC.Mask(What)
        D4in_Con_Channel_Type.Mask(What)
        D8in_Con_Monitored.Mask(What)
    End Sub

    Public Overridable Function GetQueue() As SMQueue Implements SMSupport.SMQueued.GetQueue
        Return (TheQueue)
    End Function


    ''' <summary>
    ''' DispatchOne converts the target back to this class so it can set the Protected Sender field.
    ''' </summary>
    Protected Class F_Monitor_Output_Channel_Disturbance_StateSMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim MyTarget As F_Monitor_Output_Channel_Disturbance_State

            MyTarget = Target
            MyTarget.Sender = Msg.GetSender()

            ' No message IDs are handled, so dispatching only records the sender.
            Select Case Msg.GetId()
            End Select
        End Sub
    End Class


    ''' <summary>
    ''' All conversion behaviour used by the attribute callbacks comes from
    ''' SMSupport.TypeConverterBase.
    ''' </summary>
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class

End Class
End Namespace

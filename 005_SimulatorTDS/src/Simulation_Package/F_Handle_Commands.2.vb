' Turns queued command-request messages into either execution events or rejection reports, using a
' state machine whose only working state is RECEIVE_COMMANDS. SMGInitialize must run first: it
' creates the RtsBusy semaphore and puts the machine in the NotIn state. The first SMQueueStep
' then runs to completion, which enters RECEIVE_COMMANDS. After that, each SMQueueStep dispatches
' every queued message through F_Handle_CommandsSMQueue.DispatchOne to one Request method. That
' method holds RtsBusy, reads the latched data ports (occupancy status, monitoring time,
' forced-clear ability, configuration flags, process state, FC_P activity) and sends output
' events. State shared across calls lives in RtsCurrent_F_Handle_Commands, OperatedStates and
' SMStarted.
Option Strict Off
Imports System.Math
Imports SySimFWK
Imports SMSupport
Imports SMSupport.RtsBase
Imports SimSupport
Imports SimSupport.SimPrimitives
Namespace Simulation_Package
''' <summary>
''' ToolboxItem(False) keeps the class out of the designer toolbox; it is a simulation component,
''' not a visual control.
''' </summary>
<Global.System.ComponentModel.ToolboxItem(False)> _
Public Class F_Handle_Commands
    Inherits SMQueued
    ''' <summary>
    ''' Current machine state, read by every motion function and by RtsRunToCompletion; it can also
    ''' be read and written by name through the attribute accessors below.
    ''' </summary>
    Dim RtsCurrent_F_Handle_Commands As RtsF_Handle_Commands_States
    ''' <summary>
    ''' Held for the whole of each request method, so one command's guards, outputs and
    ''' run-to-completion pass are never interleaved with another's.
    ''' </summary>
    Dim RtsBusy As RtsSemaphore
    Private Const TickDivider As Single = 0.05F
    ''' <summary>
    ''' Updated only by SMStep from the time passed to SMQueueStep.
    ''' </summary>
    Dim CurrentTime As Time
    ''' <summary>
    ''' "|"-terminated list of state ids already handled in the current change-event pass;
    ''' RunChangeEvents clears it and SenseTrigger checks it.
    ''' </summary>
    Dim OperatedStates As String = ""
    ''' <summary>
    ''' False until the first SMQueueStep has run the initial run-to-completion loop; that loop is
    ''' what enters RECEIVE_COMMANDS.
    ''' </summary>
    Dim SMStarted As Boolean
    ''' <summary>
    ''' Set by DispatchOne to the sender of the message being handled.
    ''' </summary>
    Protected Sender As Object
    Dim TheQueue As New F_Handle_CommandsSMQueue
#Region "Ports"
    ''' <summary>
    ''' Device core notified through EnterState whenever RECEIVE_COMMANDS is entered.
    ''' </summary>
    Private WithEvents SimCore As OSimDeviceCore
#Region "Input and Output ports"
    Protected p90in As OInputPort(Of Request_Commands)

    ''' <summary>
    ''' Output ports carry execution requests (p4out FC, p5out DRFC, p6out UFL, p8out FC_P/FC_P_A
    ''' process), rejections (p7out ILS, p71out maintainer) and change triggers (p86out).
    ''' </summary>
    Protected p4out As OOutputPort(Of Perform_FC)
    Protected p5out As OOutputPort(Of Perform_DRFC)
    Protected p8out As OOutputPort(Of Perform_FC_P_Or_FC_P_A)
    Protected p7out As OOutputPort(Of Request_Command_Rejected_ILS)
    Protected p71out As OOutputPort(Of Request_Command_Rejected_Maintainer)
    Protected p6out As OOutputPort(Of Perform_UFL)
    Protected p86out As OOutputPort(Of Report_Change_Trigger)

#End Region
#Region "Connections Declaration of lv4"
#Region "Connections 2"
    ''' <summary>
    ''' Data inputs read with GetLatchedValue inside the guards; d9in carries occupancy as an exact
    ''' string compared against "vacant", "technical disturbed", "occupied in" and "unreliable in".
    ''' </summary>
    Protected d14in_Monitoring_Time As OInputPort(Of Boolean)
    Protected d9in_Occupancy_Status As OInputPort(Of String)
    Protected d13in_Able_To_Be_Forced_To_Clear As OInputPort(Of Boolean)
    ''' <summary>
    ''' Configuration switches; a request is acted on only when its matching Con_Use flag is True,
    ''' otherwise neither branch of its motion function fires and nothing is sent.
    ''' </summary>
    Protected D20in_Con_Use_FC_C As OInputPort(Of Boolean)
    Protected D21in_Con_Use_FC_U As OInputPort(Of Boolean)
    Protected D22in_Con_Use_FC_P As OInputPort(Of Boolean)
    Protected D23in_Con_Use_FC_P_A As OInputPort(Of Boolean)
    Protected D24in_Con_Use_DRFC As OInputPort(Of Boolean)
    Protected D25in_Con_Use_UFL As OInputPort(Of Boolean)
#End Region
#Region "Connections 1"
    ''' <summary>
    ''' True while an FC_P or FC_P_A process is running; it decides between cancel and reject and
    ''' blocks new FC_P/FC_P_A/DRFC commands.
    ''' </summary>
    Protected d18in_Perform_FC_P_Or_FC_P_A As OInputPort(Of Boolean)
    Protected d19in_Process_State As OInputPort(Of String)


#End Region

#End Region

#End Region


#Region "OpBlocks defined in lv4"
    ''' <summary>
    ''' Chooses the reason carried by every rejection report. Only the exact occupancy string
    ''' "technical disturbed" gives Technical; any other value, such as "vacant" or "occupied in",
    ''' gives Operational.
    ''' </summary>
    Public Function cOp2_Reason_For_Rejection() As ReasonForRejection
        If d9in_Occupancy_Status.GetLatchedValue = "technical disturbed" Then
            Return ReasonForRejection.Technical
        Else
            Return ReasonForRejection.Operational
        End If
    End Function
    ''' <summary>
    ''' Maps the command source to the change trigger sent on p86out. ILS gives CommandFromEIL,
    ''' Maintainer gives CommandFromMaintainer and Internal gives InternalTrigger; any other source
    ''' value sends nothing.
    ''' </summary>
    Sub cOp3_Report_Change_Trigger(ByVal ParameterSource As SourceOfCommand)
        If ParameterSource = SourceOfCommand.ILS Then
            p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromEIL))
        ElseIf ParameterSource = SourceOfCommand.Maintainer Then
            p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromMaintainer))
        ElseIf ParameterSource = SourceOfCommand.Internal Then
            p86out.SendEvent(New Change_Trigger(ChangeTrigger.InternalTrigger))
        End If
    End Sub
    ''' <summary>
    ''' Sends the rejection to the port of the source that asked. ILS goes to p7out and Maintainer
    ''' to p71out. An Internal source gets no rejection report, so an internal DRFC/FC_C/FC_U
    ''' rejection is silent.
    ''' </summary>
    Sub cOp4_Report_Command_Rejected(ByVal ParameterSource As SourceOfCommand)
        If ParameterSource = SourceOfCommand.ILS Then
            p7out.SendEvent(New Report_Command_Rejected(cOp2_Reason_For_Rejection))
        ElseIf ParameterSource = SourceOfCommand.Maintainer Then
            p71out.SendEvent(New Report_Command_Rejected(cOp2_Reason_For_Rejection))
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Runs the automatic transition out of the initial state. From NotIn it notifies entry and
    ''' exit of the top level, enters RECEIVE_COMMANDS and returns True. From any other state it
    ''' returns False, so callers looping while True make exactly one transition at start-up and at
    ''' most one extra call afterwards. ChangeEventsActive is accepted but not read here.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_NotIn_F_Handle_Commands Then
            RtsNotify(Me, NotifyEnum.RtsEnter, "90e892e9-47ed-47b2-a045-ffa758677721", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsExit, "90e892e9-47ed-47b2-a045-ffa758677721", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "65437bbe-91ff-4348-b6dd-4b22b1befbb2", 0, NullString)
            RtsEnter_RECEIVE_COMMANDS()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub
    ''' <summary>
    ''' Must run before any message is dispatched, because it creates RtsBusy, which every request
    ''' method locks.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        CurrentTime = Nothing
        ' Registers this instance with the runtime, passing delegates so that events can be
        ' injected and attributes read and written by name; the class id here is the one reported
        ' for "$ClassID".
        RtsNotifySynchronous(Me, NotifyEnum.RtsInjection, "3f3cc84b-06ef-4391-b2e5-94a83e78dbb5", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        RtsCreateSemaphore(RtsBusy)
        RtsLock(RtsBusy)
        ' Setting NotIn explicitly matters. RECEIVE_COMMANDS is the first enum member (value 0),
        ' so a field left at its default would already look entered, and the entry step with
        ' SimCore.EnterState would never run.
        RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_NotIn_F_Handle_Commands
        RtsUnlock(RtsBusy)
    End Sub
    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub
    ''' <summary>
    ''' Records the state id in OperatedStates only if it is absent, so the list holds each id once.
    ''' It then notifies entry, tells SimCore, and only last switches the current-state field.
    ''' </summary>
    Private Sub RtsEnter_RECEIVE_COMMANDS()
        If Not OperatedStates.Contains("913aaa35-759e-472b-9901-d8006454c7a4|") Then OperatedStates = OperatedStates & "913aaa35-759e-472b-9901-d8006454c7a4|"
        RtsNotify(Me, NotifyEnum.RtsEnter, "913aaa35-759e-472b-9901-d8006454c7a4", 0, NullString)
        SimCore.EnterState("913aaa35-759e-472b-9901-d8006454c7a4", "RECEIVE_COMMANDS")
        RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS
    End Sub

    ''' <summary>
    ''' Acts only while in RECEIVE_COMMANDS; it notifies exit and records the state via
    ''' RtsExitSSOf_RECEIVE_COMMANDS, leaving the current-state field as it is.
    ''' </summary>
    Private Sub RtsExit_RECEIVE_COMMANDS()
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            RtsNotify(Me, NotifyEnum.RtsExit, "913aaa35-759e-472b-9901-d8006454c7a4", 0, NullString)
            RtsExitSSOf_RECEIVE_COMMANDS()
        End If
    End Sub
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Handle_Commands)
    End Sub


#Region "Attributes access functions of lv4"
    ''' <summary>
    ''' Writes the string form of the named attribute into Value and returns the converter's code in
    ''' RetValue. An unknown name leaves Value untouched and returns 0. "$ClassID" and "$Model"
    ''' return the ids passed in SMGInitialize. "$AttributeNames" returns a "|"-joined string that
    ''' starts with a count.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Handle_Commands)
        Dim returncode As Integer = 0
        If Name = "RtsCurrent_F_Handle_Commands" Then
            returncode = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_Handle_Commands, "RtsF_Handle_Commands_States")
        End If
        If Name = "RtsBusy" Then
            returncode = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "RtsCurrent_F_Handle_Commands" Then
            returncode = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_Handle_Commands, "RtsF_Handle_Commands_States")
        End If
        If Name = "RtsBusy" Then
            returncode = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "$ClassID" Then
            Value = "3f3cc84b-06ef-4391-b2e5-94a83e78dbb5"
        End If
        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        If Name = "$AttributeNames" Then
            Value = "4"
            Value = Value + "|" + "RtsCurrent_F_Handle_Commands"
            Value = Value + "|" + "RtsBusy"
            Value = Value + "|" + "RtsCurrent_F_Handle_Commands"
            Value = Value + "|" + "RtsBusy"
        End If
        RetValue = returncode
    End Sub
    ''' <summary>
    ''' Parses Value into the named field with the same converter and returns its code; names other
    ''' than the two fields are ignored and return 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Handle_Commands)

        Dim returncode As Integer = 0
        If Name = "RtsCurrent_F_Handle_Commands" Then
            returncode = TypeConverter.ConvertFromString(pInstance.RtsCurrent_F_Handle_Commands, Value, "RtsF_Handle_Commands_States", GetType(F_Handle_Commands.RtsF_Handle_Commands_States))
        End If
        If Name = "RtsBusy" Then
            returncode = TypeConverter.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
        RetValue = returncode
    End Sub

#End Region

#Region "State Machine Request Methods in lv4"

    ''' <summary>
    ''' Every Request method follows the same pattern. It locks RtsBusy and runs its motion
    ''' function. It then forces RetValue True so the run-to-completion loop executes at least once,
    ''' and unlocks. Once RECEIVE_COMMANDS is active, that loop ends after one call.
    ''' </summary>
    Sub RtsRequest_Acknowledgement()
        Dim RetValue As Boolean
        RtsLock(RtsBusy)
        RtsRequest_Acknowledgement_In_F_Handle_Commands(RetValue)
        RetValue = True
        Do While (RetValue)
            RtsRunToCompletion(RetValue, False)
        Loop
        RtsUnlock(RtsBusy)
    End Sub
    Sub RtsRequest_Cancel()
        Dim RetValue As Boolean
        RtsLock(RtsBusy)
        RtsRequest_Cancel_In_F_Handle_Commands(RetValue)
        RetValue = True
        Do While (RetValue)
            RtsRunToCompletion(RetValue, False)
        Loop
        RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' ReportedSource is passed through so that change triggers and rejections go to the
    ''' originator; FC_C and FC_U do the same.
    ''' </summary>
    Sub RtsRequest_DRFC(ByVal ReportedSource As SourceOfCommand)
        Dim RetValue As Boolean
        RtsLock(RtsBusy)
        RtsRequest_DRFC_In_F_Handle_Commands(RetValue, ReportedSource)
        RetValue = True
        Do While (RetValue)
            RtsRunToCompletion(RetValue, False)
        Loop
        RtsUnlock(RtsBusy)
    End Sub
    Sub RtsRequest_FC_C(ByVal ReportedSource As SourceOfCommand)
        Dim RetValue As Boolean
        RtsLock(RtsBusy)
        RtsRequest_FC_C_In_F_Handle_Commands(RetValue, ReportedSource)
        RetValue = True
        Do While (RetValue)
            RtsRunToCompletion(RetValue, False)
        Loop
        RtsUnlock(RtsBusy)
    End Sub
    Sub RtsRequest_FC_P()
        Dim RetValue As Boolean
        RtsLock(RtsBusy)
        RtsRequest_FC_P_In_F_Handle_Commands(RetValue)
        RetValue = True
        Do While (RetValue)
            RtsRunToCompletion(RetValue, False)
        Loop
        RtsUnlock(RtsBusy)
    End Sub
    Sub RtsRequest_FC_P_A()
        Dim RetValue As Boolean
        RtsLock(RtsBusy)
        RtsRequest_FC_P_A_In_F_Handle_Commands(RetValue)
        RetValue = True
        Do While (RetValue)
            RtsRunToCompletion(RetValue, False)
        Loop
        RtsUnlock(RtsBusy)
    End Sub
    Sub RtsRequest_FC_U(ByVal ReportedSource As SourceOfCommand)
        Dim RetValue As Boolean
        RtsLock(RtsBusy)
        RtsRequest_FC_U_In_F_Handle_Commands(RetValue, ReportedSource)
        RetValue = True
        Do While (RetValue)
            RtsRunToCompletion(RetValue, False)
        Loop
        RtsUnlock(RtsBusy)
    End Sub
    Sub RtsRequest_UFL()
        Dim RetValue As Boolean
        RtsLock(RtsBusy)
        RtsRequest_UFL_In_F_Handle_Commands(RetValue)
        RetValue = True
        Do While (RetValue)
            RtsRunToCompletion(RetValue, False)
        Loop
        RtsUnlock(RtsBusy)
    End Sub
    Sub RtsRequest_Visual_Sweeping_Confirmation()
        Dim RetValue As Boolean
        RtsLock(RtsBusy)
        RtsRequest_Visual_Sweeping_Confirmation_In_F_Handle_Commands(RetValue)
        RetValue = True
        Do While (RetValue)
            RtsRunToCompletion(RetValue, False)
        Loop
        RtsUnlock(RtsBusy)
    End Sub


#End Region

#Region "State Machine Motion Functions of lv4"

    ''' <summary>
    ''' Acknowledgement is handled only under FC_P_A configuration. If the process state is exactly
    ''' "Waiting for an acknowledgment", it sends a change trigger followed by
    ''' Confirm_Acknowledgement; any other process state is rejected on p7out.
    ''' </summary>
    Private Sub RtsRequest_Acknowledgement_In_F_Handle_Commands(ByRef RetValue As Boolean)

        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D23in_Con_Use_FC_P_A.GetLatchedValue And d19in_Process_State.GetLatchedValue <> "Waiting for an acknowledgment" Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "2b4469b9-65f7-46e6-9c10-61da68db8ea4", 0, NullString)
                p7out.SendEvent(New Report_Command_Rejected(cOp2_Reason_For_Rejection))
                RetValue = True
                Exit Sub


            ElseIf D23in_Con_Use_FC_P_A.GetLatchedValue And d19in_Process_State.GetLatchedValue = "Waiting for an acknowledgment" Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "5de5e638-c9dc-4888-80f3-f78ad8ee833c", 0, NullString)
                p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromEIL))
                p8out.SendEvent(New Confirm_Acknowledgement)
                RetValue = True
                Exit Sub


            End If
        End If

        RetValue = False
    End Sub
    ''' <summary>
    ''' Cancel needs FC_P or FC_P_A configuration. With a process running (d18 True) it sends a
    ''' change trigger and Execute_Cancel; with none running, there is nothing to cancel, so it is
    ''' rejected on p7out.
    ''' </summary>
    Private Sub RtsRequest_Cancel_In_F_Handle_Commands(ByRef RetValue As Boolean)

        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If (D22in_Con_Use_FC_P.GetLatchedValue Or D23in_Con_Use_FC_P_A.GetLatchedValue) And d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "6f061c26-07ba-4019-b0b9-d96a187f3a65", 0, NullString)
                p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromEIL))
                p8out.SendEvent(New Execute_Cancel)
                RetValue = True
                Exit Sub


            ElseIf (D22in_Con_Use_FC_P.GetLatchedValue Or D23in_Con_Use_FC_P_A.GetLatchedValue) And Not (d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue) Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "86d906a7-19b8-4740-97c7-f24b887a0ec2", 0, NullString)
                p7out.SendEvent(New Report_Command_Rejected(cOp2_Reason_For_Rejection))
                RetValue = True
                Exit Sub


            End If
        End If

        RetValue = False
    End Sub
    ''' <summary>
    ''' DRFC is rejected if any of these holds: forced clear is possible, monitoring time is active,
    ''' the section is vacant or technical disturbed, or an FC_P process is running. This branch is
    ''' tested first, so the accept branch below never sees d18 True.
    ''' </summary>
    Private Sub RtsRequest_DRFC_In_F_Handle_Commands(ByRef RetValue As Boolean, ByVal ReportedSource As SourceOfCommand)

        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D24in_Con_Use_DRFC.GetLatchedValue And (d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue Or d14in_Monitoring_Time.GetLatchedValue _
                Or d9in_Occupancy_Status.GetLatchedValue = "vacant" Or d9in_Occupancy_Status.GetLatchedValue = "technical disturbed" Or d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue) Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "d82bac49-e830-4dd4-9142-3e59c3dfac99", 0, NullString)
                cOp4_Report_Command_Rejected(ReportedSource)
                RetValue = True
                Exit Sub


            ElseIf D24in_Con_Use_DRFC.GetLatchedValue And Not (d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue) And Not (d14in_Monitoring_Time.GetLatchedValue) And (d9in_Occupancy_Status.GetLatchedValue _
                = "occupied in" Or d9in_Occupancy_Status.GetLatchedValue = "unreliable in") Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "640ae5a9-dc50-437c-beb8-f576bb5308e8", 0, NullString)
                cOp3_Report_Change_Trigger(ReportedSource)
                p5out.SendEvent(New Execute_DRFC)
                RetValue = True
                Exit Sub


            End If
        End If

        RetValue = False
    End Sub
    ''' <summary>
    ''' FC_C depends only on d13. False rejects to the source's port; True sends the source's change
    ''' trigger, then Execute_FC on p4out. With the flag on, the two branches cover every case.
    ''' </summary>
    Private Sub RtsRequest_FC_C_In_F_Handle_Commands(ByRef RetValue As Boolean, ByVal ReportedSource As SourceOfCommand)

        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D20in_Con_Use_FC_C.GetLatchedValue And Not (d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue) Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "7fd87172-baf5-46eb-9b59-e2b117779978", 0, NullString)
                cOp4_Report_Command_Rejected(ReportedSource)
                RetValue = True
                Exit Sub


            ElseIf D20in_Con_Use_FC_C.GetLatchedValue And d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "3840955c-cf1a-4b5d-9566-3ae191f2c652", 0, NullString)
                cOp3_Report_Change_Trigger(ReportedSource)
                p4out.SendEvent(New Execute_FC)
                RetValue = True
                Exit Sub


            End If
        End If

        RetValue = False
    End Sub
    ''' <summary>
    ''' FC_P comes only from the ILS, so both the change trigger (CommandFromEIL) and the rejection
    ''' (p7out) are fixed. The two branches are exact complements. For example, "occupied in" with
    ''' d14 True takes the reject branch.
    ''' </summary>
    Private Sub RtsRequest_FC_P_In_F_Handle_Commands(ByRef RetValue As Boolean)

        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D22in_Con_Use_FC_P.GetLatchedValue And (Not (d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue) And Not (d9in_Occupancy_Status.GetLatchedValue = "vacant") And Not (d9in_Occupancy_Status.GetLatchedValue = "technical disturbed") _
                And Not (d14in_Monitoring_Time.GetLatchedValue)) Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "b785506e-b77e-4053-847b-6e8916263acc", 0, NullString)
                p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromEIL))
                p8out.SendEvent(New Execute_FC_P)
                RetValue = True
                Exit Sub


            ElseIf D22in_Con_Use_FC_P.GetLatchedValue And (d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue Or d9in_Occupancy_Status.GetLatchedValue = "vacant" Or d9in_Occupancy_Status.GetLatchedValue = "technical disturbed" _
                Or d14in_Monitoring_Time.GetLatchedValue) Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "32ed2048-2444-4f7f-a14a-0acbf25fa6d3", 0, NullString)
                p7out.SendEvent(New Report_Command_Rejected(cOp2_Reason_For_Rejection))
                RetValue = True
                Exit Sub


            End If
        End If

        RetValue = False
    End Sub
    ''' <summary>
    ''' Same guards as FC_P, but tested reject-first. Acceptance sends CommandFromEIL and then
    ''' Execute_FC_P_A on p8out.
    ''' </summary>
    Private Sub RtsRequest_FC_P_A_In_F_Handle_Commands(ByRef RetValue As Boolean)

        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D23in_Con_Use_FC_P_A.GetLatchedValue And (d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue Or d9in_Occupancy_Status.GetLatchedValue = "vacant" Or d9in_Occupancy_Status.GetLatchedValue = "technical disturbed" _
                Or d14in_Monitoring_Time.GetLatchedValue) Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "700cee5c-e71e-4436-855b-909974b44fac", 0, NullString)
                p7out.SendEvent(New Report_Command_Rejected(cOp2_Reason_For_Rejection))
                RetValue = True
                Exit Sub


            ElseIf D23in_Con_Use_FC_P_A.GetLatchedValue And (Not (d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue) And Not (d9in_Occupancy_Status.GetLatchedValue = "vacant") And Not (d9in_Occupancy_Status.GetLatchedValue = "technical disturbed") _
                And Not (d14in_Monitoring_Time.GetLatchedValue)) Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "dd1a625c-136d-4606-8e7d-c843270d9710", 0, NullString)
                p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromEIL))
                p8out.SendEvent(New Execute_FC_P_A)
                RetValue = True
                Exit Sub


            End If
        End If

        RetValue = False
    End Sub
    ''' <summary>
    ''' FC_U ignores d13. Acceptance needs the section not vacant, not technical disturbed and no
    ''' monitoring time.
    ''' </summary>
    Private Sub RtsRequest_FC_U_In_F_Handle_Commands(ByRef RetValue As Boolean, ByVal ReportedSource As SourceOfCommand)

        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D21in_Con_Use_FC_U.GetLatchedValue And (Not (d9in_Occupancy_Status.GetLatchedValue = "vacant") And Not (d9in_Occupancy_Status.GetLatchedValue = "technical disturbed") And Not (d14in_Monitoring_Time.GetLatchedValue)) Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "c34f6168-36e1-4d71-b983-429b50921136", 0, NullString)
                cOp3_Report_Change_Trigger(ReportedSource)
                ' If an FC_P/FC_P_A process is running it is cancelled on p8out before Execute_FC
                ' is sent on p4out, so the receivers see the cancel first.
                If d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue Then p8out.SendEvent(New Execute_Cancel)
                p4out.SendEvent(New Execute_FC)
                RetValue = True
                Exit Sub


            ElseIf D21in_Con_Use_FC_U.GetLatchedValue And (d9in_Occupancy_Status.GetLatchedValue = "vacant" Or d9in_Occupancy_Status.GetLatchedValue = "technical disturbed" Or d14in_Monitoring_Time.GetLatchedValue) Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "0242f5f2-7947-4e5b-9f69-3c671a693523", 0, NullString)
                cOp4_Report_Command_Rejected(ReportedSource)
                RetValue = True
                Exit Sub


            End If
        End If

        RetValue = False
    End Sub
    ''' <summary>
    ''' UFL uses the same occupancy and monitoring guards as FC_U. Acceptance sends CommandFromEIL
    ''' and Execute_UFL on p6out; rejection goes to p7out.
    ''' </summary>
    Private Sub RtsRequest_UFL_In_F_Handle_Commands(ByRef RetValue As Boolean)

        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D25in_Con_Use_UFL.GetLatchedValue And (Not (d9in_Occupancy_Status.GetLatchedValue = "vacant") And Not (d9in_Occupancy_Status.GetLatchedValue = "technical disturbed") And Not (d14in_Monitoring_Time.GetLatchedValue)) Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "c14a7bac-8449-4993-a48c-ad1476f4a7da", 0, NullString)
                p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromEIL))
                p6out.SendEvent(New Execute_UFL)
                RetValue = True
                Exit Sub


            ElseIf D25in_Con_Use_UFL.GetLatchedValue And (d9in_Occupancy_Status.GetLatchedValue = "vacant" Or d9in_Occupancy_Status.GetLatchedValue = "technical disturbed" _
                Or d14in_Monitoring_Time.GetLatchedValue) Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "52694efb-1bcc-4471-8ada-b9ce804a8e65", 0, NullString)
                p7out.SendEvent(New Report_Command_Rejected(cOp2_Reason_For_Rejection))
                RetValue = True
                Exit Sub


            End If
        End If

        RetValue = False
    End Sub
    ''' <summary>
    ''' Visual sweeping needs FC_P or FC_P_A configuration. In process state "Waiting for sweeping
    ''' train" it forwards Execute_Visual_Sweeping_Confirmation without a change trigger. In any
    ''' other state it rejects on the maintainer port p71out, not p7out.
    ''' </summary>
    Private Sub RtsRequest_Visual_Sweeping_Confirmation_In_F_Handle_Commands(ByRef RetValue As Boolean)

        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If (D22in_Con_Use_FC_P.GetLatchedValue Or D23in_Con_Use_FC_P_A.GetLatchedValue) And d19in_Process_State.GetLatchedValue = "Waiting for sweeping train" Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "c5097210-07a9-47e8-9c88-6e8ed54760f3", 0, NullString)
                p8out.SendEvent(New Execute_Visual_Sweeping_Confirmation)
                RetValue = True
                Exit Sub


            ElseIf (D22in_Con_Use_FC_P.GetLatchedValue Or D23in_Con_Use_FC_P_A.GetLatchedValue) And d19in_Process_State.GetLatchedValue <> "Waiting for sweeping train" Then

                RtsNotify(Me, NotifyEnum.RtsRunToCompletionStep, "6b8a0174-241b-435e-b280-ddd2b03d2c51", 0, NullString)
                p71out.SendEvent(New Report_Command_Rejected(cOp2_Reason_For_Rejection))
                RetValue = True
                Exit Sub


            End If
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Adds the state id to OperatedStates only when absent, matching the entry bookkeeping.
    ''' </summary>
    Private Sub RtsExitSSOf_RECEIVE_COMMANDS()
        If Not OperatedStates.Contains("913aaa35-759e-472b-9901-d8006454c7a4|") Then OperatedStates = OperatedStates & "913aaa35-759e-472b-9901-d8006454c7a4|"

    End Sub

#End Region


#Region "SMStep"
    ''' <summary>
    ''' Records the step time and always returns the fixed TTL of 10000.0, whatever the inputs.
    ''' </summary>
    Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        Dim RtsTTL As Duration = 10000.0

        CurrentTime = NewCurrentTime
        TTL = RtsTTL
    End Sub


#End Region


#Region "SMQueueStep"
    ''' <summary>
    ''' Per-step driver. The first call runs run-to-completion until it returns False, which takes
    ''' two calls: enter, then no-op. Later calls skip that loop. Every call then dispatches all
    ''' queued messages, updates time and TTL, and runs change events.
    ''' </summary>
    Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        'After Initializations all transitions in all states have to be taken
        'Normally it is done in SMRun but here is the next lines to avoid that SMRun be called
        If Not SMStarted Then
            Dim RetValue As Boolean = True
            Do While RetValue
                RtsRunToCompletion(RetValue)

            Loop
            SMStarted = True
        End If

        'End of the first RunToCompletion
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()

    End Sub
#End Region
#Region "Change events runner"
    ''' <summary>
    ''' Clears OperatedStates so this pass starts fresh, then makes one run-to-completion call with
    ''' change events active. It then keeps decrementing the input ports, masking and unmasking them
    ''' each round, until no port's Decrement reports True.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetValue As Boolean

        OperatedStates = ""
        RtsRunToCompletion(RetValue, True)

        Do While DecrementInPorts()

            MaskInPorts(True)
            MaskInPorts(False)
        Loop
    End Sub
    ''' <summary>
    ''' Returns True only when change events are active, ThisState is not already listed in
    ''' OperatedStates and ExprValue is True. The "|" appended to ThisState matches the terminator
    ''' used when ids are recorded.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim RetValue As Boolean = False
        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState + "|") Then
                If ExprValue = True Then RetValue = True
            End If

        End If
        Return RetValue
    End Function

#End Region

#Region "EvalTrigger"
    ''' <summary>
    ''' Rising-edge test: (True, False) gives True, while (True, True), (False, True) and (False,
    ''' False) give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim RetValue As Boolean = False
        If ExprValue And Not LastExprValue Then RetValue = True
        Return RetValue
    End Function

#End Region

#Region "DecrementInPorts and MaskInPorts"
    ''' <summary>
    ''' The plain Or (not OrElse) makes every port's Decrement run on each call. With OrElse, ports
    ''' after the first True result would skip their decrement in that round. It covers the same
    ''' twelve input ports as MaskInPorts.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim RetValue As Boolean = False


        RetValue = RetValue Or _
            d13in_Able_To_Be_Forced_To_Clear.Decrement Or _
            d14in_Monitoring_Time.Decrement Or _
            d18in_Perform_FC_P_Or_FC_P_A.Decrement Or _
            d19in_Process_State.Decrement Or _
            D20in_Con_Use_FC_C.Decrement Or _
            D21in_Con_Use_FC_U.Decrement Or _
            D22in_Con_Use_FC_P.Decrement Or _
            D23in_Con_Use_FC_P_A.Decrement Or _
            D24in_Con_Use_DRFC.Decrement Or _
            D25in_Con_Use_UFL.Decrement Or _
            d9in_Occupancy_Status.Decrement Or _
            p90in.Decrement

        Return RetValue
    End Function
    ''' <summary>
    ''' Applies the same mask value to all twelve input ports; RunChangeEvents calls it with True
    ''' and then False.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        d13in_Able_To_Be_Forced_To_Clear.Mask(What)
        d14in_Monitoring_Time.Mask(What)
        d18in_Perform_FC_P_Or_FC_P_A.Mask(What)
        d19in_Process_State.Mask(What)
        D20in_Con_Use_FC_C.Mask(What)
        D21in_Con_Use_FC_U.Mask(What)
        D22in_Con_Use_FC_P.Mask(What)
        D23in_Con_Use_FC_P_A.Mask(What)
        D24in_Con_Use_DRFC.Mask(What)
        D25in_Con_Use_UFL.Mask(What)
        d9in_Occupancy_Status.Mask(What)
        p90in.Mask(What)
    End Sub

#End Region

    ''' <summary>
    ''' Returns this instance's own queue, which SMQueueStep drains through DispatchAllExisting.
    ''' </summary>
    Public Overridable Overloads Function GetQueue() As SMQueue
        Return TheQueue
    End Function
    ''' <summary>
    ''' Routes each dequeued message to the matching request method of the target instance.
    ''' </summary>
    Protected Class F_Handle_CommandsSMQueue
        Inherits SMQueue

        ''' <summary>
        ''' Casts the target to this class and records the sender before routing. It selects on the
        ''' message id, and passes ReportedSource for DRFC, FC_C and FC_U. Ids not listed fall into
        ''' Case Else and are dropped without output.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim SMME As F_Handle_Commands = CType(Target, F_Handle_Commands)
            SMME.Sender = Msg.GetSender()
            Select Case Msg.GetId()
                Case Request_Acknowledgement.IdOfRequest_Acknowledgement
                    Dim ReceivedMessage As Request_Acknowledgement = CType(Msg, Request_Acknowledgement)
                    SMME.RtsRequest_Acknowledgement()
                    Return
                Case Request_Cancel.IdOfRequest_Cancel
                    Dim ReceivedMessage As Request_Cancel = CType(Msg, Request_Cancel)
                    SMME.RtsRequest_Cancel()
                    Return
                Case Request_DRFC.IdOfRequest_DRFC
                    Dim ReceivedMessage As Request_DRFC = CType(Msg, Request_DRFC)
                    SMME.RtsRequest_DRFC(ReceivedMessage.ReportedSource)
                    Return
                Case Request_FC_C.IdOfRequest_FC_C
                    Dim ReceivedMessage As Request_FC_C = CType(Msg, Request_FC_C)
                    SMME.RtsRequest_FC_C(ReceivedMessage.ReportedSource)
                    Return
                Case Request_FC_P.IdOfRequest_FC_P
                    Dim ReceivedMessage As Request_FC_P = CType(Msg, Request_FC_P)
                    SMME.RtsRequest_FC_P()
                    Return
                Case Request_FC_P_A.IdOfRequest_FC_P_A
                    Dim ReceivedMessage As Request_FC_P_A = CType(Msg, Request_FC_P_A)
                    SMME.RtsRequest_FC_P_A()
                    Return
                Case Request_FC_U.IdOfRequest_FC_U
                    Dim ReceivedMessage As Request_FC_U = CType(Msg, Request_FC_U)
                    SMME.RtsRequest_FC_U(ReceivedMessage.ReportedSource)
                    Return
                Case Request_UFL.IdOfRequest_UFL
                    Dim ReceivedMessage As Request_UFL = CType(Msg, Request_UFL)
                    SMME.RtsRequest_UFL()
                    Return
                Case Request_Visual_Sweeping_Confirmation.IdOfRequest_Visual_Sweeping_Confirmation
                    Dim ReceivedMessage As Request_Visual_Sweeping_Confirmation = CType(Msg, Request_Visual_Sweeping_Confirmation)
                    SMME.RtsRequest_Visual_Sweeping_Confirmation()
                    Return
                Case Else
            End Select
        End Sub
    End Class
    ''' <summary>
    ''' Member order fixes the values: RECEIVE_COMMANDS is 0 and NotIn is 1.
    ''' </summary>
    Enum RtsF_Handle_Commands_States
        RtsF_Handle_Commands_States_RECEIVE_COMMANDS
        RtsF_Handle_Commands_States_NotIn_F_Handle_Commands
    End Enum

#Region "Type Converters"
    ''' <summary>
    ''' Nested converter used by the attribute accessors to turn the state field and semaphore to
    ''' and from strings.
    ''' </summary>
    Class TypeConverter
        Inherits SMSupport.TypeConverterBase

    End Class
#End Region

End Class
End Namespace

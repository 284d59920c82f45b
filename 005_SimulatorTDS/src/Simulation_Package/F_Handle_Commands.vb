' Simulates a command-handling state machine. It takes queued request messages, checks the latched
' values on its input ports, and either sends an execute event (usually with a change-trigger
' report) or sends a rejection report on one of its output ports. SMGInitialize must run first: it
' creates the RtsBusy semaphore and sets the state to NotIn_F_Handle_Commands. On its first call,
' SMQueueStep makes the initial transition into RECEIVE_COMMANDS, then dispatches the queued
' messages through F_Handle_CommandsSMQueue.DispatchOne to the public Rts request methods. Each
' request method locks RtsBusy, evaluates its guarded transition and runs to completion.
' RtsCurrent_F_Handle_Commands, OperatedStates and SMStarted are shared across these calls, and
' RunChangeEvents then steps the input ports.
Option Explicit On
Imports SimSupport
Imports SimSupport.SimPrimitives
Imports SMSupport
Imports SySimFWK


Namespace Simulation_Package
<Global.System.ComponentModel.ToolboxItem(false)> _
Public Class F_Handle_Commands
    Implements SMSupport.SMQueued
    ''' <summary>
    ''' Makes the initial transition from NotIn_F_Handle_Commands into RECEIVE_COMMANDS and sets
    ''' RetValue True only when it moved. Callers loop while RetValue is True, so the loop ends
    ''' after at most two calls: the first enters the state and the second finds RECEIVE_COMMANDS
    ''' and returns False.
    ''' </summary>
    Private Sub RtsRunToCompletion( _
        ByRef RetValue As Boolean, _
        Optional ByVal ChangeEventsActive As Boolean = False _
    )
        Dim ThisState As String = Nothing
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_NotIn_F_Handle_Commands Then
            ThisState = "90e892e9-47ed-47b2-a045-ffa758677721"
            ' Instrumentation order matters for observers: flow into the initial pseudo-state,
            ' flow out of it, the fired transition, and only then the entry of RECEIVE_COMMANDS.
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FlowIntoState, "90e892e9-47ed-47b2-a045-ffa758677721", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FlowOutOfState, "90e892e9-47ed-47b2-a045-ffa758677721", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "65437bbe-91ff-4348-b6dd-4b22b1befbb2", 0, SimSupport.SimPrimitives.NullString)
            RtsEnter_RECEIVE_COMMANDS()
            RetValue = True
        Else
            ' False ends the caller's while loop; in RECEIVE_COMMANDS there is no further
            ' completion transition.
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' NotIn_F_Handle_Commands is the value set by SMGInitialize; RECEIVE_COMMANDS is the only
    ''' state in which any request guard can fire.
    ''' </summary>
    Public Enum RtsF_Handle_Commands_States
        RtsF_Handle_Commands_States_RECEIVE_COMMANDS = 0
        RtsF_Handle_Commands_States_NotIn_F_Handle_Commands = 1
    End Enum

    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class

    ''' <summary>
    ''' Every _In_ method checks this first, so requests arriving before the initial transition set
    ''' RetValue False and send nothing.
    ''' </summary>
    Private RtsCurrent_F_Handle_Commands As RtsF_Handle_Commands_States
    ''' <summary>
    ''' Created in SMGInitialize and held around every request and the initial state assignment, so
    ''' request handling and state changes on one instance do not interleave.
    ''' </summary>
    Private RtsBusy as SMSupport.RtsSemaphore

    '#### SISMainHeader Simulating
    Private Const TickDivider As Single = 0.05
    Private CurrentTime As SMSupport.Time
    ''' <summary>
    ''' Pipe-terminated list of state IDs that were entered or exited during the current step, for
    ''' example "id|" after entering RECEIVE_COMMANDS. The Contains check on id &amp; "|" keeps each
    ''' ID from being added twice. RunChangeEvents clears the list, and SenseTrigger consults it.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' Ensures the initial run-to-completion happens only on the first SMQueueStep.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Set by DispatchOne to the sender of the message being handled; it keeps that value after the
    ''' handler returns.
    ''' </summary>
    Protected Sender as Object
    Private TheQueue As F_Handle_CommandsSMQueue = New F_Handle_CommandsSMQueue

    ''' <summary>
    ''' Decremented and masked together with the data inputs in DecrementInPorts and MaskInPorts.
    ''' </summary>
    Protected p90in As SySimFWK.OInputPort(Of Request_Commands)
    ''' <summary>
    ''' Outputs: p4out carries Execute_FC from the FC_C and FC_U paths, p5out carries Execute_DRFC,
    ''' and p8out carries the FC_P/FC_P_A events (Execute_FC_P, Execute_FC_P_A, Execute_Cancel,
    ''' Confirm_Acknowledgement, Execute_Visual_Sweeping_Confirmation). p6out carries Execute_UFL,
    ''' p7out and p71out carry rejection reports, and p86out carries change triggers.
    ''' </summary>
    Protected p4out As SySimFWK.OOutputPort(Of Perform_FC)
    Protected p5out As SySimFWK.OOutputPort(Of Perform_DRFC)
    Protected p8out As SySimFWK.OOutputPort(Of Perform_FC_P_Or_FC_P_A)
    Protected p7out As SySimFWK.OOutputPort(Of Request_Command_Rejected_ILS)
    Protected p71out As SySimFWK.OOutputPort(Of Request_Command_Rejected_Maintainer)
    Protected p6out As SySimFWK.OOutputPort(Of Perform_UFL)
    Protected p86out As SySimFWK.OOutputPort(Of Report_Change_Trigger)
    ''' <summary>
    ''' Data inputs are read only through GetLatchedValue. The string ports are compared with exact
    ''' literals such as "vacant" or "Waiting for an acknowledgment", so any other string matches
    ''' only the branches built on inequality.
    ''' </summary>
    Protected d14in_Monitoring_Time As SySimFWK.OInputPort(Of Boolean)
    Protected d9in_Occupancy_Status As SySimFWK.OInputPort(Of String)
    Protected d13in_Able_To_Be_Forced_To_Clear As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' Each request guard requires its own flag from D20 to D25. With that flag False both branches
    ''' fail, RetValue is False, and nothing is sent.
    ''' </summary>
    Protected D20in_Con_Use_FC_C As SySimFWK.OInputPort(Of Boolean)
    Protected D21in_Con_Use_FC_U As SySimFWK.OInputPort(Of Boolean)
    Protected D22in_Con_Use_FC_P As SySimFWK.OInputPort(Of Boolean)
    Protected D23in_Con_Use_FC_P_A As SySimFWK.OInputPort(Of Boolean)
    Protected D24in_Con_Use_DRFC As SySimFWK.OInputPort(Of Boolean)
    Protected D25in_Con_Use_UFL As SySimFWK.OInputPort(Of Boolean)
    Protected d18in_Perform_FC_P_Or_FC_P_A As SySimFWK.OInputPort(Of Boolean)
    Protected d19in_Process_State As SySimFWK.OInputPort(Of String)

    ''' <summary>
    ''' Returns Technical only when the latched occupancy status equals "technical disturbed"; every
    ''' other string, including an empty one, gives Operational.
    ''' </summary>
    Public Function cOp2_Reason_For_Rejection() As ReasonForRejection
        If d9in_Occupancy_Status.GetLatchedValue() = "technical disturbed" Then
            Return ReasonForRejection.Technical
        End If
        Return ReasonForRejection.Operational
    End Function
    ''' <summary>
    ''' Maps the command source to a Change_Trigger on p86out; a SourceOfCommand value other than
    ''' EIL, Maintainer or Internal sends nothing.
    ''' </summary>
    Public Sub cOp3_Report_Change_Trigger(ByVal ParameterSource As SourceOfCommand)
        If ParameterSource = SourceOfCommand.EIL Then
            Me.p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromEIL))
        ElseIf ParameterSource = SourceOfCommand.Maintainer Then
            Me.p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromMaintainer))
        ElseIf ParameterSource = SourceOfCommand.Internal Then
            Me.p86out.SendEvent(New Change_Trigger(ChangeTrigger.InternalTrigger))
        End If
    End Sub
    ''' <summary>
    ''' Routes the rejection by source: EIL goes to p7out and Maintainer goes to p71out, while
    ''' Internal or any other value sends no report. The reason is taken from cOp2 at the time of
    ''' the call.
    ''' </summary>
    Public Sub cOp4_Report_Command_Rejected(ByVal ParameterSource As SourceOfCommand)
        If ParameterSource = SourceOfCommand.EIL Then
            Me.p7out.SendEvent(New Report_Command_Rejected(Me.cOp2_Reason_For_Rejection()))
        ElseIf ParameterSource = SourceOfCommand.Maintainer Then
            Me.p71out.SendEvent(New Report_Command_Rejected(Me.cOp2_Reason_For_Rejection()))
        End If
    End Sub
    ''' <summary>
    ''' Must be called before any request or step method, because those lock RtsBusy, which is
    ''' created here. It also hands the attribute and injection callbacks to the instrumentation.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep as Boolean = False)
        SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimSupport.SimPrimitives.SimInitialize()
        ' Cleared here; SMStep replaces it with the time passed on each step.
        CurrentTime = Nothing

        'Add some instrumentation
        SimSupport.SimPrimitives.RtsNotifySynchronous(Me, NotifyEnum.Created, "3f3cc84b-06ef-4391-b2e5-94a83e78dbb5", 0, _
                    SimSupport.SimPrimitives.NullString, _
                    AddressOf RtsInjectEvent, _
                    AddressOf RtsGetAttributeValue, _
                    AddressOf RtsSetAttributeValue)

        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        SMSupport.RtsBase.RtsLock(RtsBusy)
        ' Setting NotIn_F_Handle_Commands here is what lets the first RtsRunToCompletion make the
        ' initial transition.
        RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_NotIn_F_Handle_Commands
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' Only calls RtsUnregister; the state, queue and OperatedStates keep their current values.
    ''' </summary>
    Public Sub SMGTerminate()
        SimSupport.SimPrimitives.RtsUnregister(Me)
    End Sub
    ''' <summary>
    ''' Records the state in OperatedStates, notifies the instrumentation and SimCore, and sets the
    ''' current state last. Because the state changes last, the notifications run while the old
    ''' state value still holds.
    ''' </summary>
    Private Sub RtsEnter_RECEIVE_COMMANDS()
        If Not(OperatedStates.Contains("913aaa35-759e-472b-9901-d8006454c7a4|")) Then
            OperatedStates &= "913aaa35-759e-472b-9901-d8006454c7a4|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FlowIntoState, "913aaa35-759e-472b-9901-d8006454c7a4", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("913aaa35-759e-472b-9901-d8006454c7a4", "RECEIVE_COMMANDS")
        RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS
    End Sub

    ''' <summary>
    ''' Acts only when the machine is actually in RECEIVE_COMMANDS; otherwise it sends no
    ''' notification and does not touch OperatedStates.
    ''' </summary>
    Private Sub RtsExit_RECEIVE_COMMANDS()
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FlowOutOfState, "913aaa35-759e-472b-9901-d8006454c7a4", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_RECEIVE_COMMANDS()
        End If
    End Sub

    Private Shared Sub RtsInjectEvent( _
        ByRef RetValue As Integer, _
        ByRef TheEvent As String, _
        ByRef Params As SimSupport.SimStringArray, _
        ByRef pInstance As F_Handle_Commands _
    )
    End Sub

    ''' <summary>
    ''' Instrumentation callback that answers attribute queries by name. Status comes from the
    ''' string conversion; "$ClassID" and "$Model" return the same IDs used in SMGInitialize;
    ''' "$AttributeNames" returns a count followed by pipe-separated names. An unknown name leaves
    ''' Value untouched and returns Status 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue( _
        ByRef RetValue As Integer, _
        ByRef Name As String, _
        ByRef Value As String, _
        ByVal buflen As Integer, _
        ByRef pInstance As F_Handle_Commands _
    )
        Dim Status As Integer = 0
        If Name = "RtsCurrent_F_Handle_Commands" Then Status = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_F_Handle_Commands), "RtsF_Handle_Commands_States")
        If Name = "RtsBusy" Then Status = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If Name = "RtsCurrent_F_Handle_Commands" Then Status = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_F_Handle_Commands), "RtsF_Handle_Commands_States")
        If Name = "RtsBusy" Then Status = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If Name = "$ClassID" Then Value = "3f3cc84b-06ef-4391-b2e5-94a83e78dbb5"
        If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        If Name = "$AttributeNames" Then
            Value = "4"
            Value &= "|RtsCurrent_F_Handle_Commands"
            Value &= "|RtsBusy"
            Value &= "|RtsCurrent_F_Handle_Commands"
            Value &= "|RtsBusy"
        End If
        RetValue = Status
    End Sub

    ''' <summary>
    ''' Instrumentation callback that writes the state or semaphore from a string. Writing
    ''' NotIn_F_Handle_Commands, for example, makes the next run-to-completion redo the initial
    ''' transition into RECEIVE_COMMANDS. An unknown name changes nothing and returns 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue( _
        ByRef RetValue As Integer, _
        ByRef Name As String, _
        ByRef Value As String, _
        ByRef pInstance As F_Handle_Commands _
    )
        Dim Status As Integer = 0
        If Name = "RtsCurrent_F_Handle_Commands" Then
            Status = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Handle_Commands, Value, "RtsF_Handle_Commands_States", GetType(RtsF_Handle_Commands_States))
        End If
        If Name = "RtsBusy" Then
            Status = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
        RetValue = Status
    End Sub

    ''' <summary>
    ''' All public request methods follow this pattern: lock, try the guarded transition, force
    ''' RunToCompletionAllowed to True, loop RtsRunToCompletion until it reports False, then unlock.
    ''' The _In_ result is overwritten, so the completion loop runs whether the request was
    ''' accepted, rejected or ignored.
    ''' </summary>
    Public Sub RtsRequest_Acknowledgement()
        Dim RunToCompletionAllowed as Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsRequest_Acknowledgement_In_F_Handle_Commands(RunToCompletionAllowed)
        RunToCompletionAllowed = True
        while RunToCompletionAllowed
            RtsRunToCompletion(RunToCompletionAllowed, false)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    Public Sub RtsRequest_Cancel()
        Dim RunToCompletionAllowed as Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsRequest_Cancel_In_F_Handle_Commands(RunToCompletionAllowed)
        RunToCompletionAllowed = True
        while RunToCompletionAllowed
            RtsRunToCompletion(RunToCompletionAllowed, false)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' ReportedSource is passed through so that cOp3 and cOp4 can pick the change trigger and the
    ''' rejection port.
    ''' </summary>
    Public Sub RtsRequest_DRFC(ByVal [ReportedSource] As SourceOfCommand)
        Dim RunToCompletionAllowed as Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsRequest_DRFC_In_F_Handle_Commands(RunToCompletionAllowed, [ReportedSource])
        RunToCompletionAllowed = True
        while RunToCompletionAllowed
            RtsRunToCompletion(RunToCompletionAllowed, false)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    Public Sub RtsRequest_FC_C(ByVal [ReportedSource] As SourceOfCommand)
        Dim RunToCompletionAllowed as Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsRequest_FC_C_In_F_Handle_Commands(RunToCompletionAllowed, [ReportedSource])
        RunToCompletionAllowed = True
        while RunToCompletionAllowed
            RtsRunToCompletion(RunToCompletionAllowed, false)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' Takes no source, so every FC_P outcome reports CommandFromEIL or rejects on p7out.
    ''' </summary>
    Public Sub RtsRequest_FC_P()
        Dim RunToCompletionAllowed as Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsRequest_FC_P_In_F_Handle_Commands(RunToCompletionAllowed)
        RunToCompletionAllowed = True
        while RunToCompletionAllowed
            RtsRunToCompletion(RunToCompletionAllowed, false)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    Public Sub RtsRequest_FC_P_A()
        Dim RunToCompletionAllowed as Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsRequest_FC_P_A_In_F_Handle_Commands(RunToCompletionAllowed)
        RunToCompletionAllowed = True
        while RunToCompletionAllowed
            RtsRunToCompletion(RunToCompletionAllowed, false)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    Public Sub RtsRequest_FC_U(ByVal [ReportedSource] As SourceOfCommand)
        Dim RunToCompletionAllowed as Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsRequest_FC_U_In_F_Handle_Commands(RunToCompletionAllowed, [ReportedSource])
        RunToCompletionAllowed = True
        while RunToCompletionAllowed
            RtsRunToCompletion(RunToCompletionAllowed, false)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    Public Sub RtsRequest_UFL()
        Dim RunToCompletionAllowed as Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsRequest_UFL_In_F_Handle_Commands(RunToCompletionAllowed)
        RunToCompletionAllowed = True
        while RunToCompletionAllowed
            RtsRunToCompletion(RunToCompletionAllowed, false)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    Public Sub RtsRequest_Visual_Sweeping_Confirmation()
        Dim RunToCompletionAllowed as Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsRequest_Visual_Sweeping_Confirmation_In_F_Handle_Commands(RunToCompletionAllowed)
        RunToCompletionAllowed = True
        while RunToCompletionAllowed
            RtsRunToCompletion(RunToCompletionAllowed, false)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' Requires the D23 flag; D22 alone is not enough. If the latched process state is exactly
    ''' "Waiting for an acknowledgment", the request is confirmed on p8out; any other string rejects
    ''' it on p7out. The two branches are complementary, so with D23 True exactly one fires.
    ''' </summary>
    Private Sub RtsRequest_Acknowledgement_In_F_Handle_Commands( _
        ByRef RetValue As Boolean _
    ) 
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D23in_Con_Use_FC_P_A.GetLatchedValue() and (d19in_Process_State.GetLatchedValue() <> "Waiting for an acknowledgment") Then
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "2b4469b9-65f7-46e6-9c10-61da68db8ea4", 0, SimSupport.SimPrimitives.NullString)
                Me.p7out.SendEvent(New Report_Command_Rejected(Me.cOp2_Reason_For_Rejection()))
                RetValue = true
                Return
            elseif D23in_Con_Use_FC_P_A.GetLatchedValue() and (d19in_Process_State.GetLatchedValue() = "Waiting for an acknowledgment") Then
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "5de5e638-c9dc-4888-80f3-f78ad8ee833c", 0, SimSupport.SimPrimitives.NullString)
                ' The change trigger is sent before the confirmation, so receivers see the trigger
                ' first.
                Me.p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromEIL))
                Me.p8out.SendEvent(new Confirm_Acknowledgement())
                RetValue = true
                Return
            End If
        End If
        RetValue = false
    End Sub
    ''' <summary>
    ''' Fires when either the FC_P or the FC_P_A flag is set. A True d18 leads to Execute_Cancel on
    ''' p8out; a False d18 leads to a rejection on p7out. The branches differ only in d18, so one of
    ''' them always fires when a flag is set.
    ''' </summary>
    Private Sub RtsRequest_Cancel_In_F_Handle_Commands( _
        ByRef RetValue As Boolean _
    ) 
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If (D22in_Con_Use_FC_P.GetLatchedValue() or D23in_Con_Use_FC_P_A.GetLatchedValue()) and d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() Then
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "6f061c26-07ba-4019-b0b9-d96a187f3a65", 0, SimSupport.SimPrimitives.NullString)
                Me.p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromEIL))
                Me.p8out.SendEvent(new Execute_Cancel())
                RetValue = true
                Return
            elseif (D22in_Con_Use_FC_P.GetLatchedValue() or D23in_Con_Use_FC_P_A.GetLatchedValue()) and Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() Then
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "86d906a7-19b8-4740-97c7-f24b887a0ec2", 0, SimSupport.SimPrimitives.NullString)
                Me.p7out.SendEvent(New Report_Command_Rejected(Me.cOp2_Reason_For_Rejection()))
                RetValue = true
                Return
            End If
        End If
        RetValue = false
    End Sub
    ''' <summary>
    ''' Rejects if any blocker holds: d13, d14, d18, status "vacant" or status "technical
    ''' disturbed". Accepts only when d13 and d14 are False and the status is "occupied in" or
    ''' "unreliable in". Because the reject branch is tested first, a True d18 always rejects.
    ''' Example: d13=False, d14=False, d18=False and status "occupied in" accepts. If no blocker
    ''' holds but the status is some other string, neither branch fires and RetValue is False.
    ''' </summary>
    Private Sub RtsRequest_DRFC_In_F_Handle_Commands( _
        ByRef RetValue As Boolean, _
        ByVal [ReportedSource] As SourceOfCommand _
    ) 
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D24in_Con_Use_DRFC.GetLatchedValue() And (d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue() or d14in_Monitoring_Time.GetLatchedValue() Or _
                    d9in_Occupancy_Status.GetLatchedValue() = "vacant" Or d9in_Occupancy_Status.GetLatchedValue() = "technical disturbed" Or _
                    d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
                ) Then
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "d82bac49-e830-4dd4-9142-3e59c3dfac99", 0, SimSupport.SimPrimitives.NullString)
                Me.cOp4_Report_Command_Rejected([ReportedSource])
                RetValue = true
                Return
            elseif D24in_Con_Use_DRFC.GetLatchedValue() And Not d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue() And _
                Not d14in_Monitoring_Time.GetLatchedValue() And _
                (d9in_Occupancy_Status.GetLatchedValue() = "occupied in" Or d9in_Occupancy_Status.GetLatchedValue() = "unreliable in") Then
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "640ae5a9-dc50-437c-beb8-f576bb5308e8", 0, SimSupport.SimPrimitives.NullString)
                Me.cOp3_Report_Change_Trigger([ReportedSource])
                Me.p5out.SendEvent(new Execute_DRFC())
                RetValue = true
                Return
            End If
        End If
        RetValue = false
    End Sub
    ''' <summary>
    ''' The d13 flag alone decides the outcome: False rejects through cOp4 and True accepts with
    ''' Execute_FC on p4out. The two branches cover every case once D20 is True.
    ''' </summary>
    Private Sub RtsRequest_FC_C_In_F_Handle_Commands( _
        ByRef RetValue As Boolean, _
        ByVal [ReportedSource] As SourceOfCommand _
    ) 
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D20in_Con_Use_FC_C.GetLatchedValue() And Not d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue() Then
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "7fd87172-baf5-46eb-9b59-e2b117779978", 0, SimSupport.SimPrimitives.NullString)
                Me.cOp4_Report_Command_Rejected([ReportedSource])
                RetValue = true
                Return
            elseif D20in_Con_Use_FC_C.GetLatchedValue() And d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue() Then
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "3840955c-cf1a-4b5d-9566-3ae191f2c652", 0, SimSupport.SimPrimitives.NullString)
                Me.cOp3_Report_Change_Trigger([ReportedSource])
                Me.p4out.SendEvent(new Execute_FC())
                RetValue = true
                Return
            End If
        End If
        RetValue = false
    End Sub
    ''' <summary>
    ''' Accepts only when d18 is False, the status is neither "vacant" nor "technical disturbed",
    ''' and d14 is False. The reject branch is the exact negation of that test, so with D22 True one
    ''' of them always fires. Example: status "vacant" with everything else False rejects on p7out
    ''' with reason Operational, because the status is not "technical disturbed".
    ''' </summary>
    Private Sub RtsRequest_FC_P_In_F_Handle_Commands( _
        ByRef RetValue As Boolean _
    ) 
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D22in_Con_Use_FC_P.GetLatchedValue() And Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() And _
                d9in_Occupancy_Status.GetLatchedValue() <> "vacant" And d9in_Occupancy_Status.GetLatchedValue() <> "technical disturbed" And _
                Not d14in_Monitoring_Time.GetLatchedValue() Then

                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "b785506e-b77e-4053-847b-6e8916263acc", 0, SimSupport.SimPrimitives.NullString)
                Me.p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromEIL))
                Me.p8out.SendEvent(new Execute_FC_P())
                RetValue = true
                Return
            elseif D22in_Con_Use_FC_P.GetLatchedValue() And (d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() Or d9in_Occupancy_Status.GetLatchedValue() = "vacant" _
            Or d9in_Occupancy_Status.GetLatchedValue() = "technical disturbed" Or d14in_Monitoring_Time.GetLatchedValue()) Then

                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "32ed2048-2444-4f7f-a14a-0acbf25fa6d3", 0, SimSupport.SimPrimitives.NullString)
                Me.p7out.SendEvent(New Report_Command_Rejected(Me.cOp2_Reason_For_Rejection()))
                RetValue = true
                Return
            End If
        End If
        RetValue = false
    End Sub
    ''' <summary>
    ''' Uses the same conditions as FC_P but tests the reject branch first. Since the branches are
    ''' exact negations, the order does not change the outcome.
    ''' </summary>
    Private Sub RtsRequest_FC_P_A_In_F_Handle_Commands( _
        ByRef RetValue As Boolean _
    ) 
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D23in_Con_Use_FC_P_A.GetLatchedValue() And (d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() Or d9in_Occupancy_Status.GetLatchedValue() = "vacant" _
            Or d9in_Occupancy_Status.GetLatchedValue() = "technical disturbed" Or d14in_Monitoring_Time.GetLatchedValue()) Then

                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "700cee5c-e71e-4436-855b-909974b44fac", 0, SimSupport.SimPrimitives.NullString)
                Me.p7out.SendEvent(New Report_Command_Rejected(Me.cOp2_Reason_For_Rejection()))
                RetValue = true
                Return
            elseif D23in_Con_Use_FC_P_A.GetLatchedValue() And Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() And _
            d9in_Occupancy_Status.GetLatchedValue() <> "vacant" And d9in_Occupancy_Status.GetLatchedValue() <> "technical disturbed" And _
            Not d14in_Monitoring_Time.GetLatchedValue() Then

                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "dd1a625c-136d-4606-8e7d-c843270d9710", 0, SimSupport.SimPrimitives.NullString)
                Me.p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromEIL))
                Me.p8out.SendEvent(new Execute_FC_P_A())
                RetValue = true
                Return
            End If
        End If
        RetValue = false
    End Sub
    ''' <summary>
    ''' d18 is not part of the guard, so FC_U can be accepted while an FC_P/FC_P_A is running. In
    ''' that case Execute_Cancel goes to p8out before Execute_FC goes to p4out. Example: status
    ''' "occupied in", d14=False and d18=True sends the change trigger, then the cancel, then
    ''' Execute_FC.
    ''' </summary>
    Private Sub RtsRequest_FC_U_In_F_Handle_Commands( _
        ByRef RetValue As Boolean, _
        ByVal [ReportedSource] As SourceOfCommand _
    ) 
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D21in_Con_Use_FC_U.GetLatchedValue() And (d9in_Occupancy_Status.GetLatchedValue() <> "vacant" And d9in_Occupancy_Status.GetLatchedValue() <> "technical disturbed" And _
            Not d14in_Monitoring_Time.GetLatchedValue()) Then

                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "c34f6168-36e1-4d71-b983-429b50921136", 0, SimSupport.SimPrimitives.NullString)
                Me.cOp3_Report_Change_Trigger([ReportedSource])
                If d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() Then
                    Me.p8out.SendEvent(new Execute_Cancel())
                End If
                Me.p4out.SendEvent(new Execute_FC())
                RetValue = true
                Return
            elseif D21in_Con_Use_FC_U.GetLatchedValue() And (d9in_Occupancy_Status.GetLatchedValue() = "vacant" OR d9in_Occupancy_Status.GetLatchedValue() = "technical disturbed" Or _
            d14in_Monitoring_Time.GetLatchedValue()) Then

                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "0242f5f2-7947-4e5b-9f69-3c671a693523", 0, SimSupport.SimPrimitives.NullString)
                Me.cOp4_Report_Command_Rejected([ReportedSource])
                RetValue = true
                Return
            End If
        End If
        RetValue = false
    End Sub
    ''' <summary>
    ''' Uses the same status and monitoring-time test as FC_U but ignores d18. Acceptance sends a
    ''' CommandFromEIL trigger and Execute_UFL on p6out; rejection goes to p7out.
    ''' </summary>
    Private Sub RtsRequest_UFL_In_F_Handle_Commands( _
        ByRef RetValue As Boolean _
    ) 
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If D25in_Con_Use_UFL.GetLatchedValue() And (d9in_Occupancy_Status.GetLatchedValue() <> "vacant" And d9in_Occupancy_Status.GetLatchedValue() <> "technical disturbed" And _
            Not d14in_Monitoring_Time.GetLatchedValue()) Then

                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "c14a7bac-8449-4993-a48c-ad1476f4a7da", 0, SimSupport.SimPrimitives.NullString)
                Me.p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromEIL))
                Me.p6out.SendEvent(new Execute_UFL())
                RetValue = true
                Return
            elseif D25in_Con_Use_UFL.GetLatchedValue() And (d9in_Occupancy_Status.GetLatchedValue() = "vacant" OR d9in_Occupancy_Status.GetLatchedValue() = "technical disturbed" Or _
            d14in_Monitoring_Time.GetLatchedValue()) Then

                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "52694efb-1bcc-4471-8ada-b9ce804a8e65", 0, SimSupport.SimPrimitives.NullString)
                Me.p7out.SendEvent(New Report_Command_Rejected(Me.cOp2_Reason_For_Rejection()))
                RetValue = true
                Return
            End If
        End If
        RetValue = false
    End Sub
    ''' <summary>
    ''' Confirms only when the latched process state equals "Waiting for sweeping train"; any other
    ''' string rejects. Unlike the other FC_P/FC_P_A rejections, this one is sent on p71out, and no
    ''' change trigger is sent on acceptance.
    ''' </summary>
    Private Sub RtsRequest_Visual_Sweeping_Confirmation_In_F_Handle_Commands( _
        ByRef RetValue As Boolean _
    ) 
        If RtsCurrent_F_Handle_Commands = RtsF_Handle_Commands_States.RtsF_Handle_Commands_States_RECEIVE_COMMANDS Then
            If (D22in_Con_Use_FC_P.GetLatchedValue() Or D23in_Con_Use_FC_P_A.GetLatchedValue()) And d19in_Process_State.GetLatchedValue() = "Waiting for sweeping train" Then
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "c5097210-07a9-47e8-9c88-6e8ed54760f3", 0, SimSupport.SimPrimitives.NullString)
                Me.p8out.SendEvent(new Execute_Visual_Sweeping_Confirmation())
                RetValue = true
                Return
            elseif (D22in_Con_Use_FC_P.GetLatchedValue() Or D23in_Con_Use_FC_P_A.GetLatchedValue()) And d19in_Process_State.GetLatchedValue() <> "Waiting for sweeping train" Then
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.FiredTransition, "6b8a0174-241b-435e-b280-ddd2b03d2c51", 0, SimSupport.SimPrimitives.NullString)
                Me.p71out.SendEvent(New Report_Command_Rejected(Me.cOp2_Reason_For_Rejection()))
                RetValue = true
                Return
            End If
        End If
        RetValue = false
    End Sub
    ''' <summary>
    ''' Marks RECEIVE_COMMANDS as operated on exit just as on entry, so a state that is both entered
    ''' and left in one step appears in the list only once.
    ''' </summary>
    Private Sub RtsExitSSOf_RECEIVE_COMMANDS() 
        If Not(OperatedStates.Contains("913aaa35-759e-472b-9901-d8006454c7a4|")) Then
            OperatedStates &= "913aaa35-759e-472b-9901-d8006454c7a4|"
        End If
    End Sub

    ''' <summary>
    ''' Stores the new time and reports a time-to-live of 10000 on every call, whatever the current
    ''' state.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime as SMSupport.Time, _
                        ByRef TTL as SMSupport.Duration)
        Dim LocalTTL as SMSupport.Duration = 10000
        CurrentTime = NewCurrentTime
        TTL = LocalTTL

    End Sub


    ''' <summary>
    ''' The order is fixed: the initial transition (first call only), then dispatch of the queued
    ''' messages, then SMStep, then change events. Because the initial transition runs first,
    ''' requests queued before the first step already find RECEIVE_COMMANDS. The CurrentTime
    ''' parameter hides the field, which SMStep updates.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime as SMSupport.Time, _
                        ByRef TTL as SMSupport.Duration)
        Dim RunToCompletionAllowed as Boolean = False
        If  Not(SMStarted) then
            RunToCompletionAllowed = True
            While RunToCompletionAllowed
                RtsRunToCompletion(RunToCompletionAllowed, false)
            End While
            SMStarted = True
        End If
        GetQueue().DispatchAllExisting(me)
        SMStep(CurrentTime, TTL)

        RunChangeEvents()
    End Sub

    ''' <summary>
    ''' Clears OperatedStates and runs one run-to-completion pass with change events active. It then
    ''' repeatedly decrements the input ports and masks and unmasks them until no port's Decrement
    ''' reports True.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RunToCompletionAllowed as Boolean = False

        OperatedStates = ""
        RtsRunToCompletion(RunToCompletionAllowed, True)
        While DecrementInPorts()
            MaskInPorts(True)
            MaskInPorts(False)
        End While

    End Sub

    ''' <summary>
    ''' Returns True only when change events are active, ExprValue is True, and ThisState is not yet
    ''' in OperatedStates. A state that already operated in this step therefore cannot trigger
    ''' again.
    ''' </summary>
    Private Function SenseTrigger( _
            ByVal ExprValue As Boolean, _
            ByVal ChangeEventActive As Boolean, _
            ByVal ThisState As String _
        ) As Boolean
        Dim RetValue As Boolean = False

        If ChangeEventActive Then
            If Not(OperatedStates.Contains(ThisState & "|")) Then
                If ExprValue Then
                    RetValue = True
                End If
            End If
        End If
        SenseTrigger = RetValue
    End Function

    ''' <summary>
    ''' Rising-edge test: (True, False) gives True, while (True, True), (False, True) and (False,
    ''' False) give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, _
                            ByVal LastExprValue As Boolean) As Boolean
        Dim RetValue As Boolean = False

        If ExprValue And Not LastExprValue Then
            RetValue = True
        End If
        EvalTrigger = RetValue
    End Function

    ''' <summary>
    ''' VB's Or does not short-circuit, so every port's Decrement runs on each call even after an
    ''' earlier one returned True; the result is True if any port returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim RetValue As Boolean = False
        RetValue = RetValue Or d13in_Able_To_Be_Forced_To_Clear.Decrement()
        RetValue = RetValue Or d14in_Monitoring_Time.Decrement()
        RetValue = RetValue Or d18in_Perform_FC_P_Or_FC_P_A.Decrement()
        RetValue = RetValue Or d19in_Process_State.Decrement()
        RetValue = RetValue Or D20in_Con_Use_FC_C.Decrement()
        RetValue = RetValue Or D21in_Con_Use_FC_U.Decrement()
        RetValue = RetValue Or D22in_Con_Use_FC_P.Decrement()
        RetValue = RetValue Or D23in_Con_Use_FC_P_A.Decrement()
        RetValue = RetValue Or D24in_Con_Use_DRFC.Decrement()
        RetValue = RetValue Or D25in_Con_Use_UFL.Decrement()
        RetValue = RetValue Or d9in_Occupancy_Status.Decrement()
        RetValue = RetValue Or  p90in.Decrement()
        DecrementInPorts = RetValue
    End Function

    ''' <summary>
    ''' Covers the same twelve input ports as DecrementInPorts; RunChangeEvents calls it with True
    ''' and then False in each loop round.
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

    ''' <summary>
    ''' Overridable, so a subclass can supply another queue; SMQueueStep always dispatches through
    ''' this method rather than through TheQueue directly.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function


    ''' <summary>
    ''' Maps each message ID to the matching public request method, which then locks RtsBusy itself.
    ''' </summary>
    Protected Class F_Handle_CommandsSMQueue
        Inherits SMSupport.SMQueue

        Public Overrides Sub DispatchOne(Target as SMSupport.SMQueued, Msg as SMSupport.SMMessage)
            Dim Self As F_Handle_Commands = CType(Target, F_Handle_Commands)
            ' Set before the Select, so Sender is updated even for message IDs that no Case
            ' handles.
            Self.Sender = Msg.GetSender()
            ' An ID not listed falls through with no action. For a listed ID, CType throws
            ' InvalidCastException if the message is not of the expected type.
            Select Case Msg.GetId()
            Case 8 'Request_Acknowledgement)
                Dim Env8 As Request_Acknowledgement = CType(Msg, Request_Acknowledgement)
                Self.RtsRequest_Acknowledgement()
            Case 21 'Request_Cancel)
                Dim Env21 As Request_Cancel = CType(Msg, Request_Cancel)
                Self.RtsRequest_Cancel()
            Case 27 'Request_DRFC)
                Dim Env27 As Request_DRFC = CType(Msg, Request_DRFC)
                ' Only DRFC, FC_C and FC_U pass ReportedSource on; the other cases cast their
                ' message but use nothing from it.
                Self.RtsRequest_DRFC(Env27.ReportedSource)
            Case 50 'Request_FC_C)
                Dim Env50 As Request_FC_C = CType(Msg, Request_FC_C)
                Self.RtsRequest_FC_C(Env50.ReportedSource)
            Case 44 'Request_FC_P)
                Dim Env44 As Request_FC_P = CType(Msg, Request_FC_P)
                Self.RtsRequest_FC_P()
            Case 46 'Request_FC_P_A)
                Dim Env46 As Request_FC_P_A = CType(Msg, Request_FC_P_A)
                Self.RtsRequest_FC_P_A()
            Case 35 'Request_FC_U)
                Dim Env35 As Request_FC_U = CType(Msg, Request_FC_U)
                Self.RtsRequest_FC_U(Env35.ReportedSource)
            Case 47 'Request_UFL)
                Dim Env47 As Request_UFL = CType(Msg, Request_UFL)
                Self.RtsRequest_UFL()
            Case 6 'Request_Visual_Sweeping_Confirmation)
                Dim Env6 As Request_Visual_Sweeping_Confirmation = CType(Msg, Request_Visual_Sweeping_Confirmation)
                Self.RtsRequest_Visual_Sweeping_Confirmation()
            End Select
        End Sub ' DispatchOne

    End Class

    ''' <summary>
    ''' Receives EnterState calls from RtsEnter_RECEIVE_COMMANDS with the state ID and the name
    ''' "RECEIVE_COMMANDS".
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore

End Class
End Namespace

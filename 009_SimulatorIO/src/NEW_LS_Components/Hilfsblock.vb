' Runs a state machine with a single working state that turns rising edges on five pulsed input
' ports into outgoing events: four go out on SMI_Gen and the status-update one goes out on
' F_Specific. SMGInitialize registers with the runtime and sets the state to NotIn. The first
' SMQueueStep then runs RtsRunToCompletion until nothing fires, which moves the machine into
' Atomic State. Each later step dispatches the queue, calls SMStep for time and TTL, then calls
' RunChangeEvents, which detects edges, runs transition passes and replays ports whose masked and
' unmasked reads differ. The OperatedStates string is shared between passes and decides which
' state may still fire in the current pass.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Imports SMSupport.RtsBase
Imports SimSupport
Imports SimSupport.SimPrimitives

Namespace NEW_LS_Components
<ToolboxItem(False)> Public Class Hilfsblock
    Implements Global.SMSupport.SMQueued

#Region " State Definitions "

    ''' <summary>
    ''' The machine is either not yet entered or inside its one working state; it starts in NotIn
    ''' and leaves it on the first run to completion.
    ''' </summary>
    Enum RtsHilfsblock_States

        RtsHilfsblock_States_Atomic_State
        RtsHilfsblock_States_NotIn_Hilfsblock

    End Enum

#End Region

#Region " Attributes "

    ''' <summary>
    ''' Read by every branch of RtsRunToCompletion; the runtime can also read and write it by name
    ''' through the attribute callbacks.
    ''' </summary>
    Private RtsCurrent_Hilfsblock As RtsHilfsblock_States

    ''' <summary>
    ''' Created and held only around the initial state assignment in SMGInitialize.
    ''' </summary>
    Private RtsBusy As RtsSemaphore

#End Region

#Region " Change Events "
    ''' <summary>
    ''' Each pair keeps ChgFlgLastN, the port's latched value from the previous step, and ChgFlgN,
    ''' which is True when that value rose. N maps to ports as follows: 1 Finished_Data_Update, 2
    ''' Maintenance_Commanded, 3 Reboot_Required, 4 Triggered_Reset, 5 Status_Update_Completed.
    ''' </summary>
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean

    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean

    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean

    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean

    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean

#End Region

    Private Const TickDivider = 0.05F

    Private CurrentTime As Time

    ''' <summary>
    ''' State ids, each followed by "|"; a state listed here cannot fire a change-triggered
    ''' transition until the list is cleared, which RunChangeEvents does before each pass.
    ''' </summary>
    Private OperatedStates As String = ""

    Private SMStarted As Boolean

    ''' <summary>
    ''' Set by HilfsblockSMQueue.DispatchOne from each dispatched message.
    ''' </summary>
    Protected Sender As Object

    Private WithEvents SimCore As OSimDeviceCore

#Region " In Core Ports "

    ''' <summary>
    ''' Outgoing port for the Status_Report_Completed event; the other four events use SMI_Gen.
    ''' </summary>
    Protected F_Specific As OInputOutputPort(Of F_SCI_Specific)

#End Region

#Region " Output Event Ports Declaration "

    Protected SMI_Gen As OInputOutputPort(Of EST_SMI_GEN)

#End Region

#Region " Input Event Ports Declaration "

    Protected HilfMDM_Maintenance_Commanded As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Protected HilfFinished_Data_Update As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Protected HilfStatus_Update_Completed As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Protected HilfMDM_Reboot_Required As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Protected HilfMDM_Triggered_Reset As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

#End Region

    ''' <summary>
    ''' Tries the five change transitions in fixed priority 5, 4, 3, 2, 1, then the initial
    ''' transition, and takes only the first that fires. That transition sends its event, clears its
    ''' flag, sets RetValue True and returns. These transitions do not re-enter Atomic State or add
    ''' it to OperatedStates, so a later call in the same pass can fire another flag. For example,
    ''' with flags 1 and 3 both set, the first call sends Reboot_Required and the second sends
    ''' Data_Update_Finished. With ChangeEventsActive False, only the NotIn branch can act.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)

        ' Run-To-Completion

        Dim ThisState As String = Nothing

        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State Then

            ThisState = "b3f817ed-41df-4fe0-b10d-7f9507522f96"

            ' Fires only if change events are active, this state is not in OperatedStates, and the
            ' flag is set.
            If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then

                RtsNotify(Me, NotifyEnum.TargetStateTaken, "17751181-c49a-46ec-ae44-5e75e942c4b4", 0, NullString)

                F_Specific.SendEvent(New Status_Report_Completed)

                ChgFlg5 = False

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State Then

            ThisState = "b3f817ed-41df-4fe0-b10d-7f9507522f96"

            If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then

                RtsNotify(Me, NotifyEnum.TargetStateTaken, "d2954d56-5e11-494b-b088-6540e7f305d1", 0, NullString)

                SMI_Gen.SendEvent(New MDM_Triggered_Reset)

                ChgFlg4 = False

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State Then

            ThisState = "b3f817ed-41df-4fe0-b10d-7f9507522f96"

            If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then

                RtsNotify(Me, NotifyEnum.TargetStateTaken, "d59808c2-a6a8-4276-87cf-a5e84f875f91", 0, NullString)

                SMI_Gen.SendEvent(New Reboot_Required)

                ChgFlg3 = False

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State Then

            ThisState = "b3f817ed-41df-4fe0-b10d-7f9507522f96"

            If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then

                RtsNotify(Me, NotifyEnum.TargetStateTaken, "87fbb01d-c273-4b61-a71d-dade38085b1f", 0, NullString)

                SMI_Gen.SendEvent(New MDM_Commanded_Maintenance)

                ChgFlg2 = False

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State Then

            ThisState = "b3f817ed-41df-4fe0-b10d-7f9507522f96"

            If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then

                RtsNotify(Me, NotifyEnum.TargetStateTaken, "02c19d1c-8c96-4c9b-aae3-bdeeae2a8eda", 0, NullString)

                SMI_Gen.SendEvent(New Data_Update_Finished)

                ChgFlg1 = False

                RetValue = True

                Exit Sub

            End If

        End If

        ' The initial transition reports the enter and exit of NotIn and the transition taken,
        ' then enters Atomic State, so the next call skips this branch.
        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_NotIn_Hilfsblock Then

            ThisState = "79caf505-81a3-46a0-a1a4-03be6a32b8a6"

            RtsNotify(Me, NotifyEnum.EnterState, "79caf505-81a3-46a0-a1a4-03be6a32b8a6", 0, NullString)

            RtsNotify(Me, NotifyEnum.ExitState, "79caf505-81a3-46a0-a1a4-03be6a32b8a6", 0, NullString)

            RtsNotify(Me, NotifyEnum.TargetStateTaken, "d92cfa26-9431-49c9-9e1d-2903895131d0", 0, NullString)

            RtsEnter_Atomic_State()

            RetValue = True

            Exit Sub

        End If

        ' Nothing fired; callers that loop on RetValue stop here.
        RetValue = False

    End Sub

#Region " Generated SM Base "

    ''' <summary>
    ''' Registers with the runtime and passes the three shared callbacks the runtime uses to inject
    ''' events and get or set attributes by name. It then sets the starting state under the
    ''' semaphore.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)

        Dim RetValue As Boolean

        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")

        SimInitialize()

        CurrentTime = New Time()

        RtsNotifySynchronous(Me, NotifyEnum.EnterHierarchy, "712af389-a8e6-4723-9809-7d0dbb9ea416", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

        RtsCreateSemaphore(RtsBusy)

        RtsLock(RtsBusy)

        RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_NotIn_Hilfsblock

        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Removes this instance from the runtime that SMGInitialize registered it with.
    ''' </summary>
    Public Sub SMGTerminate()

        RtsUnregister(Me)

    End Sub

    ''' <summary>
    ''' The Contains check keeps the id in OperatedStates once. The entry is also reported to the
    ''' runtime and to SimCore before the current state changes.
    ''' </summary>
    Private Sub RtsEnter_Atomic_State()

        If Not OperatedStates.Contains("b3f817ed-41df-4fe0-b10d-7f9507522f96|") Then
            OperatedStates = OperatedStates & "b3f817ed-41df-4fe0-b10d-7f9507522f96|"
        End If

        RtsNotify(Me, NotifyEnum.EnterState, "b3f817ed-41df-4fe0-b10d-7f9507522f96", 0, NullString)

        SimCore.EnterState("b3f817ed-41df-4fe0-b10d-7f9507522f96", "Atomic State")

        RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State

    End Sub

    Private Sub RtsExit_Atomic_State()

        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State Then

            RtsNotify(Me, NotifyEnum.ExitState, "b3f817ed-41df-4fe0-b10d-7f9507522f96", 0, NullString)

            RtsExitSSOf_Atomic_State()

        End If

    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As Hilfsblock)
    End Sub

    ''' <summary>
    ''' Serves runtime lookups by name through the ByRef Value. Field names are converted to text,
    ''' and RetValue is the converter's result; special names and unknown names give 0. For
    ''' "$AttributeNames" the result is
    ''' "4|RtsCurrent_Hilfsblock|RtsBusy|RtsCurrent_Hilfsblock|RtsBusy".
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As Hilfsblock)

        Dim LocalRetValue As Integer = 0

        If Name = "RtsCurrent_Hilfsblock" Then LocalRetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_Hilfsblock, "RtsHilfsblock_States")

        If Name = "RtsBusy" Then LocalRetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")

        If Name = "RtsCurrent_Hilfsblock" Then LocalRetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_Hilfsblock, "RtsHilfsblock_States")

        If Name = "RtsBusy" Then LocalRetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")

        If Name = "$ClassID" Then Value = "712af389-a8e6-4723-9809-7d0dbb9ea416"

        If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"

        ' Returns names of all the attributes
        If Name = "$AttributeNames" Then
            Value = "4"
            Value = Value & "|" + "RtsCurrent_Hilfsblock"
            Value = Value & "|" + "RtsBusy"
            Value = Value & "|" & "RtsCurrent_Hilfsblock"
            Value = Value & "|" & "RtsBusy"
        End If

        RetValue = LocalRetValue

    End Sub

    ''' <summary>
    ''' Parses Value into the named field; any other name leaves every field unchanged and returns
    ''' 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As Hilfsblock)

        Dim LocalRetValue As Integer = 0

        If Name = "RtsCurrent_Hilfsblock" Then LocalRetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_Hilfsblock, Value, "RtsHilfsblock_States", GetType(RtsHilfsblock_States))

        If Name = "RtsBusy" Then LocalRetValue = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))

        RetValue = LocalRetValue

    End Sub

    Private Sub RtsExitSSOf_Atomic_State()

        If Not OperatedStates.Contains("b3f817ed-41df-4fe0-b10d-7f9507522f96|") Then
            OperatedStates = OperatedStates & "b3f817ed-41df-4fe0-b10d-7f9507522f96|"
        End If

    End Sub

    ''' <summary>
    ''' Stores the new time and reports a TTL of 10000 on every call, whatever the state.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)

        Dim myTTL As Duration = CType(10000.0, Duration)

        CurrentTime = NewCurrentTime

        TTL = myTTL

    End Sub

    ''' <summary>
    ''' The first call loops with change events off. Its first pass takes the initial transition and
    ''' returns True; its second finds nothing eligible and returns False, leaving the machine in
    ''' Atomic State. The parameter CurrentTime hides the field of the same name and reaches it
    ''' through SMStep.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)

        ' Run to completion for the first time
        If Not SMStarted Then

            Dim RetValue As Boolean = True

            While RetValue
                RtsRunToCompletion(RetValue, False)
            End While

            SMStarted = True

        End If

        ' dispatch all elements in the queue
        GetQueue().DispatchAllExisting(Me)

        SMStep(CurrentTime, TTL)

        RunChangeEvents()

    End Sub


    ''' <summary>
    ''' Computes one rising-edge flag per port and snapshots them, then runs five passes and saves
    ''' this step's values for the next edge check. Next it loops while any port's Decrement reports
    ''' True, replaying single ports. At the end all flags are cleared, so no edge carries into the
    ''' next step.
    ''' </summary>
    Public Sub RunChangeEvents()

        Dim Loop_Back_RunToCompletion As Boolean

        Dim LocalHilfFinished_Data_Update As Boolean = HilfFinished_Data_Update.GetLatchedValue

        ' A port held True across steps gives one edge only: True now and False last gives True;
        ' True in both gives False.
        ChgFlg1 = EvalTrigger(LocalHilfFinished_Data_Update, ChgFlgLast1)

        Dim LocalHilfStatus_Update_Completed As Boolean = HilfStatus_Update_Completed.GetLatchedValue

        ChgFlg5 = EvalTrigger(LocalHilfStatus_Update_Completed, ChgFlgLast5)

        Dim LocalHilfMDM_Maintenance_Commanded As Boolean = HilfMDM_Maintenance_Commanded.GetLatchedValue

        ChgFlg2 = EvalTrigger(LocalHilfMDM_Maintenance_Commanded, ChgFlgLast2)

        Dim LocalHilfMDM_Triggered_Reset As Boolean = HilfMDM_Triggered_Reset.GetLatchedValue

        ChgFlg4 = EvalTrigger(LocalHilfMDM_Triggered_Reset, ChgFlgLast4)

        Dim LocalHilfMDM_Reboot_Required As Boolean = HilfMDM_Reboot_Required.GetLatchedValue

        ChgFlg3 = EvalTrigger(LocalHilfMDM_Reboot_Required, ChgFlgLast3)

        ' Snapshot of this step's edges, taken before the passes below, because the passes and
        ' the checks in the loop clear the flags; the loop must test the values of this step.
        Dim LocalChgFlg1 As Boolean = ChgFlg1

        Dim LocalChgFlg5 As Boolean = ChgFlg5

        Dim LocalChgFlg2 As Boolean = ChgFlg2

        Dim LocalChgFlg4 As Boolean = ChgFlg4

        Dim LocalChgFlg3 As Boolean = ChgFlg3

        ' Clearing the list makes Atomic State's transitions eligible again for this pass.
        OperatedStates = ""

        ' Each call fires at most one transition and clears its flag, so five calls let all five
        ' transitions fire in one step.
        RtsRunToCompletion(Loop_Back_RunToCompletion, True)

        RtsRunToCompletion(Loop_Back_RunToCompletion, True)

        RtsRunToCompletion(Loop_Back_RunToCompletion, True)

        RtsRunToCompletion(Loop_Back_RunToCompletion, True)

        RtsRunToCompletion(Loop_Back_RunToCompletion, True)

        ' Saves the values read before the passes, so the next step's edge check compares against
        ' this step.
        ChgFlgLast1 = LocalHilfFinished_Data_Update

        ChgFlgLast5 = LocalHilfStatus_Update_Completed

        ChgFlgLast2 = LocalHilfMDM_Maintenance_Commanded

        ChgFlgLast4 = LocalHilfMDM_Triggered_Reset

        ChgFlgLast3 = LocalHilfMDM_Reboot_Required

        While DecrementInPorts()

            ' Each port is read with masking on, then off. A port is replayed only if it had an
            ' edge this step and reads True unmasked but False masked.
            MaskInPorts(True)

            Dim LocalMasked_HilfFinished_Data_Update As Boolean = HilfFinished_Data_Update.GetLatchedValue

            Dim LocalMasked_HilfStatus_Update_Completed As Boolean = HilfStatus_Update_Completed.GetLatchedValue

            Dim LocalMasked_HilfMDM_Maintenance_Commanded As Boolean = HilfMDM_Maintenance_Commanded.GetLatchedValue

            Dim LocalMasked_HilfMDM_Triggered_Reset As Boolean = HilfMDM_Triggered_Reset.GetLatchedValue

            Dim LocalMasked_HilfMDM_Reboot_Required As Boolean = HilfMDM_Reboot_Required.GetLatchedValue

            MaskInPorts(False)

            Dim LocalUNMasked_HilfFinished_Data_Update As Boolean = HilfFinished_Data_Update.GetLatchedValue

            Dim LocalUNMasked_HilfStatus_Update_Completed As Boolean = HilfStatus_Update_Completed.GetLatchedValue

            Dim LocalUNMasked_HilfMDM_Maintenance_Commanded As Boolean = HilfMDM_Maintenance_Commanded.GetLatchedValue

            Dim LocalUNMasked_HilfMDM_Triggered_Reset As Boolean = HilfMDM_Triggered_Reset.GetLatchedValue

            Dim LocalUNMasked_HilfMDM_Reboot_Required As Boolean = HilfMDM_Reboot_Required.GetLatchedValue

            ' Only this port's flag is set and the list is cleared, so the single pass fires just
            ' this transition while the machine is in Atomic State.
            If LocalChgFlg1 And LocalUNMasked_HilfFinished_Data_Update And Not LocalMasked_HilfFinished_Data_Update Then

                ChgFlg1 = True

                ChgFlg5 = False

                ChgFlg2 = False

                ChgFlg4 = False

                ChgFlg3 = False

                OperatedStates = ""

                RtsRunToCompletion(Loop_Back_RunToCompletion, True)

            End If

            If LocalChgFlg5 And LocalUNMasked_HilfStatus_Update_Completed And Not LocalMasked_HilfStatus_Update_Completed Then

                ChgFlg1 = False

                ChgFlg5 = True

                ChgFlg2 = False

                ChgFlg4 = False

                ChgFlg3 = False

                OperatedStates = ""

                RtsRunToCompletion(Loop_Back_RunToCompletion, True)

            End If

            If LocalChgFlg2 And LocalUNMasked_HilfMDM_Maintenance_Commanded And Not LocalMasked_HilfMDM_Maintenance_Commanded Then

                ChgFlg1 = False

                ChgFlg5 = False

                ChgFlg2 = True

                ChgFlg4 = False

                ChgFlg3 = False

                OperatedStates = ""

                RtsRunToCompletion(Loop_Back_RunToCompletion, True)

            End If

            If LocalChgFlg4 And LocalUNMasked_HilfMDM_Triggered_Reset And Not LocalMasked_HilfMDM_Triggered_Reset Then

                ChgFlg1 = False

                ChgFlg5 = False

                ChgFlg2 = False

                ChgFlg4 = True

                ChgFlg3 = False

                OperatedStates = ""

                RtsRunToCompletion(Loop_Back_RunToCompletion, True)

            End If

            If LocalChgFlg3 And LocalUNMasked_HilfMDM_Reboot_Required And Not LocalMasked_HilfMDM_Reboot_Required Then

                ChgFlg1 = False

                ChgFlg5 = False

                ChgFlg2 = False

                ChgFlg4 = False

                ChgFlg3 = True

                OperatedStates = ""

                RtsRunToCompletion(Loop_Back_RunToCompletion, True)

            End If

        End While

        ChgFlg1 = False

        ChgFlg5 = False

        ChgFlg2 = False

        ChgFlg4 = False

        ChgFlg3 = False

    End Sub

    ''' <summary>
    ''' Returns True only when ChangeEventActive is True, ThisState is not listed in OperatedStates,
    ''' and ExprValue is True. During the first loop of SMQueueStep it is therefore always False.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean

        Dim RetValue As Boolean = False

        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState & "|") Then
                If ExprValue Then
                    RetValue = True
                End If
            End If
        End If

        Return RetValue

    End Function

    ''' <summary>
    ''' Rising-edge test: returns True only for ExprValue True with LastExprValue False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean

        Dim RetValue As Boolean = False

        If ExprValue And Not LastExprValue Then
            RetValue = True
        End If

        Return RetValue

    End Function

    Public Function DecrementInPorts() As Boolean

        Dim RetValue As Boolean = False

        ' Or does not short-circuit, so all five ports are decremented on every call even after
        ' one has already returned True.
        RetValue = RetValue Or HilfFinished_Data_Update.Decrement()
        RetValue = RetValue Or HilfMDM_Maintenance_Commanded.Decrement()
        RetValue = RetValue Or HilfMDM_Reboot_Required.Decrement()
        RetValue = RetValue Or HilfMDM_Triggered_Reset.Decrement()
        RetValue = RetValue Or HilfStatus_Update_Completed.Decrement()

        Return RetValue
    End Function

    ''' <summary>
    ''' Sets the same mask state on all five input ports.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)

        HilfFinished_Data_Update.Mask(What)

        HilfMDM_Maintenance_Commanded.Mask(What)

        HilfMDM_Reboot_Required.Mask(What)

        HilfMDM_Triggered_Reset.Mask(What)

        HilfStatus_Update_Completed.Mask(What)

    End Sub

    ''' <summary>
    ''' A per-instance queue, returned through GetQueue so SMQueueStep can dispatch its messages.
    ''' </summary>
    Private TheQueue As New HilfsblockSMQueue

    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function

    Protected Class HilfsblockSMQueue
        Inherits SMQueue

        Public Sub New()
            MyBase.New()

        End Sub

        ''' <summary>
        ''' The target is cast to Hilfsblock, so it must be an instance of this class; only the
        ''' message's sender is recorded on it.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Sm As Hilfsblock
            Sm = CType(Target, Hilfsblock)

            Sm.Sender = Msg.GetSender
            Dim EvId As String = Msg.GetId

        End Sub
    End Class

#End Region

    Public Class TypeConverter
        Inherits Global.SMSupport.TypeConverterBase

        Public Sub New()
            MyBase.New()

        End Sub
    End Class

End Class
End Namespace

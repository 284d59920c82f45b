' Runs a two-state machine that drives one Boolean output,
' d13out_Switch_Off_Each_Physical_Ouput_Channel: False in
' NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL and True in
' SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL. The simulator calls SMGInitialize once and then
' SMQueueStep each cycle. The first step moves from the NotIn state into NOT_SWITCHED_OFF, and
' every step then dispatches queued messages, renews the time-to-live and calls RunChangeEvents.
' RunChangeEvents turns the latched values of four input ports into rising-edge flags (ChgFlg1 to
' ChgFlg9), lets RtsRunToCompletion take at most one transition on them, and then replays edges
' that masked port reads had hidden. OperatedStates is cleared at the start of each round and
' records which states were entered or exited, so SenseTrigger can block a second transition in
' that round.
Option Strict Off

Imports SimSupport
Imports SySimFWK
Imports SySimFWK.OSimVariable
Imports SMSupport.RtsBase

Namespace NEW_LS_Components
<System.ComponentModel.ToolboxItem(False)> Public Class F_Control_Safe_State_Of_All_Physical_Output_Channel
    Implements SMSupport.SMQueued
    ''' <summary>
    ''' Current state of the machine; the NotIn value is the state before the first step, set by
    ''' SMGInitialize and left on the first run of RtsRunToCompletion.
    ''' </summary>
    Public Enum RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States As Integer
        RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL
        RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL
        RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_NotIn_F_Control_Safe_State_Of_All_Physical_Output_Channel
    End Enum


    ''' <summary>
    ''' Holds the active state; the Enter methods set it, and the Exit methods and every branch of
    ''' RtsRunToCompletion test it.
    ''' </summary>
    Private RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel As RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States
    ''' <summary>
    ''' Created and locked in SMGInitialize around the reset of the current state; it is also
    ''' readable and writable as a named attribute.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore

    ''' <summary>
    ''' Each ChgFlgN is True only during the change-event round in which its condition went from
    ''' False to True. ChgFlgLastN keeps that condition's value from the previous round so
    ''' EvalTrigger can detect the edge.
    ''' </summary>
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean

    Private Const TickDivider As Single = 0.05
    Private CurrentTime As SMSupport.Time
    ''' <summary>
    ''' Pipe-terminated list of state IDs entered or exited in the current change-event round;
    ''' SenseTrigger looks up "ID|" in it, and RunChangeEvents empties it before each batch of runs.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' False until the first SMQueueStep has driven the machine out of the NotIn state.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Set by the queue dispatcher to the sender of the message being dispatched.
    ''' </summary>
    Protected Sender As Object

    ''' <summary>
    ''' Receives EnterState with each state's ID and name whenever a state is entered.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore

    Protected d9in_Monitored_Output_Channel_Disturbance_StateN As SySimFWK.OInputPort(Of String)
    Protected D600in_Con_Disturbance_Switch_Off_All As SySimFWK.OInputPort(Of Boolean)
    Protected d51in_EST_EfeS_State As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' The machine's only output: written False on entering NOT_SWITCHED_OFF and True on entering
    ''' SWITCHED_OFF, and nowhere else.
    ''' </summary>
    Protected d13out_Switch_Off_Each_Physical_Ouput_Channel As SySimFWK.OOutputPort(Of Boolean)
    Protected d9in_Monitored_Output_Channel_Disturbance_State1 As SySimFWK.OInputPort(Of String)

    ''' <summary>
    ''' Takes at most one transition per call and reports in RetValue whether one happened. Branches
    ''' are tried in order: the NotIn entry fires unconditionally, then flags 1 to 6 from
    ''' NOT_SWITCHED_OFF, then flags 7 to 9 from SWITCHED_OFF. The first match exits, so a
    ''' lower-numbered branch wins when several flags are set. With ChangeEventsActive False every
    ''' SenseTrigger returns False, so only the NotIn entry can fire.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim ThisState As String = Nothing
        If RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_NotIn_F_Control_Safe_State_Of_All_Physical_Output_Channel Then
' Initial transition: there is no source state to exit, so the state is only entered and the
' output is driven False.
RestartNM0:
            ThisState = "ea396c5f-6d64-4567-852b-c9e3ad1b8b71"
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyActivity, "ea396c5f-6d64-4567-852b-c9e3ad1b8b71", 0, SimPrimitives.NullString)
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyActivityEnd, "ea396c5f-6d64-4567-852b-c9e3ad1b8b71", 0, SimPrimitives.NullString)
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyAtomicEntry, "344f9e70-3636-4685-8daf-ee39d478b28a", 0, SimPrimitives.NullString)
            RtsEnter_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
            RetValue = True
            Exit Sub
        End If
        If RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL Then
            ThisState = "6dc90c3d-e540-4180-a127-ae7e3d18586a"
            ' A rising edge of the EfeS state to "BOOTING" switches all outputs off, with no
            ' further condition.
            If (SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState)) Then
                RtsExit_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyAtomicEntry, "3abf0909-f1c9-4c3b-8003-ece50df45185", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL Then
            ThisState = "6dc90c3d-e540-4180-a127-ae7e3d18586a"
            ' Same as the BOOTING case, for an edge to "FALLBACK_MODE".
            If (SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState)) Then
                RtsExit_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyAtomicEntry, "20a28f32-8c6f-414a-8b38-5835445d480b", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL Then
            ThisState = "6dc90c3d-e540-4180-a127-ae7e3d18586a"
            ' Same as the BOOTING case, for an edge to "INITIALISING".
            If (SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState)) Then
                RtsExit_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyAtomicEntry, "e91c6ce7-cc27-4686-9842-5cb36d826654", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL Then
            ThisState = "6dc90c3d-e540-4180-a127-ae7e3d18586a"
            ' Same as the BOOTING case, for an edge to "NO_OPERATING_VOLTAGE".
            If (SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState)) Then
                RtsExit_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyAtomicEntry, "f4f4c825-85c1-4778-8b2c-946ec5243432", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL Then
            ThisState = "6dc90c3d-e540-4180-a127-ae7e3d18586a"
            ' ChgFlg5 is an edge of channel N to "Physically_Disturbed", and it only counts while
            ' D600 is True and EfeS is "OPERATIONAL". VB's And does not short-circuit, so every
            ' operand is evaluated. Example: D600 True, EfeS "OPERATIONAL", and StateN moving from
            ' "Not_Physically_Disturbed" to "Physically_Disturbed" sets ChgFlg5, so this test
            ' passes and the output becomes True.
            If (D600in_Con_Disturbance_Switch_Off_All.GetLatchedValue() And ((d51in_EST_EfeS_State.GetLatchedValue() = "OPERATIONAL") And SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState))) Then
                RtsExit_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyAtomicEntry, "ac19011b-83d1-445c-80f3-a63e2aa1afaa", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL Then
            ThisState = "6dc90c3d-e540-4180-a127-ae7e3d18586a"
            ' Same guard as the ChgFlg5 case, but the edge is channel 1 becoming
            ' "Physically_Disturbed".
            If (D600in_Con_Disturbance_Switch_Off_All.GetLatchedValue() And ((d51in_EST_EfeS_State.GetLatchedValue() = "OPERATIONAL") And SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState))) Then
                RtsExit_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyAtomicEntry, "92ea763b-cc6b-45be-bab6-273454d73695", 0, SimPrimitives.NullString)
                RtsEnter_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL Then
            ThisState = "1d31a939-fc7e-494c-b2a8-dfdf77ecdd75"
            ' Returns to NOT_SWITCHED_OFF on an edge of EfeS into "OPERATIONAL", but only if D600
            ' is True and both monitored channels currently read "Not_Physically_Disturbed".
            If (D600in_Con_Disturbance_Switch_Off_All.GetLatchedValue() And ((d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed") And ((d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed") And SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState)))) Then
                RtsExit_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyAtomicEntry, "ad7004a5-50dd-454e-81cf-f2c0834567bd", 0, SimPrimitives.NullString)
                RtsEnter_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL Then
            ThisState = "1d31a939-fc7e-494c-b2a8-dfdf77ecdd75"
            ' Not binds tighter than And here, so this reads (Not D600) And trigger. With D600
            ' False, an edge of EfeS into "OPERATIONAL" restores the outputs whatever the channel
            ' states are.
            If (Not D600in_Con_Disturbance_Switch_Off_All.GetLatchedValue() And SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState)) Then
                RtsExit_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyAtomicEntry, "1d24f982-1913-4067-af95-d2d8ccb1daf7", 0, SimPrimitives.NullString)
                RtsEnter_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL Then
            ThisState = "1d31a939-fc7e-494c-b2a8-dfdf77ecdd75"
            ' ChgFlg9 is the edge of both channels together becoming "Not_Physically_Disturbed";
            ' it restores the outputs while D600 is True and EfeS is "OPERATIONAL".
            If (D600in_Con_Disturbance_Switch_Off_All.GetLatchedValue() And ((d51in_EST_EfeS_State.GetLatchedValue() = "OPERATIONAL") And SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState))) Then
                RtsExit_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyAtomicEntry, "dd422c53-ce79-4250-8b18-7dab3ff63a5f", 0, SimPrimitives.NullString)
                RtsEnter_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
                RetValue = True
                Exit Sub
            End If
        End If
        ' No branch fired; the start-up loop in SMQueueStep stops on this value.
        RetValue = False
    End Sub

    ''' <summary>
    ''' Prepares the instance before any step. It registers with the simulator through the three
    ''' shared callbacks below, which receive this instance as pInstance, and sets the state to
    ''' NotIn so the first SMQueueStep performs the initial entry.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimPrimitives.SimInitialize()
        CurrentTime = Nothing

        ' Registers this instance under its class ID; RtsGetAttributeValue hands the same ID back
        ' for "$ClassID".
        SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.SimNotifySetAttribute, "84756d3b-5641-48cd-be10-d82fa6ed93ac", 0, SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        RtsCreateSemaphore(RtsBusy)
        RtsLock(RtsBusy)
        RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_NotIn_F_Control_Safe_State_Of_All_Physical_Output_Channel
        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Removes the registration made in SMGInitialize.
    ''' </summary>
    Public Sub SMGTerminate()
        SimPrimitives.RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Records the state's ID in OperatedStates, so SenseTrigger ignores it for the rest of the
    ''' round. It then reports the activity, tells SimCore, makes this the current state and drives
    ''' the output.
    ''' </summary>
    Private Sub RtsEnter_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
        If OperatedStates.Contains("6dc90c3d-e540-4180-a127-ae7e3d18586a|") = False Then OperatedStates = OperatedStates & "6dc90c3d-e540-4180-a127-ae7e3d18586a|"
        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyActivity, "6dc90c3d-e540-4180-a127-ae7e3d18586a", 0, SimPrimitives.NullString)
        SimCore.EnterState("6dc90c3d-e540-4180-a127-ae7e3d18586a", "NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL")
        RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL
        ' NOT_SWITCHED_OFF means the outputs are not forced off, so the switch-off signal is
        ' released.
        d13out_Switch_Off_Each_Physical_Ouput_Channel.SetValue(False)
    End Sub

    ''' <summary>
    ''' Mirror of the NOT_SWITCHED_OFF entry for the switched-off state; recording the ID here is
    ''' what stops a second transition in the same round.
    ''' </summary>
    Private Sub RtsEnter_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
        If OperatedStates.Contains("1d31a939-fc7e-494c-b2a8-dfdf77ecdd75|") = False Then OperatedStates = OperatedStates & "1d31a939-fc7e-494c-b2a8-dfdf77ecdd75|"
        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyActivity, "1d31a939-fc7e-494c-b2a8-dfdf77ecdd75", 0, SimPrimitives.NullString)
        SimCore.EnterState("1d31a939-fc7e-494c-b2a8-dfdf77ecdd75", "SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL")
        RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL
        ' Drives the switch-off signal for all physical outputs.
        d13out_Switch_Off_Each_Physical_Ouput_Channel.SetValue(True)
    End Sub

    ''' <summary>
    ''' Acts only if this is the current state, so calling it from any other state does nothing. It
    ''' ends the state's activity and records the state as operated.
    ''' </summary>
    Private Sub RtsExit_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
        If RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyActivityEnd, "6dc90c3d-e540-4180-a127-ae7e3d18586a", 0, SimPrimitives.NullString)
            RtsExitSSOf_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
        End If
    End Sub

    ''' <summary>
    ''' Exit counterpart of the switched-off state, guarded the same way by the current-state check.
    ''' </summary>
    Private Sub RtsExit_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
        If RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel = RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States.RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.SimNotifyActivityEnd, "1d31a939-fc7e-494c-b2a8-dfdf77ecdd75", 0, SimPrimitives.NullString)
            RtsExitSSOf_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
        End If
    End Sub

    ''' <summary>
    ''' Registered as the event-injection callback; its body is empty, so it does not change the
    ''' instance or RetValue.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Control_Safe_State_Of_All_Physical_Output_Channel)

    End Sub

    ''' <summary>
    ''' Serves attribute reads by name into Value. Unknown names leave Value as passed and return 0;
    ''' for known attributes the return code comes from the converter. "$ClassID" and "$Model"
    ''' return the IDs used at registration and by SimSetModelId.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Control_Safe_State_Of_All_Physical_Output_Channel)
        Dim retcode As Integer = 0
        If Name = "RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel" Then retcode = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel, "RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States")
        If Name = "RtsBusy" Then retcode = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If Name = "RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel" Then retcode = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel, "RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States")
        If Name = "RtsBusy" Then retcode = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If Name = "$ClassID" Then Value = "84756d3b-5641-48cd-be10-d82fa6ed93ac"
        If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        ' The list starts with the count written here, followed by pipe-prefixed names in the
        ' order they are appended.
        If Name = "$AttributeNames" Then
            Value = "4"
            Value &= "|RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel"
            Value &= "|RtsBusy"
            Value &= "|RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel"
            Value &= "|RtsBusy"
        End If
        RetValue = retcode
    End Sub

    ''' <summary>
    ''' Writes the two named attributes from their string form; any other name is ignored and
    ''' returns 0. Setting the current state this way goes past the Enter and Exit methods, so the
    ''' output port is not updated.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Control_Safe_State_Of_All_Physical_Output_Channel)
        Dim retcode As Integer = 0
        If Name = "RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel" Then retcode = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Control_Safe_State_Of_All_Physical_Output_Channel, Value, "RtsF_Control_Safe_State_Of_All_Physical_Output_Channel_States")
        If Name = "RtsBusy" Then retcode = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore")
        RetValue = retcode
    End Sub

    ''' <summary>
    ''' Called only from the matching Exit method, after the activity-end notification.
    ''' </summary>
    Private Sub RtsExitSSOf_NOT_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
        If OperatedStates.Contains("6dc90c3d-e540-4180-a127-ae7e3d18586a|") = False Then OperatedStates = OperatedStates & "6dc90c3d-e540-4180-a127-ae7e3d18586a|"
    End Sub

    Private Sub RtsExitSSOf_SWITCHED_OFF_ALL_PHYSICAL_OUTPUT_CHANNEL()
        If OperatedStates.Contains("1d31a939-fc7e-494c-b2a8-dfdf77ecdd75|") = False Then OperatedStates = OperatedStates & "1d31a939-fc7e-494c-b2a8-dfdf77ecdd75|"
    End Sub


    ''' <summary>
    ''' Keeps the latest simulation time and always asks to be called again within a fixed
    ''' 10000-unit time-to-live.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        Dim NewTTL As SMSupport.Duration = 10000

        CurrentTime = NewCurrentTime
        TTL = NewTTL
    End Sub


    ' ------------------------------------------------------------
    '  This method provides the simulator interface with this
    '  component.
    ' ------------------------------------------------------------	
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' On the first call the machine is run until no transition fires. With change events
        ' inactive that means two runs: the first enters NOT_SWITCHED_OFF and the second returns
        ' False.
        Dim retcode As Boolean
        If SMStarted = False Then
            retcode = True
            While retcode = True
                RtsRunToCompletion(retcode)
            End While
            SMStarted = True
        End If
        ' Message handling comes before the change-event pass within each step.
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        ' Runs last, after SMStep has stored the new time.
        RunChangeEvents()
    End Sub


    ''' <summary>
    ''' Passes ExprValue through only while change events are active and ThisState has not yet been
    ''' entered or exited this round. Otherwise it returns False, which holds the machine to one
    ''' transition per round.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, _
        ByVal ThisState As String) As Boolean
        SenseTrigger = False
        If ChangeEventActive Then
            If (OperatedStates.Contains(ThisState & "|")) Then
                'Do nothing
            Else
                If ExprValue Then
                    SenseTrigger = True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Rising-edge test: True only for the pair (True, False). For example, (True, True) and
    ''' (False, True) both give False, so a condition that stays true fires only once.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If ExprValue And Not LastExprValue Then
            EvalTrigger = True
        End If
    End Function


    ''' <summary>
    ''' One change-event round. Conditions are sampled into MaskRes values, edge flags are derived
    ''' from the previous round's values, the machine is run, and the sampled values become the new
    ''' "last" values. Then pending port changes are worked off in the catch-up loop, and all flags
    ''' are cleared.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetCode As Boolean
        'Change Events Pre Actions
        Dim MaskRes0 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed")
        ChgFlg6 = EvalTrigger(MaskRes0, ChgFlgLast6)
        Dim MaskRes1 As Boolean = ((d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed") And (d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed"))
        ChgFlg9 = EvalTrigger(MaskRes1, ChgFlgLast9)
        Dim MaskRes2 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE")
        ChgFlg2 = EvalTrigger(MaskRes2, ChgFlgLast2)
        Dim MaskRes3 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "OPERATIONAL")
        ChgFlg7 = EvalTrigger(MaskRes3, ChgFlgLast7)
        Dim MaskRes4 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "OPERATIONAL")
        ChgFlg8 = EvalTrigger(MaskRes4, ChgFlgLast8)
        Dim MaskRes5 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "INITIALISING")
        ChgFlg3 = EvalTrigger(MaskRes5, ChgFlgLast3)
        Dim MaskRes6 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING")
        ChgFlg1 = EvalTrigger(MaskRes6, ChgFlgLast1)
        Dim MaskRes7 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed")
        ChgFlg5 = EvalTrigger(MaskRes7, ChgFlgLast5)
        Dim MaskRes8 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE")
        ChgFlg4 = EvalTrigger(MaskRes8, ChgFlgLast4)

        ' Cleared so states entered in earlier rounds do not block the triggers of this one.
        OperatedStates = ""
        ' Nine runs in a row: once a transition fires, both state IDs are in OperatedStates, so
        ' none of the remaining runs in this batch can fire another transition.
        RtsRunToCompletion(RetCode, True)
        RtsRunToCompletion(RetCode, True)
        RtsRunToCompletion(RetCode, True)
        RtsRunToCompletion(RetCode, True)
        RtsRunToCompletion(RetCode, True)
        RtsRunToCompletion(RetCode, True)
        RtsRunToCompletion(RetCode, True)
        RtsRunToCompletion(RetCode, True)
        RtsRunToCompletion(RetCode, True)
        ' Saved only after the runs, so the flags stay based on the values from before this round.
        ChgFlgLast6 = MaskRes0
        ChgFlgLast9 = MaskRes1
        ChgFlgLast2 = MaskRes2
        ChgFlgLast7 = MaskRes3
        ChgFlgLast8 = MaskRes4
        ChgFlgLast3 = MaskRes5
        ChgFlgLast1 = MaskRes6
        ChgFlgLast5 = MaskRes7
        ChgFlgLast4 = MaskRes8
        ' Repeats while any port's Decrement returns True. VB's Or does not short-circuit, so
        ' every port's Decrement is called on each pass.
        While DecrementInPorts()
            'Catch Up With Missed Changes
            MaskInPorts(True)
            Dim Masked0 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed")
            Dim Masked1 As Boolean = ((d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed") And (d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed"))
            Dim Masked2 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE")
            Dim Masked3 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "OPERATIONAL")
            Dim Masked4 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "OPERATIONAL")
            Dim Masked5 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "INITIALISING")
            Dim Masked6 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING")
            Dim Masked7 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed")
            Dim Masked8 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE")
            MaskInPorts(False)
            Dim Pend0 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Physically_Disturbed")
            Dim Pend1 As Boolean = ((d9in_Monitored_Output_Channel_Disturbance_State1.GetLatchedValue() = "Not_Physically_Disturbed") And (d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Not_Physically_Disturbed"))
            Dim Pend2 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE")
            Dim Pend3 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "OPERATIONAL")
            Dim Pend4 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "OPERATIONAL")
            Dim Pend5 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "INITIALISING")
            Dim Pend6 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING")
            Dim Pend7 As Boolean = (d9in_Monitored_Output_Channel_Disturbance_StateN.GetLatchedValue() = "Physically_Disturbed")
            Dim Pend8 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE")
            'Save Masked Values
            Dim SavedChgFlg6 As Boolean = ChgFlg6
            Dim SavedChgFlg9 As Boolean = ChgFlg9
            Dim SavedChgFlg2 As Boolean = ChgFlg2
            Dim SavedChgFlg7 As Boolean = ChgFlg7
            Dim SavedChgFlg8 As Boolean = ChgFlg8
            Dim SavedChgFlg3 As Boolean = ChgFlg3
            Dim SavedChgFlg1 As Boolean = ChgFlg1
            Dim SavedChgFlg5 As Boolean = ChgFlg5
            Dim SavedChgFlg4 As Boolean = ChgFlg4
            'Check for Pending Changes in Masked Ports 
            If (SavedChgFlg6 And Pend0 And Not Masked0) Then
                ChgFlg6 = True
                ChgFlg9 = False
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg5 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetCode, True)
            End If
            If (SavedChgFlg9 And Pend1 And Not Masked1) Then
                ChgFlg6 = False
                ChgFlg9 = True
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg5 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetCode, True)
            End If
            If (SavedChgFlg2 And Pend2 And Not Masked2) Then
                ChgFlg6 = False
                ChgFlg9 = False
                ChgFlg2 = True
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg5 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetCode, True)
            End If
            If (SavedChgFlg7 And Pend3 And Not Masked3) Then
                ChgFlg6 = False
                ChgFlg9 = False
                ChgFlg2 = False
                ChgFlg7 = True
                ChgFlg8 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg5 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetCode, True)
            End If
            If (SavedChgFlg8 And Pend4 And Not Masked4) Then
                ChgFlg6 = False
                ChgFlg9 = False
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg8 = True
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg5 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetCode, True)
            End If
            If (SavedChgFlg3 And Pend5 And Not Masked5) Then
                ChgFlg6 = False
                ChgFlg9 = False
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg3 = True
                ChgFlg1 = False
                ChgFlg5 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetCode, True)
            End If
            If (SavedChgFlg1 And Pend6 And Not Masked6) Then
                ChgFlg6 = False
                ChgFlg9 = False
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg3 = False
                ChgFlg1 = True
                ChgFlg5 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetCode, True)
            End If
            If (SavedChgFlg5 And Pend7 And Not Masked7) Then
                ChgFlg6 = False
                ChgFlg9 = False
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg5 = True
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetCode, True)
            End If
            If (SavedChgFlg4 And Pend8 And Not Masked8) Then
                ChgFlg6 = False
                ChgFlg9 = False
                ChgFlg2 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg5 = False
                ChgFlg4 = True
                OperatedStates = ""
                RtsRunToCompletion(RetCode, True)
            End If
        End While
        ' Clears every edge flag so none can carry over into a later round.
        ChgFlg6 = False
        ChgFlg9 = False
        ChgFlg2 = False
        ChgFlg7 = False
        ChgFlg8 = False
        ChgFlg3 = False
        ChgFlg1 = False
        ChgFlg5 = False
        ChgFlg4 = False
    End Sub

    ''' <summary>
    ''' Returns True if any of the four input ports reported True from Decrement, which keeps the
    ''' catch-up loop in RunChangeEvents running.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        'Change Events Decrement
        DecrementInPorts = False
        DecrementInPorts = DecrementInPorts Or _
                d51in_EST_EfeS_State.Decrement()
        DecrementInPorts = DecrementInPorts Or _
                D600in_Con_Disturbance_Switch_Off_All.Decrement()
        DecrementInPorts = DecrementInPorts Or _
                d9in_Monitored_Output_Channel_Disturbance_State1.Decrement()
        DecrementInPorts = DecrementInPorts Or _
                d9in_Monitored_Output_Channel_Disturbance_StateN.Decrement()
    End Function

    ''' <summary>
    ''' Applies the same mask setting to all four input ports; RunChangeEvents turns it on and off
    ''' around each masked read.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        d51in_EST_EfeS_State.Mask(What)
        D600in_Con_Disturbance_Switch_Off_All.Mask(What)
        d9in_Monitored_Output_Channel_Disturbance_State1.Mask(What)
        d9in_Monitored_Output_Channel_Disturbance_StateN.Mask(What)
    End Sub

    ''' <summary>
    ''' Queue type for this machine. Dispatching records the message sender in the target, and the
    ''' message-ID Select has no cases, so no message changes the state.
    ''' </summary>
    Protected Class F_Control_Safe_State_Of_All_Physical_Output_ChannelSMQueue
        Inherits SMSupport.SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim Dispatch As F_Control_Safe_State_Of_All_Physical_Output_Channel


            Dispatch = CType(Target, F_Control_Safe_State_Of_All_Physical_Output_Channel)
            Dispatch.Sender = Msg.GetSender
            Select Case Msg.GetId()
            End Select
        End Sub
    End Class
    ''' <summary>
    ''' One queue per instance; GetQueue always returns this same object, which SMQueueStep drains
    ''' each step.
    ''' </summary>
    Private TheQueue As New F_Control_Safe_State_Of_All_Physical_Output_ChannelSMQueue
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' Adds nothing to TypeConverterBase; the attribute callbacks call the base's shared conversion
    ''' methods directly.
    ''' </summary>
    Class TypeConverter
        Inherits SMSupport.TypeConverterBase

    End Class

End Class
End Namespace

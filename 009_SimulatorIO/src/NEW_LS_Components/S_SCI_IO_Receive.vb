' A state machine receives reports about two input channels and two output channels and
' republishes each reported state as text on four string output ports. SMQueueStep drives it. Its
' first call runs the machine to completion, which enters the composite receiving state and both
' of its parallel report substates; each entry sets that substate's ports to "Unknown". After
' that, each call dispatches the queued messages through S_SCI_IO_ReceiveSMQueue to the two public
' RtsMsg handlers, and then runs RunChangeEvents. When the latched connection-state input rises
' into one of four listed values, RunChangeEvents exits and re-enters the composite state, which
' resets all four outputs. The three RtsCurrent fields hold the machine's position, RtsBusy
' serialises message handling, and OperatedStates lists the state ids touched in the current
' change-event pass.
Imports SimSupport
Imports SimSupport.SimPrimitives
Imports SMSupport

Namespace NEW_LS_Components
''' <summary>
''' Implementing SMQueued lets the framework fetch this instance's queue through GetQueue.
''' ToolboxItem(False) keeps the component out of the designer toolbox.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> Public Class S_SCI_IO_Receive
    Implements SMSupport.SMQueued

    ''' <summary>
    ''' Top-level state: it starts as NotIn in SMGInitialize and becomes the composite state on the
    ''' first completion step.
    ''' </summary>
    Private RtsCurrent_S_SCI_IO_Receive As RtsS_SCI_IO_Receive_States

    ''' <summary>
    ''' Input-region state: it only means something while the top-level state is the composite
    ''' state, and the composite exit sets it back to NotIn.
    ''' </summary>
    Private RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES As RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States

    ''' <summary>
    ''' Output-region state: it follows the same rules as the input region and is entered after the
    ''' input region on every default entry.
    ''' </summary>
    Private RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES As RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States

    ''' <summary>
    ''' DispatchOne sets this from each message before calling that message's handler.
    ''' </summary>
    Protected Sender As Object

    ''' <summary>
    ''' Each state entry reports its id and qualified path to this core through EnterState.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Channel-1 input report as text: it becomes "Unknown" on entry into the input report state
    ''' and then takes the enum name of each matched report.
    ''' </summary>
    Protected d71out_Reported_Input_Channel_State1 As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' Channel-1 output disturbance report as text: it becomes "Unknown" on entry into the output
    ''' report state and then takes the enum name of each matched report.
    ''' </summary>
    Protected d91out_Reported_Output_Channel_Disturbance_State1 As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' RunChangeEvents reads the latched text of this port to detect when the connection state
    ''' moves into one of four listed values.
    ''' </summary>
    Protected d50in_PDI_Connection_State As SySimFWK.OInputPort(Of String)
    Protected p20in As SySimFWK.OInputOutputPort(Of SCI_IO_2)
    ''' <summary>
    ''' Channel-N counterpart of the channel-1 input port; it is always written together with it.
    ''' </summary>
    Protected d72out_Reported_Input_Channel_StateN As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' Channel-N counterpart of the channel-1 output disturbance port; it is always written
    ''' together with it.
    ''' </summary>
    Protected d92out_Reported_Output_Channel_Disturbance_StateN As SySimFWK.OOutputPort(Of String)

    ''' <summary>
    ''' The top level has only one real state; NotIn is the value before the first completion step.
    ''' </summary>
    Public Enum RtsS_SCI_IO_Receive_States
        RtsS_SCI_IO_Receive_States_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES
        RtsS_SCI_IO_Receive_States_NotIn_S_SCI_IO_Receive
    End Enum

    Public Enum RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States
        RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States_RECEIVING_OUTPUT_CHANNEL_REPORTS
        RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States_NotIn_RECEIVING_OUTPUT_CHANNEL_STATES
    End Enum

    Public Enum RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States
        RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States_RECEIVING_INPUT_CHANNEL_REPORTS
        RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States_NotIn_RECEIVING_INPUT_CHANNEL_STATES
    End Enum

    ''' <summary>
    ''' Performs at most one transition and returns through RetValue whether it did, so every caller
    ''' loops until it gets False. From NotIn, it notifies the initial pseudostate and its
    ''' transition, then enters the composite default. Inside the composite, it fires only when
    ''' SenseTrigger accepts ChgFlg1. For example, on the first SMQueueStep the first call enters
    ''' the composite and returns True. The second call has ChangeEventsActive False, so
    ''' SenseTrigger returns False, the method returns False and the loop ends.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)

        Dim ThisState As String

        If (RtsCurrent_S_SCI_IO_Receive = RtsS_SCI_IO_Receive_States.RtsS_SCI_IO_Receive_States_NotIn_S_SCI_IO_Receive) Then
            ThisState = "d6dc8ac4-e656-4698-8ed2-a911a16f28ad"
            RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyEvent, "d6dc8ac4-e656-4698-8ed2-a911a16f28ad", 0, SimPrimitives.NullString)
            RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyExit, "d6dc8ac4-e656-4698-8ed2-a911a16f28ad", 0, SimPrimitives.NullString)
            RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "8c34dc45-a8b4-4411-a3ce-23e40b239943", 0, SimPrimitives.NullString)
            RtsDefault_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES()
            RetValue = True
            Return
        End If

        If (RtsCurrent_S_SCI_IO_Receive = RtsS_SCI_IO_Receive_States.RtsS_SCI_IO_Receive_States_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES) Then

            ThisState = "19792dd9-1c1c-4897-95a9-4bce1d31167c"
            ' This fires only in a change-event pass (ChangeEventsActive True), only when ChgFlg1
            ' holds a rising edge, and only when the composite id is not yet in OperatedStates.
            If (SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState)) Then
                ' Exiting first sends the leaf exit notifications and sets both regions to NotIn.
                ' The default re-entry that follows then runs the entry actions again and
                ' publishes "Unknown" on all four ports.
                RtsExit_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES()
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "2edb62ab-50be-4258-98fc-6b4e0bc67ab1", 0, SimPrimitives.NullString)
                RtsDefault_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES()
                RetValue = True
                Return
            End If

        End If

        RetValue = False

    End Sub

    ''' <summary>
    ''' Registers this instance with the simulator, passing the three static callbacks, then creates
    ''' RtsBusy and sets all three state fields to NotIn while holding it. It enters no state; that
    ''' happens on the first SMQueueStep. The message handlers lock RtsBusy, so this method must run
    ''' before any message is dispatched.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)

        SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimPrimitives.SimInitialize()
        ' SMStep sets the time on every step, so it stays Nothing until the first step.
        CurrentTime = Nothing
        SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.NotifyInstantiation, "854a5ef8-ce07-457e-b3a2-bc8a505fdaaf", 0, SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsCurrent_S_SCI_IO_Receive = RtsS_SCI_IO_Receive_States.RtsS_SCI_IO_Receive_States_NotIn_S_SCI_IO_Receive
        RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES = RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States.RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States_NotIn_RECEIVING_INPUT_CHANNEL_STATES
        RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES = RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States.RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States_NotIn_RECEIVING_OUTPUT_CHANNEL_STATES
        SMSupport.RtsBase.RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Removes the registration made by SMGInitialize.
    ''' </summary>
    Public Sub SMGTerminate()

        SimPrimitives.RtsUnregister(Me)

    End Sub

    ''' <summary>
    ''' Records the composite id in OperatedStates, notifies entry, reports the state to SimCore and
    ''' sets only the top-level field. The two regions are entered separately by their default
    ''' methods.
    ''' </summary>
    Private Sub RtsEnter_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES()

        ' Every id is stored with a trailing "|", so Contains matches a whole id plus its
        ' delimiter, and an id is added at most once per pass.
        If Not OperatedStates.Contains("19792dd9-1c1c-4897-95a9-4bce1d31167c|") Then
            OperatedStates = OperatedStates & "19792dd9-1c1c-4897-95a9-4bce1d31167c|"
        End If
        RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyEvent, "19792dd9-1c1c-4897-95a9-4bce1d31167c", 0, SimPrimitives.NullString)
        SimCore.EnterState("19792dd9-1c1c-4897-95a9-4bce1d31167c", "RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES")
        RtsCurrent_S_SCI_IO_Receive = RtsS_SCI_IO_Receive_States.RtsS_SCI_IO_Receive_States_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES

    End Sub

    ''' <summary>
    ''' Entering this leaf resets both input ports to "Unknown". This happens on the first entry and
    ''' again on each re-entry after a change event, which clears any earlier report.
    ''' </summary>
    Private Sub RtsEnter_RECEIVING_INPUT_CHANNEL_REPORTS()

        If Not OperatedStates.Contains("5feca8be-3bba-44e9-a8b1-b3648b2cd202|") Then
            OperatedStates = OperatedStates & "5feca8be-3bba-44e9-a8b1-b3648b2cd202|"
        End If
        RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyEvent, "5feca8be-3bba-44e9-a8b1-b3648b2cd202", 0, SimPrimitives.NullString)
        SimCore.EnterState("5feca8be-3bba-44e9-a8b1-b3648b2cd202", "RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES::RECEIVING_INPUT_CHANNEL_STATES::RECEIVING_INPUT_CHANNEL_REPORTS")
        RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES = RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States.RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States_RECEIVING_INPUT_CHANNEL_REPORTS
        d71out_Reported_Input_Channel_State1.SetValue("Unknown")
        d72out_Reported_Input_Channel_StateN.SetValue("Unknown")

    End Sub

    ''' <summary>
    ''' Entering this leaf resets both output disturbance ports to "Unknown", in the same way as the
    ''' input leaf.
    ''' </summary>
    Private Sub RtsEnter_RECEIVING_OUTPUT_CHANNEL_REPORTS()

        If Not OperatedStates.Contains("ac20f50c-c56f-4b42-8f2a-dc3cd5e393dd|") Then
            OperatedStates = OperatedStates & "ac20f50c-c56f-4b42-8f2a-dc3cd5e393dd|"
        End If
        RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyEvent, "ac20f50c-c56f-4b42-8f2a-dc3cd5e393dd", 0, SimPrimitives.NullString)
        SimCore.EnterState("ac20f50c-c56f-4b42-8f2a-dc3cd5e393dd", "RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES::RECEIVING_OUTPUT_CHANNEL_STATES::RECEIVING_OUTPUT_CHANNEL_REPORTS")
        RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES = RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States.RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States_RECEIVING_OUTPUT_CHANNEL_REPORTS
        d91out_Reported_Output_Channel_Disturbance_State1.SetValue("Unknown")
        d92out_Reported_Output_Channel_Disturbance_StateN.SetValue("Unknown")

    End Sub

    ''' <summary>
    ''' Does nothing unless the top level is in the composite state. Otherwise it notifies the exit
    ''' and hands off to RtsExitSSOf, which exits both regions.
    ''' </summary>
    Private Sub RtsExit_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES()

        If (RtsCurrent_S_SCI_IO_Receive = RtsS_SCI_IO_Receive_States.RtsS_SCI_IO_Receive_States_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES) Then
            RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyExit, "19792dd9-1c1c-4897-95a9-4bce1d31167c", 0, SimPrimitives.NullString)
            RtsExitSSOf_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES()
        End If

    End Sub

    ''' <summary>
    ''' Guarded by the region's state, so this leaf's exit notification is sent only when the leaf
    ''' is active.
    ''' </summary>
    Private Sub RtsExit_RECEIVING_INPUT_CHANNEL_REPORTS()

        If (RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES = RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States.RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States_RECEIVING_INPUT_CHANNEL_REPORTS) Then
            RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyExit, "5feca8be-3bba-44e9-a8b1-b3648b2cd202", 0, SimPrimitives.NullString)
            RtsExitSSOf_RECEIVING_INPUT_CHANNEL_REPORTS()
        End If

    End Sub

    ''' <summary>
    ''' Same guard and steps as the input leaf exit, applied to the output region.
    ''' </summary>
    Private Sub RtsExit_RECEIVING_OUTPUT_CHANNEL_REPORTS()

        If (RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES = RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States.RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States_RECEIVING_OUTPUT_CHANNEL_REPORTS) Then
            RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyExit, "ac20f50c-c56f-4b42-8f2a-dc3cd5e393dd", 0, SimPrimitives.NullString)
            RtsExitSSOf_RECEIVING_OUTPUT_CHANNEL_REPORTS()
        End If

    End Sub

    ''' <summary>
    ''' Default entry of the input region: it notifies the initial pseudostate and the default
    ''' transition, then enters the report leaf.
    ''' </summary>
    Private Sub RtsDefault_RECEIVING_INPUT_CHANNEL_STATES()

        RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyEvent, "f0ae9a83-1ae8-44f7-a013-e83c4de741eb", 0, SimPrimitives.NullString)
        RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyExit, "f0ae9a83-1ae8-44f7-a013-e83c4de741eb", 0, SimPrimitives.NullString)
        RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "874bbb4b-5989-4c1f-ba4c-f3e2eb8e87c6", 0, SimPrimitives.NullString)
        RtsEnter_RECEIVING_INPUT_CHANNEL_REPORTS()

    End Sub

    ''' <summary>
    ''' The composite is entered before its regions, so notifications run from outer to inner and
    ''' the input region is entered before the output region. The top-level field is therefore set
    ''' before either leaf publishes "Unknown".
    ''' </summary>
    Private Sub RtsDefault_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES()

        RtsEnter_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES()
        RtsDefault_RECEIVING_INPUT_CHANNEL_STATES()
        RtsDefault_RECEIVING_OUTPUT_CHANNEL_STATES()

    End Sub

    Private Sub RtsDefault_RECEIVING_OUTPUT_CHANNEL_STATES()

        RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyEvent, "c933d73c-0ed0-4fe7-a44a-2dec86629ca6", 0, SimPrimitives.NullString)
        RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyExit, "c933d73c-0ed0-4fe7-a44a-2dec86629ca6", 0, SimPrimitives.NullString)
        RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "d268a95f-4c41-4760-8181-07b7b37dc808", 0, SimPrimitives.NullString)
        RtsEnter_RECEIVING_OUTPUT_CHANNEL_REPORTS()

    End Sub

    ''' <summary>
    ''' Passed to the simulator as the event-injection callback. Its Select Case has only a Case
    ''' Else, so no event name changes the machine, and RetValue is not assigned here.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As S_SCI_IO_Receive)

        Select Case (TheEvent)

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Compares Name against each known attribute in turn and writes the text form of the matching
    ''' field into Value. RetValue gets the converter's result. The "$" names fill Value directly
    ''' and leave RetValue at 0, and an unknown name leaves Value unchanged with RetValue 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As S_SCI_IO_Receive)

        Dim Result As Integer = 0

        If (Name = "RtsCurrent_S_SCI_IO_Receive") Then
            Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_IO_Receive, "RtsS_SCI_IO_Receive_States")
        End If

        If (Name = "RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES") Then
            Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES, "RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States")
        End If

        If (Name = "RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES") Then
            Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES, "RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States")
        End If

        If (Name = "RtsBusy") Then
            Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        If (Name = "RtsCurrent_S_SCI_IO_Receive") Then
            Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_IO_Receive, "RtsS_SCI_IO_Receive_States")
        End If

        If (Name = "RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES") Then
            Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES, "RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States")
        End If

        If (Name = "RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES") Then
            Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES, "RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States")
        End If

        If (Name = "RtsBusy") Then
            Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        If (Name = "$ClassID") Then
            Value = "854a5ef8-ce07-457e-b3a2-bc8a505fdaaf"
        End If

        If (Name = "$Model") Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If

        ' Builds a count followed by "|"-prefixed names, for example
        ' "8|RtsCurrent_S_SCI_IO_Receive|RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES|…", with eight
        ' names in total.
        If (Name = "$AttributeNames") Then
            Value = "8"
            Value = Value & "|RtsCurrent_S_SCI_IO_Receive"
            Value = Value & "|RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES"
            Value = Value & "|RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES"
            Value = Value & "|RtsBusy"
            Value = Value & "|RtsCurrent_S_SCI_IO_Receive"
            Value = Value & "|RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES"
            Value = Value & "|RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES"
            Value = Value & "|RtsBusy"
        End If

        RetValue = Result

    End Sub

    ''' <summary>
    ''' Parses Value into the field named by Name and returns the converter's result; an unknown
    ''' name gives 0. The field is written directly, so no entry or exit action runs and the output
    ''' ports keep their current text.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_IO_Receive)

        RetValue = 0

        If (Name = "RtsCurrent_S_SCI_IO_Receive") Then
            RetValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_IO_Receive, Value, "RtsS_SCI_IO_Receive_States", GetType(S_SCI_IO_Receive.RtsS_SCI_IO_Receive_States))
        End If

        If (Name = "RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES") Then
            RetValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES, Value, "RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States", GetType(S_SCI_IO_Receive.RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States))
        End If

        If (Name = "RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES") Then
            RetValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES, Value, "RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States", GetType(S_SCI_IO_Receive.RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States))
        End If

        If (Name = "RtsBusy") Then
            RetValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If

    End Sub

    Public Sub New()

        MyBase.New()

    End Sub

    ''' <summary>
    ''' Created in SMGInitialize. Each public message handler holds it across the dispatch and the
    ''' whole completion loop, so one message is fully processed before the next begins.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore

    ''' <summary>
    ''' Offers an input-channel report to the machine under the lock, then runs completion steps
    ''' until none fires. The region handler returns before any change-event transition is sensed,
    ''' so only a pending top-level default entry can fire here.
    ''' </summary>
    Public Sub RtsMsg_State_Of_Input_Channels(ByVal ResportedInputState1 As InputChannelState,
                                              ByVal ResportedInputStateN As InputChannelState)

        Dim DoReturn As Boolean

        RtsBase.RtsLock(RtsBusy)

        RtsMsg_State_Of_Input_Channels_In_S_SCI_IO_Receive(DoReturn,
                                                           ResportedInputState1,
                                                           ResportedInputStateN)

        ' Set to True whatever the dispatch returned, so at least one completion step always runs
        ' after a message.
        DoReturn = True
        While DoReturn
            RtsRunToCompletion(DoReturn)
        End While

        RtsBase.RtsUnlock(RtsBusy)


    End Sub

    ''' <summary>
    ''' Offers an output-channel disturbance report in the same way as the input handler: lock,
    ''' offer the message, loop completion steps, unlock.
    ''' </summary>
    Public Sub RtsMsg_State_Of_Output_Channels(ByVal ResportedDisturbanceState1 As OutputChannelDisturbanceState,
                                               ByVal ResportedDisturbanceStateN As OutputChannelDisturbanceState)

        Dim DoReturn As Boolean

        RtsBase.RtsLock(RtsBusy)

        RtsMsg_State_Of_Output_Channels_In_S_SCI_IO_Receive(DoReturn,
                                                            ResportedDisturbanceState1,
                                                            ResportedDisturbanceStateN)

        DoReturn = True
        While DoReturn
            RtsRunToCompletion(DoReturn)
        End While

        RtsBase.RtsUnlock(RtsBusy)


    End Sub

#Region "S_SCI_IO_Receive"
    ''' <summary>
    ''' The message reaches the regions only while the top level is in the composite state;
    ''' otherwise RetValue is False and the message has no effect.
    ''' </summary>
    Private Sub RtsMsg_State_Of_Input_Channels_In_S_SCI_IO_Receive(ByRef RetValue As Boolean,
                                                                   ByVal ResportedInputState1 As InputChannelState,
                                                                   ByVal ResportedInputStateN As InputChannelState)

        If (RtsCurrent_S_SCI_IO_Receive = RtsS_SCI_IO_Receive_States.RtsS_SCI_IO_Receive_States_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES) Then

            RtsMsg_State_Of_Input_Channels_In_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES(RetValue,
                                                                                        ResportedInputState1,
                                                                                        ResportedInputStateN)
            If RetValue Then
                RetValue = True
                Return
            End If

        End If

        RetValue = False

    End Sub

    ''' <summary>
    ''' ORs the input region's result into RetValue, which arrives False from the public handler, so
    ''' the result is True only when a report combination matched.
    ''' </summary>
    Private Sub RtsMsg_State_Of_Input_Channels_In_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean,
                                                                                            ByVal ResportedInputState1 As InputChannelState,
                                                                                            ByVal ResportedInputStateN As InputChannelState)

        Dim RetValueRtsMsg_State_Of_Input_Channels_In_RECEIVING_INPUT_CHANNEL_STATES As Boolean = False

        RtsMsg_State_Of_Input_Channels_In_RECEIVING_INPUT_CHANNEL_STATES(RetValueRtsMsg_State_Of_Input_Channels_In_RECEIVING_INPUT_CHANNEL_STATES,
                                                                         ResportedInputState1,
                                                                         ResportedInputStateN)
        RetValue = RetValue Or RetValueRtsMsg_State_Of_Input_Channels_In_RECEIVING_INPUT_CHANNEL_STATES

        If RetValue Then
            Return
        End If

        RetValue = False

    End Sub

    ''' <summary>
    ''' In the report leaf, the pair of channel states is checked against all nine combinations of
    ''' Disturbed, Switched_On and Switched_Off. The first match notifies its own transition id,
    ''' writes both enum names to the ports and returns True without leaving the leaf. A pair that
    ''' matches none of them returns False and leaves the ports unchanged.
    ''' </summary>
    Private Sub RtsMsg_State_Of_Input_Channels_In_RECEIVING_INPUT_CHANNEL_STATES(ByRef RetValue As Boolean,
                                                                                ByVal ResportedInputState1 As InputChannelState,
                                                                                ByVal ResportedInputStateN As InputChannelState)

        If (RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES = RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States.RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States_RECEIVING_INPUT_CHANNEL_REPORTS) Then

            ' Example: channel 1 Disturbed with channel N Switched_On writes "Disturbed" to d71out
            ' and "Switched_On" to d72out.
            If ((ResportedInputState1 = InputChannelState.Disturbed) And (ResportedInputStateN = InputChannelState.Switched_On)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "97c4d58d-a656-48b7-ae16-b68250bae288", 0, SimPrimitives.NullString)
                d71out_Reported_Input_Channel_State1.SetValue("Disturbed")
                d72out_Reported_Input_Channel_StateN.SetValue("Switched_On")
                RetValue = True
                Return
            End If

            If ((ResportedInputState1 = InputChannelState.Disturbed) And (ResportedInputStateN = InputChannelState.Switched_Off)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "6e2279e4-47cf-4040-9694-c91e4943a1fd", 0, SimPrimitives.NullString)
                d71out_Reported_Input_Channel_State1.SetValue("Disturbed")
                d72out_Reported_Input_Channel_StateN.SetValue("Switched_Off")
                RetValue = True
                Return
            End If

            If ((ResportedInputState1 = InputChannelState.Switched_On) And (ResportedInputStateN = InputChannelState.Disturbed)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "b8a700a3-b3b1-420d-a22e-95d317daa7a9", 0, SimPrimitives.NullString)
                d71out_Reported_Input_Channel_State1.SetValue("Switched_On")
                d72out_Reported_Input_Channel_StateN.SetValue("Disturbed")
                RetValue = True
                Return
            End If

            If ((ResportedInputState1 = InputChannelState.Switched_Off) And (ResportedInputStateN = InputChannelState.Disturbed)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "0b447eed-f505-4fb1-8366-e08d563c7bf2", 0, SimPrimitives.NullString)
                d71out_Reported_Input_Channel_State1.SetValue("Switched_Off")
                d72out_Reported_Input_Channel_StateN.SetValue("Disturbed")
                RetValue = True
                Return
            End If

            If ((ResportedInputState1 = InputChannelState.Switched_On) And (ResportedInputStateN = InputChannelState.Switched_Off)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "261b2b80-2270-4835-964f-952d99b75bb7", 0, SimPrimitives.NullString)
                d71out_Reported_Input_Channel_State1.SetValue("Switched_On")
                d72out_Reported_Input_Channel_StateN.SetValue("Switched_Off")
                RetValue = True
                Return
            End If

            If ((ResportedInputState1 = InputChannelState.Switched_Off) And (ResportedInputStateN = InputChannelState.Switched_On)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "8254fe40-f6a3-4e91-8d6a-9736539a3d77", 0, SimPrimitives.NullString)
                d71out_Reported_Input_Channel_State1.SetValue("Switched_Off")
                d72out_Reported_Input_Channel_StateN.SetValue("Switched_On")
                RetValue = True
                Return
            End If

            ' The equal pairs are tested after all the mixed pairs. Because each pair can match
            ' only one test, this order does not change the result.
            If ((ResportedInputState1 = InputChannelState.Disturbed) And (ResportedInputStateN = InputChannelState.Disturbed)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "d9601d60-bcbf-49fc-9189-486d8de85423", 0, SimPrimitives.NullString)
                d71out_Reported_Input_Channel_State1.SetValue("Disturbed")
                d72out_Reported_Input_Channel_StateN.SetValue("Disturbed")
                RetValue = True
                Return
            End If

            If ((ResportedInputState1 = InputChannelState.Switched_Off) And (ResportedInputStateN = InputChannelState.Switched_Off)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "0189cc90-b5eb-498b-95dd-e5dbd1979c64", 0, SimPrimitives.NullString)
                d71out_Reported_Input_Channel_State1.SetValue("Switched_Off")
                d72out_Reported_Input_Channel_StateN.SetValue("Switched_Off")
                RetValue = True
                Return
            End If

            If ((ResportedInputState1 = InputChannelState.Switched_On) And (ResportedInputStateN = InputChannelState.Switched_On)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "7ddf71ef-4d7c-40a3-b343-b3b09b83b821", 0, SimPrimitives.NullString)
                d71out_Reported_Input_Channel_State1.SetValue("Switched_On")
                d72out_Reported_Input_Channel_StateN.SetValue("Switched_On")
                RetValue = True
                Return
            End If

        End If

        RetValue = False

    End Sub

    ''' <summary>
    ''' Same gate as the input path: outside the composite state the report is ignored and RetValue
    ''' is False.
    ''' </summary>
    Private Sub RtsMsg_State_Of_Output_Channels_In_S_SCI_IO_Receive(ByRef RetValue As Boolean,
                                                                    ByVal ResportedDisturbanceState1 As OutputChannelDisturbanceState,
                                                                    ByVal ResportedDisturbanceStateN As OutputChannelDisturbanceState)

        If (RtsCurrent_S_SCI_IO_Receive = RtsS_SCI_IO_Receive_States.RtsS_SCI_IO_Receive_States_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES) Then

            RtsMsg_State_Of_Output_Channels_In_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES(RetValue,
                                                                                         ResportedDisturbanceState1,
                                                                                         ResportedDisturbanceStateN)
            If RetValue Then
                RetValue = True
                Return
            End If

        End If

        RetValue = False

    End Sub

    ''' <summary>
    ''' ORs the output region's result into RetValue, which arrives False, in the same way as the
    ''' input path.
    ''' </summary>
    Private Sub RtsMsg_State_Of_Output_Channels_In_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean,
                                                                                            ByVal ResportedDisturbanceState1 As OutputChannelDisturbanceState,
                                                                                            ByVal ResportedDisturbanceStateN As OutputChannelDisturbanceState)

        Dim RetValueRtsMsg_State_Of_Output_Channels_In_RECEIVING_OUTPUT_CHANNEL_STATES As Boolean = False

        RtsMsg_State_Of_Output_Channels_In_RECEIVING_OUTPUT_CHANNEL_STATES(RetValueRtsMsg_State_Of_Output_Channels_In_RECEIVING_OUTPUT_CHANNEL_STATES,
                                                                           ResportedDisturbanceState1,
                                                                           ResportedDisturbanceStateN)
        RetValue = RetValue Or RetValueRtsMsg_State_Of_Output_Channels_In_RECEIVING_OUTPUT_CHANNEL_STATES

        If RetValue Then
            Return
        End If

        RetValue = False

    End Sub

    ''' <summary>
    ''' Checks the four combinations of Physically_Disturbed and Not_Physically_Disturbed. Each
    ''' match notifies, writes both names and returns True without changing state. Any other pair
    ''' returns False and leaves the ports as they were.
    ''' </summary>
    Private Sub RtsMsg_State_Of_Output_Channels_In_RECEIVING_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean,
                                                                                  ByVal ResportedDisturbanceState1 As OutputChannelDisturbanceState,
                                                                                  ByVal ResportedDisturbanceStateN As OutputChannelDisturbanceState)

        If (RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES = RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States.RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States_RECEIVING_OUTPUT_CHANNEL_REPORTS) Then

            If ((ResportedDisturbanceState1 = OutputChannelDisturbanceState.Not_Physically_Disturbed) And (ResportedDisturbanceStateN = OutputChannelDisturbanceState.Not_Physically_Disturbed)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "d46f3409-6fe6-47d1-a5f2-247aec5b1e93", 0, SimPrimitives.NullString)
                d91out_Reported_Output_Channel_Disturbance_State1.SetValue("Not_Physically_Disturbed")
                d92out_Reported_Output_Channel_Disturbance_StateN.SetValue("Not_Physically_Disturbed")
                RetValue = True
                Return
            End If

            ' Example: channel 1 Physically_Disturbed with channel N Not_Physically_Disturbed
            ' writes "Physically_Disturbed" to d91out and "Not_Physically_Disturbed" to d92out.
            If ((ResportedDisturbanceState1 = OutputChannelDisturbanceState.Physically_Disturbed) And (ResportedDisturbanceStateN = OutputChannelDisturbanceState.Not_Physically_Disturbed)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "18833cb3-9a82-45c3-8f86-c72b9a2adc9c", 0, SimPrimitives.NullString)
                d91out_Reported_Output_Channel_Disturbance_State1.SetValue("Physically_Disturbed")
                d92out_Reported_Output_Channel_Disturbance_StateN.SetValue("Not_Physically_Disturbed")
                RetValue = True
                Return
            End If

            If ((ResportedDisturbanceState1 = OutputChannelDisturbanceState.Not_Physically_Disturbed) And (ResportedDisturbanceStateN = OutputChannelDisturbanceState.Physically_Disturbed)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "24d3df6c-5db7-49f1-8a3a-f00ae6824ceb", 0, SimPrimitives.NullString)
                d91out_Reported_Output_Channel_Disturbance_State1.SetValue("Not_Physically_Disturbed")
                d92out_Reported_Output_Channel_Disturbance_StateN.SetValue("Physically_Disturbed")
                RetValue = True
                Return
            End If

            If ((ResportedDisturbanceState1 = OutputChannelDisturbanceState.Physically_Disturbed) And (ResportedDisturbanceStateN = OutputChannelDisturbanceState.Physically_Disturbed)) Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyTransition, "98b6979a-9a2c-483d-a761-973c15bb8efb", 0, SimPrimitives.NullString)
                d91out_Reported_Output_Channel_Disturbance_State1.SetValue("Physically_Disturbed")
                d92out_Reported_Output_Channel_Disturbance_StateN.SetValue("Physically_Disturbed")
                RetValue = True
                Return
            End If

        End If

        RetValue = False

    End Sub

#Region "S_SCI_IO"
    ''' <summary>
    ''' Records the composite id, exits the active leaf of each region, then marks each region
    ''' NotIn. The top-level field is left as it is, because its only caller is followed at once by
    ''' a default re-entry that sets it again.
    ''' </summary>
    Private Sub RtsExitSSOf_RECEIVING_INPUT_AND_OUTPUT_CHANNEL_STATES()

        If Not OperatedStates.Contains("19792dd9-1c1c-4897-95a9-4bce1d31167c|") Then
            OperatedStates = OperatedStates & "19792dd9-1c1c-4897-95a9-4bce1d31167c|"
        End If

        Select Case (RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES)

            Case (RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States.RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States_RECEIVING_INPUT_CHANNEL_REPORTS)
                RtsExit_RECEIVING_INPUT_CHANNEL_REPORTS()

        End Select

        ' The region is set to NotIn only after its leaf has exited, so that exit still sees the
        ' leaf as active and sends its notification.
        RtsCurrent_RECEIVING_INPUT_CHANNEL_STATES = RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States.RtsS_SCI_IO_ReceiveRECEIVING_INPUT_CHANNEL_STATES_States_NotIn_RECEIVING_INPUT_CHANNEL_STATES
        Select Case (RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES)

            Case (RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States.RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States_RECEIVING_OUTPUT_CHANNEL_REPORTS)
                RtsExit_RECEIVING_OUTPUT_CHANNEL_REPORTS()

        End Select

        RtsCurrent_RECEIVING_OUTPUT_CHANNEL_STATES = RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States.RtsS_SCI_IO_ReceiveRECEIVING_OUTPUT_CHANNEL_STATES_States_NotIn_RECEIVING_OUTPUT_CHANNEL_STATES

    End Sub

#End Region

    ''' <summary>
    ''' Exiting the input leaf has no action beyond recording its id for the current pass.
    ''' </summary>
    Private Sub RtsExitSSOf_RECEIVING_INPUT_CHANNEL_REPORTS()

        If Not OperatedStates.Contains("5feca8be-3bba-44e9-a8b1-b3648b2cd202|") Then
            OperatedStates = OperatedStates & "5feca8be-3bba-44e9-a8b1-b3648b2cd202|"
        End If

    End Sub

    ''' <summary>
    ''' Exiting the output leaf likewise only records its id.
    ''' </summary>
    Private Sub RtsExitSSOf_RECEIVING_OUTPUT_CHANNEL_REPORTS()

        If Not OperatedStates.Contains("ac20f50c-c56f-4b42-8f2a-dc3cd5e393dd|") Then
            OperatedStates = OperatedStates & "ac20f50c-c56f-4b42-8f2a-dc3cd5e393dd|"
        End If

    End Sub

#End Region

#Region "Framework Methods"

    ''' <summary>
    ''' Simulation time from the last SMStep; it is Nothing until the first step.
    ''' </summary>
    Private CurrentTime As SMSupport.Time

    ''' <summary>
    ''' Stores the time and always returns the same TTL of 10000 in SMSupport.Duration units; this
    ''' step schedules no timed behaviour.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)

        Dim DefaultTTL As SMSupport.Duration = 10000

        CurrentTime = NewCurrentTime
        TTL = DefaultTTL

    End Sub

#Region "Console Window"
    ''' <summary>
    ''' False until the first SMQueueStep has driven the machine out of NotIn.
    ''' </summary>
    Private SMStarted As Boolean
    Private Const TickDivider As Single = 0.05
    ''' <summary>
    ''' The first call runs completion steps until the composite and both leaves are entered. This
    ''' has to happen before dispatch, because both message paths ignore reports while the top level
    ''' is NotIn. Each call then dispatches every queued message, updates the time, and evaluates
    ''' change events last, so those events see the state after the step's messages.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)

        If Not SMStarted Then
            Dim DoReturn As Boolean = True
            While (DoReturn)
                RtsRunToCompletion(DoReturn)
            End While
            SMStarted = True
        End If

        GetQueue().DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)

        RunChangeEvents()

    End Sub

    ''' <summary>
    ''' The trigger value from the previous RunChangeEvents call, used for edge detection.
    ''' </summary>
    Private ChgFlgLast1 As Boolean
    ''' <summary>
    ''' Rising-edge flag: RunChangeEvents sets it, RtsRunToCompletion reads it through SenseTrigger,
    ''' and it is cleared at the end of every RunChangeEvents call.
    ''' </summary>
    Private ChgFlg1 As Boolean

    ''' <summary>
    ''' The trigger is True when the latched connection state is one of four listed strings.
    ''' Example: with a latched value outside the list last step and "SUSPENDED" now, TriggerValue
    ''' is True and ChgFlgLast1 is False, so ChgFlg1 is True. The composite is then exited and
    ''' re-entered and all ports show "Unknown". If the value is still "SUSPENDED" on the next step,
    ''' there is no edge and nothing resets.
    ''' </summary>
    Public Sub RunChangeEvents()

        Dim DoReturn As Boolean = False

        Dim TriggerValue As Boolean = (((d50in_PDI_Connection_State.GetLatchedValue = "DISCONNECTED") Or (d50in_PDI_Connection_State.GetLatchedValue = "IMPERMISSIBLE")) Or (d50in_PDI_Connection_State.GetLatchedValue = "SUSPENDED")) Or (d50in_PDI_Connection_State.GetLatchedValue = "REQUESTED_NO_SCP")
        ChgFlg1 = EvalTrigger(TriggerValue, ChgFlgLast1)
        ' Cleared before each change-event completion step, so SenseTrigger only skips states
        ' touched during that step.
        OperatedStates = ""
        RtsRunToCompletion(DoReturn, True)
        ' The previous value is updated only after the completion step, so the edge is computed
        ' against the prior step's value.
        ChgFlgLast1 = TriggerValue

        ' Keeps going while the connection-state port's Decrement returns True. Each pass compares
        ' the trigger with the port masked and unmasked, and runs another change-event step only
        ' when ChgFlg1 is still set, the unmasked trigger is True and the masked one is False.
        While DecrementInPorts()
            MaskInPorts(True)

            Dim EvalNow As Boolean = (((d50in_PDI_Connection_State.GetLatchedValue = "DISCONNECTED") Or (d50in_PDI_Connection_State.GetLatchedValue = "IMPERMISSIBLE")) Or (d50in_PDI_Connection_State.GetLatchedValue = "SUSPENDED")) Or (d50in_PDI_Connection_State.GetLatchedValue = "REQUESTED_NO_SCP")
            MaskInPorts(False)
            Dim TheSame As Boolean = (((d50in_PDI_Connection_State.GetLatchedValue = "DISCONNECTED") Or (d50in_PDI_Connection_State.GetLatchedValue = "IMPERMISSIBLE")) Or (d50in_PDI_Connection_State.GetLatchedValue = "SUSPENDED")) Or (d50in_PDI_Connection_State.GetLatchedValue = "REQUESTED_NO_SCP")

            If ((ChgFlg1) And (TheSame) And (Not (EvalNow))) Then
                ChgFlg1 = True
                OperatedStates = ""
                RtsRunToCompletion(DoReturn, True)
            End If
        End While

        ' Clearing the flag here stops an edge from carrying into later steps; each step must
        ' detect its own rising edge again.
        ChgFlg1 = False

    End Sub

    ''' <summary>
    ''' Ids of states entered or exited during the current change-event step, each followed by "|".
    ''' </summary>
    Private OperatedStates As String = ""

    ''' <summary>
    ''' Returns True only when change events are active, ThisState is not yet listed in
    ''' OperatedStates, and ExprValue is True.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean

        SenseTrigger = False
        If (ChangeEventActive) Then
            If Not OperatedStates.Contains(ThisState & "|") Then
                If ExprValue Then SenseTrigger = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Rising-edge detector: it returns True only for the pair (True, False). Any other pair
    ''' returns False, including a value that stays True.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If (ExprValue And Not LastExprValue) Then EvalTrigger = True
    End Function

    ''' <summary>
    ''' ORs together the Decrement results of every input port; the connection-state port is the
    ''' only one listed.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean

        DecrementInPorts = False

        DecrementInPorts = DecrementInPorts Or d50in_PDI_Connection_State.Decrement()

    End Function

    ''' <summary>
    ''' Applies the same mask setting to every input port in the list.
    ''' </summary>
    Public Sub MaskInPorts(ByVal [What] As Boolean)

        d50in_PDI_Connection_State.Mask([What])

    End Sub

#End Region

    ''' <summary>
    ''' Queue that turns queued messages into calls to this class's public handlers.
    ''' </summary>
    Protected Class S_SCI_IO_ReceiveSMQueue
        Inherits SMSupport.SMQueue

        Public Sub New()

            MyBase.New()

        End Sub

        ''' <summary>
        ''' Converts Target to S_SCI_IO_Receive and records the sender before it looks at the id. Id
        ''' 62 is handled as an input-channel report and id 75 as an output-channel report; any
        ''' other id sets Sender and is then ignored.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)

            Dim Dst As S_SCI_IO_Receive
            Dst = Target
            Dst.Sender = Msg.GetSender()

            Select Case Msg.GetId()

                Case 62
                    Dim RcvMsg As Msg_State_Of_Input_Channels
                    RcvMsg = Msg
                    Dst.RtsMsg_State_Of_Input_Channels(RcvMsg.ResportedInputState1, RcvMsg.ResportedInputStateN)

                Case 75
                    Dim RcvMsg As Msg_State_Of_Output_Channels
                    RcvMsg = Msg
                    Dst.RtsMsg_State_Of_Output_Channels(RcvMsg.ResportedDisturbanceState1, RcvMsg.ResportedDisturbanceStateN)

            End Select

        End Sub

    End Class

    ''' <summary>
    ''' Each instance owns its own queue, which SMQueueStep drains on every step.
    ''' </summary>
    Private TheQueue As New S_SCI_IO_ReceiveSMQueue

    ''' <summary>
    ''' The framework and SMQueueStep reach the queue through this method, so a subclass can supply
    ''' a different queue by overriding it.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue

        Return TheQueue

    End Function

#End Region

#Region "Object Creation Support"

#Region "Component Properties"

    ''' <summary>
    ''' Adds nothing to TypeConverterBase; all conversion behaviour comes from the base class.
    ''' </summary>
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase

    End Class

#End Region

#End Region

End Class
End Namespace

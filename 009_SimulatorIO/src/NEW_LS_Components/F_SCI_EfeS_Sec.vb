Imports SySimFWK
Imports SMSupport
Imports SimSupport
Imports SimSupport.SimPrimitives
Imports EULYNX_Profile.Data_Types

Namespace NEW_LS_Components

''' <summary>
''' Component F_SCI_EfeS_Sec
''' 
''' </summary>
<System.ComponentModel.ToolboxItem(False)>
Public Class F_SCI_EfeS_Sec
    Implements SMQueued

    '****************************************************************
    ' Runtime fields
    '****************************************************************
    ' Statechart runtime variables
    Private RtsCurrent_F_SCI_EfeS_Sec As RtsF_SCI_EfeS_Sec_States
    ''' <summary>
    ''' Meaningful only while the top state is ACTIVE; otherwise it holds NotIn_ACTIVE.
    ''' </summary>
    Private RtsCurrent_ACTIVE As RtsF_SCI_EfeS_SecACTIVE_States
    ''' <summary>
    ''' Meaningful only while in ACTIVE::ESTABLISHING; otherwise it holds NotIn_ESTABLISHING.
    ''' </summary>
    Private RtsCurrent_ESTABLISHING As RtsF_SCI_EfeS_SecESTABLISHING_States

    ''' <summary>
    ''' Taken by SMGInitialize and by every public trigger method for the whole transition and its
    ''' run-to-completion loop.
    ''' </summary>
    Private RtsBusy As RtsSemaphore
    ' Support for change events state trigger
    Private ChgFlgLast2 As Boolean
    ''' <summary>
    ''' ChgFlgLastN holds the input value at the end of the previous change-event pass. ChgFlgN is
    ''' the rising edge computed against it and is cleared again at the end of each pass.
    ''' </summary>
    Private ChgFlg2 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private Const TickDivider As Single = 0.05

    Private CurrentTime As Time
    ''' <summary>
    ''' A "|"-terminated list of state ids entered or exited since it was last cleared. SenseTrigger
    ''' refuses change events from any state listed here.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' False until the first SMQueueStep has attempted the initial transition.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Holds the sender of the most recently dispatched message.
    ''' </summary>
    Protected Sender As Object

    Private TheQueue As New F_SCI_EfeS_SecSMQueue()

    '****************************************************************
    ' SimCore
    '****************************************************************
    Private WithEvents SimCore As OSimDeviceCore

    '****************************************************************
    ' Ports
    '****************************************************************
    Protected p2inout As OInputOutputPort(Of EST_SCI_GEN)
    Protected D3in_Con_PDI_Version As OInputPort(Of String)
    Protected D4in_Con_Checksum_Data As OInputPort(Of String)
    Protected T20in_Protocol_Error As OInputPort(Of PulsedIn)
    Protected T21in_Formal_Telegram_Error As OInputPort(Of PulsedIn)
    Protected T22in_Content_Telegram_Error As OInputPort(Of PulsedIn)
    Protected d50out_PDI_Connection_State As OOutputPort(Of String)
    Protected T5in_SCP_Connection_Established As OInputPort(Of PulsedIn)
    Protected T10in_SCP_Connection_Terminated As OInputPort(Of PulsedIn)
    Protected T12out_Terminate_SCP_Connection As OOutputPort(Of PulsedOut)
    Protected D23in_Con_Checksum_Data_Used As OInputPort(Of Boolean)
    ''' <summary>
    ''' The version compared by the ESTABLISHING junction. cOp1_init sets it at start, and
    ''' Cd_PDI_Version_Check in READY_FOR_PDI replaces it.
    ''' </summary>
    Private Mem_PDI_Version As String
    Protected p1inout As OInputOutputPort(Of SCI_GEN)
    Protected p3inout As OInputOutputPort(Of F_SCI_Specific)

    ''' <summary>
    ''' Called once, from the initial transition. It copies the latched configured version so that a
    ''' later comparison has a value even before any version check has arrived.
    ''' </summary>
    Public Sub cOp1_init()
        ' Operator 1, in M.1920.8.
        ' seite 181:        9181:Start: CHECK FIXED PARAMETERS 
        Mem_PDI_Version = D3in_Con_PDI_Version.GetLatchedValue()

    End Sub

#Region "Statechart code"

    '****************************************************************
    ' Runtime code
    '****************************************************************
#Region "Run to completion methods for each state"

    ''' <summary>
    ''' Takes at most one transition per call and sets RetValue True if it did. The checks run in
    ''' the order listed and the first match wins. In ACTIVE, the SCP-terminated transition
    ''' (ChgFlg1) is taken ahead of the protocol and telegram errors (ChgFlg2, 3, 4) when several
    ''' flags are set at once.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim Id As String

        ' Code and transitions for state ACTIVE from composite state F_SCI_EfeS_Sec
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
            Id = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"
            ' When the SCP connection terminates in ACTIVE, only PDI_Connection_Closed is sent.
            ' Unlike the three error transitions below, no Msg_Reset_PDI goes out, and the target
            ' is the NO_SCP variant.
            If SenseTrigger(ChgFlg1, ChangeEventsActive, Id) Then
                                  ' SenseTrigger: if any ChgEvent was not yet executed in the active state
                                  '               and the transition event triggers and at least 1 variable whose value has changed
                ' Exit state ACTIVE
                ' Action for transition from state ACTIVE to state READY_FOR_PDI_NO_SCP 
                ' seite 182: Can happen when a protocol error, formal telegram or content telegram error is detected
                '            while the PDI is connected.
                ' seite 54: Only PDI Layer (SCI_PDI_Specific) is handling the occurrence of a telegram error itself 
                ' (see telegram error handler in state statemachine SCI_PDI_Specific).
                RtsExit_ACTIVE()
                ' Notify trace on transition end
                RtsNotify(Me, NotifyEnum.TransitionEnd, "742f0166-db0f-4c73-88db-1996b6f1f3a2", 0, NullString)
                ' Send symbol PDI_Connection_Closed
                p2inout.SendEvent(New PDI_Connection_Closed())
                ' Enter state READY_FOR_PDI_NO_SCP
                RtsEnter_READY_FOR_PDI_NO_SCP()
                RetValue = True
                Return
            End If


        End If

        ' Code and transitions for state ACTIVE from composite state F_SCI_EfeS_Sec
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
            Id = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"
            ' Protocol error in ACTIVE. Msg_Reset_PDI on p1inout goes out before
            ' PDI_Connection_Closed on p2inout, and both are sent before READY_FOR_PDI's entry
            ' sets the state output.
            If SenseTrigger(ChgFlg2, ChangeEventsActive, Id) Then
                                        ' SenseTrigger: if any ChgEvent was not yet executed in the active state
                                        '               and the transition event triggers and at least 1 variable whose value has changed
                ' Exit state ACTIVE
                ' Action for transition from state ACTIVE to state READY_FOR_PDI 
                RtsExit_ACTIVE()
                ' Notify trace on transition end
                RtsNotify(Me, NotifyEnum.TransitionEnd, "a19069bc-a83a-4b6a-8182-9c45e42e169f", 0, NullString)
                ' Send symbol Msg_Reset_PDI
                Me.p1inout.SendEvent(New Msg_Reset_PDI(ResetReason.ProtocolError))
                ' Send symbol PDI_Connection_Closed
                p2inout.SendEvent(New PDI_Connection_Closed())
                ' Enter state READY_FOR_PDI
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If


        End If

        ' Code and transitions for state ACTIVE from composite state F_SCI_EfeS_Sec
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
            Id = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"
            ' Same sequence as the protocol error, with ResetReason.FormalTelegramError.
            If SenseTrigger(ChgFlg3, ChangeEventsActive, Id) Then
                                        ' SenseTrigger: if any ChgEvent was not yet executed in the active state
                                        '               and the transition event triggers and at least 1 variable whose value has changed
                ' Exit state ACTIVE
                ' Action for transition from state ACTIVE to state READY_FOR_PDI 
                RtsExit_ACTIVE()
                ' Notify trace on transition end
                RtsNotify(Me, NotifyEnum.TransitionEnd, "625f267b-e1d5-4baf-bd34-bd7cd77ecbe3", 0, NullString)
                ' Send symbol Msg_Reset_PDI
                Me.p1inout.SendEvent(New Msg_Reset_PDI(ResetReason.FormalTelegramError))
                ' Send symbol PDI_Connection_Closed
                p2inout.SendEvent(New PDI_Connection_Closed())
                ' Enter state READY_FOR_PDI
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If


        End If

        ' Code and transitions for state ACTIVE from composite state F_SCI_EfeS_Sec
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
            Id = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"
            ' Same sequence as the protocol error, with ResetReason.ContentTelegramError.
            If SenseTrigger(ChgFlg4, ChangeEventsActive, Id) Then
                                        ' SenseTrigger: if any ChgEvent was not yet executed in the active state
                                        '               and the transition event triggers and at least 1 variable whose value has changed
                ' Exit state ACTIVE
                ' Action for transition from state ACTIVE to state READY_FOR_PDI 
                RtsExit_ACTIVE()
                ' Notify trace on transition end
                RtsNotify(Me, NotifyEnum.TransitionEnd, "990ea904-c48b-4217-89d9-0f2111b007ce", 0, NullString)
                ' Send symbol Msg_Reset_PDI
                Me.p1inout.SendEvent(New Msg_Reset_PDI(ResetReason.ContentTelegramError))
                ' Send symbol PDI_Connection_Closed
                p2inout.SendEvent(New PDI_Connection_Closed())
                ' Enter state READY_FOR_PDI
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If


        End If

        ' Initial transition, taken once from the NotIn state set by SMGInitialize. It does not go
        ' through SenseTrigger, so it fires on the first run-to-completion call whether or not
        ' change events are active.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NotIn_F_SCI_EfeS_Sec Then
            ' F_SCI_EfeS_Sec is the default state of the state machine, do transition code
            ' Transition from default of F_SCI_EfeS_Sec to state NOT_READY_FOR_PDI_NO_SCP 
            ' seite 182:       Important sync of POWER ON to 8.404 (switch on is done while SCI & SCP is
            ' seite 182:               powered on).
            Id = "34a063bd-6cc8-4705-b822-38a697b5a9ca"
            ' Notify state entry
            RtsNotify(Me, NotifyEnum.StateEnter, "34a063bd-6cc8-4705-b822-38a697b5a9ca", 0, NullString)
            ' Notify state exit
            RtsNotify(Me, NotifyEnum.StateExit, "34a063bd-6cc8-4705-b822-38a697b5a9ca", 0, NullString)
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "aaf24e4f-6a3d-4ca0-a436-25eb213ab353", 0, NullString)
            ' Latches the configured PDI version before the first state is entered. This value is
            ' what the ESTABLISHING junction compares against until a version check replaces it.
            cOp1_init()
            ' Enter state NOT_READY_FOR_PDI_NO_SCP
            RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
            RetValue = True
            Return
        End If

        ' SCP termination (ChgFlg5) moves NOT_READY_FOR_PDI to its NO_SCP variant.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI Then
            Id = "d0ac6499-0795-4a81-aac7-695f2bd8671e"
            If SenseTrigger(ChgFlg5, ChangeEventsActive, Id) Then
                              ' SenseTrigger: if any ChgEvent was not yet executed in the active state
                              '               and the transition event triggers and at least 1 variable whose value has changed
                ' Exit state NOT_READY_FOR_PDI
                ' Exit second level states of composite state F_SCI_EfeS_Sec
                ' Exit NOT_READY_FOR_PDI
                ' Action for transition from state NOT_READY_FOR_PDI to state NOT_READY_FOR_PDI_NO_SCP 
                RtsExit_NOT_READY_FOR_PDI()
                ' Notify trace on transition end
                RtsNotify(Me, NotifyEnum.TransitionEnd, "05427b45-afc0-49cd-9e88-7d10e7a9a0dd", 0, NullString)
                ' Enter state NOT_READY_FOR_PDI_NO_SCP
                RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
                RetValue = True
                Return
            End If


        End If

        ' SCP established (ChgFlg6) moves back to NOT_READY_FOR_PDI.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP Then
            Id = "42606dab-58fb-43b2-8c6d-5940edcc3dda"
            If SenseTrigger(ChgFlg6, ChangeEventsActive, Id) Then
                                          ' SenseTrigger: if any ChgEvent was not yet executed in the active state
                                          '               and the transition event triggers and at least 1 variable whose value has changed
                ' Exit state NOT_READY_FOR_PDI_NO_SCP
                ' Exit second level states of composite state F_SCI_EfeS_Sec
                ' Exit NOT_READY_FOR_PDI_NO_SCP
                ' Action for transition from state NOT_READY_FOR_PDI_NO_SCP to state NOT_READY_FOR_PDI 
                RtsExit_NOT_READY_FOR_PDI_NO_SCP()
                ' Notify trace on transition end
                RtsNotify(Me, NotifyEnum.TransitionEnd, "b41385a1-cb24-4766-b767-e82cd6274785", 0, NullString)
                ' Enter state NOT_READY_FOR_PDI
                RtsEnter_NOT_READY_FOR_PDI()
                RetValue = True
                Return
            End If


        End If

        ' SCP termination (ChgFlg7) moves READY_FOR_PDI to its NO_SCP variant.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI Then
            Id = "7d9586c7-d170-4d6e-8126-65f5bc706506"
            If SenseTrigger(ChgFlg7, ChangeEventsActive, Id) Then
                                  ' SenseTrigger: if any ChgEvent was not yet executed in the active state
                                  '               and the transition event triggers and at least 1 variable whose value has changed
                ' Exit state READY_FOR_PDI
                ' Exit second level states of composite state F_SCI_EfeS_Sec
                ' Exit READY_FOR_PDI
                ' Action for transition from state READY_FOR_PDI to state READY_FOR_PDI_NO_SCP 
                RtsExit_READY_FOR_PDI()
                ' Notify trace on transition end
                RtsNotify(Me, NotifyEnum.TransitionEnd, "10a79e5b-4955-4444-8fc6-8386eb6d9760", 0, NullString)
                ' Enter state READY_FOR_PDI_NO_SCP
                RtsEnter_READY_FOR_PDI_NO_SCP()
                RetValue = True
                Return
            End If


        End If

        ' SCP established (ChgFlg8) moves back to READY_FOR_PDI.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP Then
            Id = "5020d939-d5ce-463d-bede-1b9945f73ed2"
            If SenseTrigger(ChgFlg8, ChangeEventsActive, Id) Then
                                          ' SenseTrigger: if any ChgEvent was not yet executed in the active state
                                          '               and the transition event triggers and at least 1 variable whose value has changed
                ' Exit state READY_FOR_PDI_NO_SCP
                ' Exit second level states of composite state F_SCI_EfeS_Sec
                ' Exit READY_FOR_PDI_NO_SCP
                ' Action for transition from state READY_FOR_PDI_NO_SCP to state READY_FOR_PDI 
                RtsExit_READY_FOR_PDI_NO_SCP()
                ' Notify trace on transition end
                RtsNotify(Me, NotifyEnum.TransitionEnd, "e77f4550-750b-4bcc-bbaa-ba5c1a2d981a", 0, NullString)
                ' Enter state READY_FOR_PDI
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If


        End If

        ' SCP termination while SUSPENDED goes to NOT_READY_FOR_PDI_NO_SCP without any output
        ' message.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED Then
            Id = "19e3cba6-a28d-4995-a341-c70f948e1f3a"
                    ' Code and transitions from state SUSPENDED
            If SenseTrigger(ChgFlg9, ChangeEventsActive, Id) Then
                    ' SenseTrigger: if any ChgEvent was not yet executed in the active state
                    '               and the transition event triggers and at least 1 variable whose value has changed
                ' Exit state SUSPENDED
                ' Exit second level states of composite state F_SCI_EfeS_Sec
                ' Exit SUSPENDED
                ' Action for transition from state SUSPENDED to state NOT_READY_FOR_PDI_NO_SCP 
                RtsExit_SUSPENDED()
                ' Notify trace on transition end
                RtsNotify(Me, NotifyEnum.TransitionEnd, "3fd4b106-c401-415d-87c0-c15c95350b52", 0, NullString)
                ' Enter state NOT_READY_FOR_PDI_NO_SCP
                RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
                RetValue = True
                Return
            End If


        End If

        ' No transition matched. Callers that loop on RetValue stop here.
        RetValue = False
    End Sub
#End Region

    ''' <summary>
    ''' Sets the model id, registers the instance, and puts all three state variables to NotIn, so
    ''' the first run-to-completion takes the initial transition. No state is entered here and no
    ''' output is set.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        ' F_SCI_EfeS_Sec statechart initial entry actions
        ' Initialize SimCalc
        SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")

        SimPrimitives.SimInitialize()

        '****************************************************************
        ' Start statechart code
        '****************************************************************
        ' Initialize Rts
        ' Set all debug flags extern
        ' Register instance
        CurrentTime = Nothing
        ' Registers the attribute delegates, through which the framework reads and writes the
        ' state variables by name.
        SimPrimitives.RtsNotifySynchronous(Me, NotifyEnum.Register, "f08f6060-1bb8-4cc2-86f2-92124ca69497", 0, NullString, New SimPrimitives.DInjectEvent(AddressOf RtsInjectEvent), New SimPrimitives.DGetAttribute(AddressOf RtsGetAttributeValue), New SimPrimitives.DSetAttribute(AddressOf RtsSetAttributeValue))

        'Init synchronization
        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        ' The state variables are reset while RtsBusy is held, the same semaphore the trigger
        ' methods take.
        SMSupport.RtsBase.RtsLock(RtsBusy)

        ' Set current state based upon SingleStep
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NotIn_F_SCI_EfeS_Sec
        RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_NotIn_ACTIVE
        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_NotIn_ESTABLISHING

        SMSupport.RtsBase.RtsUnlock(RtsBusy)
        '****************************************************************
        ' Stop statechart code
        '****************************************************************

    End Sub

    ''' <summary>
    ''' Only unregisters. The state variables and ports keep their values.
    ''' </summary>
    Public Sub SMGTerminate()
        ' F_SCI_EfeS_Sec statechart exit actions
        ' Unregister instance
        SimPrimitives.RtsUnregister(Me)
    End Sub

#Region "Enter state methods"
    ' Enter state methods

    Private Sub RtsEnter_ACTIVE()
        ' Entering substates of state ACTIVE

        ' Notify state entry
        ' Notify entering state ACTIVE
        If (Not OperatedStates.Contains("a18ccae4-b6fc-454c-b859-0d51f9c1995b|")) Then OperatedStates &= "a18ccae4-b6fc-454c-b859-0d51f9c1995b|"
        ' Unlike the other top-level states, entering ACTIVE does not write
        ' d50out_PDI_Connection_State. The output changes only when an ESTABLISHING substate or
        ' ESTABLISHED is entered.
        RtsNotify(Me, NotifyEnum.StateEnter, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, NullString)
        SimCore.EnterState("a18ccae4-b6fc-454c-b859-0d51f9c1995b", "ACTIVE")
        ' Enter methods set the current-state variable, but exit methods do not clear it; the next
        ' enter overwrites it.
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE
    End Sub

    Private Sub RtsEnter_NOT_READY_FOR_PDI()
        ' Entering substates of state NOT_READY_FOR_PDI

        ' Notify state entry
        ' Notify entering state NOT_READY_FOR_PDI
        If (Not OperatedStates.Contains("d0ac6499-0795-4a81-aac7-695f2bd8671e|")) Then OperatedStates &= "d0ac6499-0795-4a81-aac7-695f2bd8671e|"
        RtsNotify(Me, NotifyEnum.StateEnter, "d0ac6499-0795-4a81-aac7-695f2bd8671e", 0, NullString)
        SimCore.EnterState("d0ac6499-0795-4a81-aac7-695f2bd8671e", "NOT_READY_FOR_PDI")
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI
        ' d50out_PDI_Connection_State carries the state name as plain text. These literal names
        ' are the only values written to it.
        d50out_PDI_Connection_State.SetValue("NOT_READY_FOR_PDI")

        ' Pupulate Output area
    End Sub

    Private Sub RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
        ' Entering substates of state NOT_READY_FOR_PDI_NO_SCP

        ' Notify state entry
        ' Notify entering state NOT_READY_FOR_PDI_NO_SCP
        If (Not OperatedStates.Contains("42606dab-58fb-43b2-8c6d-5940edcc3dda|")) Then OperatedStates &= "42606dab-58fb-43b2-8c6d-5940edcc3dda|"
        RtsNotify(Me, NotifyEnum.StateEnter, "42606dab-58fb-43b2-8c6d-5940edcc3dda", 0, NullString)
        SimCore.EnterState("42606dab-58fb-43b2-8c6d-5940edcc3dda", "NOT_READY_FOR_PDI_NO_SCP")
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP
        d50out_PDI_Connection_State.SetValue("NOT_READY_FOR_PDI_NO_SCP")

        ' Pupulate Output area
    End Sub

    Private Sub RtsEnter_READY_FOR_PDI()
        ' Entering substates of state READY_FOR_PDI

        ' Notify state entry
        ' Notify entering state READY_FOR_PDI
        If (Not OperatedStates.Contains("7d9586c7-d170-4d6e-8126-65f5bc706506|")) Then OperatedStates &= "7d9586c7-d170-4d6e-8126-65f5bc706506|"
        RtsNotify(Me, NotifyEnum.StateEnter, "7d9586c7-d170-4d6e-8126-65f5bc706506", 0, NullString)
        SimCore.EnterState("7d9586c7-d170-4d6e-8126-65f5bc706506", "READY_FOR_PDI")
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI
        d50out_PDI_Connection_State.SetValue("READY_FOR_PDI")

        ' Pupulate Output area
    End Sub

    Private Sub RtsEnter_READY_FOR_PDI_NO_SCP()
        ' Entering substates of state READY_FOR_PDI_NO_SCP

        ' Notify state entry
        ' Notify entering state READY_FOR_PDI_NO_SCP
        If (Not OperatedStates.Contains("5020d939-d5ce-463d-bede-1b9945f73ed2|")) Then OperatedStates &= "5020d939-d5ce-463d-bede-1b9945f73ed2|"
        RtsNotify(Me, NotifyEnum.StateEnter, "5020d939-d5ce-463d-bede-1b9945f73ed2", 0, NullString)
        SimCore.EnterState("5020d939-d5ce-463d-bede-1b9945f73ed2", "READY_FOR_PDI_NO_SCP")
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP
        d50out_PDI_Connection_State.SetValue("READY_FOR_PDI_NO_SCP")

        ' Pupulate Output area
    End Sub

    Private Sub RtsEnter_SUSPENDED()
        ' Entering substates of state SUSPENDED

        ' Notify state entry
        ' Notify entering state SUSPENDED
        If (Not OperatedStates.Contains("19e3cba6-a28d-4995-a341-c70f948e1f3a|")) Then OperatedStates &= "19e3cba6-a28d-4995-a341-c70f948e1f3a|"
        RtsNotify(Me, NotifyEnum.StateEnter, "19e3cba6-a28d-4995-a341-c70f948e1f3a", 0, NullString)
        SimCore.EnterState("19e3cba6-a28d-4995-a341-c70f948e1f3a", "SUSPENDED")
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED
        ' SUSPENDED's entry sets the state output, then sends PDI_Released_For_Maintenance on
        ' p2inout. Because this is an entry action, every way into SUSPENDED sends it. The
        ' not-ready and version-check transitions send Msg_PDI_Not_Available before it.
        d50out_PDI_Connection_State.SetValue("SUSPENDED")

        ' Pupulate Output area
        ' Send symbol to the defined port
        Me.p2inout.SendEvent(New PDI_Released_For_Maintenance())
    End Sub

#Region "Composite state ACTIVE"

    Private Sub RtsEnter_ESTABLISHING()
        ' Entering substates of state ESTABLISHING

        ' Notify state entry
        ' Notify entering state ESTABLISHING
        If (Not OperatedStates.Contains("934edf42-0231-4aa8-8619-acc8e372638d|")) Then OperatedStates &= "934edf42-0231-4aa8-8619-acc8e372638d|"
        RtsNotify(Me, NotifyEnum.StateEnter, "934edf42-0231-4aa8-8619-acc8e372638d", 0, NullString)
        ' ESTABLISHING itself writes no output. The junction in RtsDefault_ESTABLISHING picks the
        ' substate that does.
        SimCore.EnterState("934edf42-0231-4aa8-8619-acc8e372638d", "ACTIVE::ESTABLISHING")
        RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING
    End Sub

    Private Sub RtsEnter_ESTABLISHED()
        ' Entering substates of state ESTABLISHED

        ' Notify state entry
        ' Notify entering state ESTABLISHED
        If (Not OperatedStates.Contains("31dca9ac-8214-4192-aae9-ca4acdd441ba|")) Then OperatedStates &= "31dca9ac-8214-4192-aae9-ca4acdd441ba|"
        RtsNotify(Me, NotifyEnum.StateEnter, "31dca9ac-8214-4192-aae9-ca4acdd441ba", 0, NullString)
        SimCore.EnterState("31dca9ac-8214-4192-aae9-ca4acdd441ba", "ACTIVE::ESTABLISHED")
        RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED
        ' ESTABLISHED's entry sets the output, then sends PDI_Connection_Established on p2inout.
        ' The only way in is Status_Report_Completed while in SENDING_STATUS.
        d50out_PDI_Connection_State.SetValue("ESTABLISHED")

        ' Pupulate Output area
        ' Send symbol to the defined port
        p2inout.SendEvent(New PDI_Connection_Established())
    End Sub

#Region "Composite state ESTABLISHING"

    Private Sub RtsEnter_READY_FOR_INITIALISATION()
        ' Entering substates of state READY_FOR_INITIALISATION

        ' Notify state entry
        ' Notify entering state READY_FOR_INITIALISATION
        If (Not OperatedStates.Contains("06869a26-5c83-4188-9e40-7a9bfc6b1837|")) Then OperatedStates &= "06869a26-5c83-4188-9e40-7a9bfc6b1837|"
        RtsNotify(Me, NotifyEnum.StateEnter, "06869a26-5c83-4188-9e40-7a9bfc6b1837", 0, NullString)
        SimCore.EnterState("06869a26-5c83-4188-9e40-7a9bfc6b1837", "ACTIVE::ESTABLISHING::READY_FOR_INITIALISATION")
        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION
        d50out_PDI_Connection_State.SetValue("READY_FOR_INITIALISATION")

        ' Pupulate Output area
    End Sub

    Private Sub RtsEnter_SENDING_STATUS()
        ' Entering substates of state SENDING_STATUS

        ' Notify state entry
        ' Notify entering state SENDING_STATUS
        If (Not OperatedStates.Contains("201ad4bd-4e5f-4ede-8224-164d12195079|")) Then OperatedStates &= "201ad4bd-4e5f-4ede-8224-164d12195079|"
        RtsNotify(Me, NotifyEnum.StateEnter, "201ad4bd-4e5f-4ede-8224-164d12195079", 0, NullString)
        SimCore.EnterState("201ad4bd-4e5f-4ede-8224-164d12195079", "ACTIVE::ESTABLISHING::SENDING_STATUS")
        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS
        ' Entering SENDING_STATUS sends Start_Status_Report on p3inout. Msg_Start_Initialisation
        ' on p1inout is sent by the transition just before this entry, so it goes out first.
        d50out_PDI_Connection_State.SetValue("SENDING_STATUS")

        ' Pupulate Output area
        ' Send symbol to the defined port
        Me.p3inout.SendEvent(New Start_Status_Report())
    End Sub

    Private Sub RtsEnter_VERSION_UNEQUAL()
        ' Entering substates of state VERSION_UNEQUAL

        ' Notify state entry
        ' Notify entering state VERSION_UNEQUAL
        If (Not OperatedStates.Contains("09581792-b5ef-4212-a501-ba79efd84fb2|")) Then OperatedStates &= "09581792-b5ef-4212-a501-ba79efd84fb2|"
        RtsNotify(Me, NotifyEnum.StateEnter, "09581792-b5ef-4212-a501-ba79efd84fb2", 0, NullString)
        SimCore.EnterState("09581792-b5ef-4212-a501-ba79efd84fb2", "ACTIVE::ESTABLISHING::VERSION_UNEQUAL")
        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL
        ' VERSION_UNEQUAL has no transition of its own. It is left only when ACTIVE is left as a
        ' whole: by close, release, not-ready, SCP termination or one of the three errors.
        d50out_PDI_Connection_State.SetValue("VERSION_UNEQUAL")

        ' Pupulate Output area
    End Sub

#End Region

#End Region

#End Region

#Region "Exit state methods"
    ' Exit state methods

#Region "Composite state ACTIVE"
    ''' <summary>
    ''' Exit methods act only when their state is current, so calling one for an inactive state does
    ''' nothing. Exiting ACTIVE also exits its substate and sets RtsCurrent_ACTIVE to NotIn_ACTIVE.
    ''' </summary>
    Private Sub RtsExit_ACTIVE()
        ' Exiting state ACTIVE
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
            ' Notify state exit
            RtsNotify(Me, NotifyEnum.StateExit, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, NullString)

            ' Exit substates of state ACTIVE
            RtsExitSSOf_ACTIVE()
        End If
    End Sub
#End Region

    Private Sub RtsExit_NOT_READY_FOR_PDI()
        ' Exiting state NOT_READY_FOR_PDI
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI Then
            ' Notify state exit
            RtsNotify(Me, NotifyEnum.StateExit, "d0ac6499-0795-4a81-aac7-695f2bd8671e", 0, NullString)

            ' Exit substates of state NOT_READY_FOR_PDI
            RtsExitSSOf_NOT_READY_FOR_PDI()
        End If
    End Sub

    Private Sub RtsExit_NOT_READY_FOR_PDI_NO_SCP()
        ' Exiting state NOT_READY_FOR_PDI_NO_SCP
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP Then
            ' Notify state exit
            RtsNotify(Me, NotifyEnum.StateExit, "42606dab-58fb-43b2-8c6d-5940edcc3dda", 0, NullString)

            ' Exit substates of state NOT_READY_FOR_PDI_NO_SCP
            RtsExitSSOf_NOT_READY_FOR_PDI_NO_SCP()
        End If
    End Sub

    Private Sub RtsExit_READY_FOR_PDI()
        ' Exiting state READY_FOR_PDI
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI Then
            ' Notify state exit
            RtsNotify(Me, NotifyEnum.StateExit, "7d9586c7-d170-4d6e-8126-65f5bc706506", 0, NullString)

            ' Exit substates of state READY_FOR_PDI
            RtsExitSSOf_READY_FOR_PDI()
        End If
    End Sub

    Private Sub RtsExit_READY_FOR_PDI_NO_SCP()
        ' Exiting state READY_FOR_PDI_NO_SCP
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP Then
            ' Notify state exit
            RtsNotify(Me, NotifyEnum.StateExit, "5020d939-d5ce-463d-bede-1b9945f73ed2", 0, NullString)

            ' Exit substates of state READY_FOR_PDI_NO_SCP
            RtsExitSSOf_READY_FOR_PDI_NO_SCP()
        End If
    End Sub

    Private Sub RtsExit_SUSPENDED()
        ' Exiting state SUSPENDED
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED Then
            ' Notify state exit
            RtsNotify(Me, NotifyEnum.StateExit, "19e3cba6-a28d-4995-a341-c70f948e1f3a", 0, NullString)

            ' Exit substates of state SUSPENDED
            RtsExitSSOf_SUSPENDED()
        End If
    End Sub

#Region "Composite state ESTABLISHING"
    ''' <summary>
    ''' Exiting ESTABLISHING also exits its substate and sets RtsCurrent_ESTABLISHING to
    ''' NotIn_ESTABLISHING. RtsCurrent_ACTIVE keeps its value until the next enter.
    ''' </summary>
    Private Sub RtsExit_ESTABLISHING()
        ' Exiting state ESTABLISHING
        If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING Then
            ' Notify state exit
            RtsNotify(Me, NotifyEnum.StateExit, "934edf42-0231-4aa8-8619-acc8e372638d", 0, NullString)

            ' Exit substates of state ESTABLISHING
            RtsExitSSOf_ESTABLISHING()
        End If
    End Sub

    Private Sub RtsExit_ESTABLISHED()
        ' Exiting state ESTABLISHED
        If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED Then
            ' Notify state exit
            RtsNotify(Me, NotifyEnum.StateExit, "31dca9ac-8214-4192-aae9-ca4acdd441ba", 0, NullString)

            ' Exit substates of state ESTABLISHED
            RtsExitSSOf_ESTABLISHED()
        End If
    End Sub


    Private Sub RtsExit_READY_FOR_INITIALISATION()
        ' Exiting state READY_FOR_INITIALISATION
        If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION Then
            ' Notify state exit
            RtsNotify(Me, NotifyEnum.StateExit, "06869a26-5c83-4188-9e40-7a9bfc6b1837", 0, NullString)

            ' Exit substates of state READY_FOR_INITIALISATION
            RtsExitSSOf_READY_FOR_INITIALISATION()
        End If
    End Sub

    Private Sub RtsExit_SENDING_STATUS()
        ' Exiting state SENDING_STATUS
        If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS Then
            ' Notify state exit
            RtsNotify(Me, NotifyEnum.StateExit, "201ad4bd-4e5f-4ede-8224-164d12195079", 0, NullString)

            ' Exit substates of state SENDING_STATUS
            RtsExitSSOf_SENDING_STATUS()
        End If
    End Sub

    Private Sub RtsExit_VERSION_UNEQUAL()
        ' Exiting state VERSION_UNEQUAL
        If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL Then
            ' Notify state exit
            RtsNotify(Me, NotifyEnum.StateExit, "09581792-b5ef-4212-a501-ba79efd84fb2", 0, NullString)

            ' Exit substates of state VERSION_UNEQUAL
            RtsExitSSOf_VERSION_UNEQUAL()
        End If
    End Sub

#End Region

#End Region

#Region "Default transition code for composite states"
    ' Default transition code for composite states

#Region "Composite state ACTIVE"

    ''' <summary>
    ''' Default entry into ACTIVE. It enters ACTIVE, then descends into ESTABLISHING, whose junction
    ''' chooses the substate. Mem_PDI_Version must already hold the version to be checked.
    ''' </summary>
    Private Sub RtsDefault_ACTIVE()
        ' Notify state entry and exit for local entry action
        RtsNotify(Me, NotifyEnum.StateEnter, "e761b11d-6ec5-4998-8df8-73216310791b", 0, NullString)
        RtsNotify(Me, NotifyEnum.StateExit, "e761b11d-6ec5-4998-8df8-73216310791b", 0, NullString)
        RtsEnter_ACTIVE()

        ' Notify transition end
        RtsNotify(Me, NotifyEnum.TransitionEnd, "70b8c20e-1803-44f3-a14c-f571d3f0e315", 0, NullString)
        RtsDefault_ESTABLISHING()
    End Sub

#Region "Composite state ESTABLISHING"

    ''' <summary>
    ''' Junction at the start of ESTABLISHING. Its four conditions cover every combination of
    ''' version match and D23in_Con_Checksum_Data_Used. Version differs, checksum unused: "not
    ''' match" with "not applicable", then VERSION_UNEQUAL. Version differs, checksum used: "not
    ''' match" with the latched checksum, then VERSION_UNEQUAL. Version equal, checksum used:
    ''' "match" with the checksum, then READY_FOR_INITIALISATION. Version equal, checksum unused:
    ''' "match" with "not applicable", then READY_FOR_INITIALISATION. The version reported in the
    ''' message is always the latched D3in_Con_PDI_Version, not the stored Mem_PDI_Version.
    ''' </summary>
    Private Sub RtsDefault_ESTABLISHING()
        ' Notify state entry and exit for local entry action
        RtsNotify(Me, NotifyEnum.StateEnter, "388bfb0b-92b1-416c-af61-4e4d8912d08a", 0, NullString)
        RtsNotify(Me, NotifyEnum.StateExit, "388bfb0b-92b1-416c-af61-4e4d8912d08a", 0, NullString)
        ' VB And does not short-circuit, so each condition below reads both latched inputs. Each
        ' branch enters a substate and returns, so later conditions are not evaluated.
        RtsEnter_ESTABLISHING()

        ' Default of junction state Junction state
        ' Junction state on S.514
        If Mem_PDI_Version <> D3in_Con_PDI_Version.GetLatchedValue() And D23in_Con_Checksum_Data_Used.GetLatchedValue() = False Then
            ' Action for branch S.514 -> S.520.1
            ' Transition code for branch S.514 -> S.520.1
            ' Notify transition end
            ' Notify transition end for branch S.514 -> S.520.1 -> S.521.1
            RtsNotify(Me, NotifyEnum.TransitionEnd, "2f54ba20-95ba-4754-9e37-80299d1cf394", 0, NullString)
            ' Notify transition end for branch S.514 -> S.520.1 -> S.520.2.v
            RtsNotify(Me, NotifyEnum.TransitionEnd, "c6ea305b-9f31-4e69-a11b-af14d2021f80", 0, NullString)
            ' Notify transition end for branch S.514 -> S.520.1 -> S.520.2
            RtsNotify(Me, NotifyEnum.TransitionEnd, "677dd95d-4f96-4db0-b49a-c1ce4f465e47", 0, NullString)
            ' S.520.2
            ' Action on state S.520.2
            ' Send symbol Msg_PDI_Version_Check
            ' D.2.6.5: 4.4.Initialisation
            ' D.2.6.5:   E.2.1: 7.Initialisation
            ' D.2.6.5:     E.2.2: 7.Initialisation 
            ' D.2.6.5: S.520.2: If: version NOT equal or version # equal and Checksum NOT used  : inform user about startup procedure potentially failed 
            Me.p1inout.SendEvent(New Msg_PDI_Version_Check("not match", "not applicable", D3in_Con_PDI_Version.GetLatchedValue()))
            ' Enter state VERSION_UNEQUAL
            RtsEnter_VERSION_UNEQUAL()
            Return
        End If

        ' Junction state on S.514
        If Mem_PDI_Version <> D3in_Con_PDI_Version.GetLatchedValue() And D23in_Con_Checksum_Data_Used.GetLatchedValue() = True Then
            ' Action for branch S.514 -> S.520.1
            ' Transition code for branch S.514 -> S.520.1
            ' Notify transition end
            ' Notify transition end for branch S.514 -> S.520.1 -> S.521.1
            RtsNotify(Me, NotifyEnum.TransitionEnd, "2f54ba20-95ba-4754-9e37-80299d1cf394", 0, NullString)
            ' Notify transition end for branch S.514 -> S.520.1 -> S.520.2.v
            RtsNotify(Me, NotifyEnum.TransitionEnd, "c6ea305b-9f31-4e69-a11b-af14d2021f80", 0, NullString)
            ' Notify transition end for branch S.514 -> S.520.1 -> S.520.2
            RtsNotify(Me, NotifyEnum.TransitionEnd, "d2abf82b-0437-4c2a-acf7-19fb3794a29f", 0, NullString)
            ' S.520.2
            ' Action on state S.520.2
            ' Send symbol Msg_PDI_Version_Check
            ' D.2.6.5: 4.4.Initialisation
            ' D.2.6.5:   E.2.1: 7.Initialisation
            ' D.2.6.5:     E.2.2: 7.Initialisation 
            ' D.2.6.5: S.520.2: If: version NOT equal or version # equal and Checksum NOT used  : inform user about startup procedure potentially failed 
            Me.p1inout.SendEvent(New Msg_PDI_Version_Check("not match", D4in_Con_Checksum_Data.GetLatchedValue(), D3in_Con_PDI_Version.GetLatchedValue()))
            ' Enter state VERSION_UNEQUAL
            RtsEnter_VERSION_UNEQUAL()
            Return
        End If

        ' Junction state on S.514
        If Mem_PDI_Version = D3in_Con_PDI_Version.GetLatchedValue() And D23in_Con_Checksum_Data_Used.GetLatchedValue() = True Then
            ' Action for branch S.514 -> S.521.1
            ' Transition code for branch S.514 -> S.521.1
            ' Notify transition end
            ' Notify transition end for branch S.514 -> S.521.1 -> S.521.2.v
            RtsNotify(Me, NotifyEnum.TransitionEnd, "2f54ba20-95ba-4754-9e37-80299d1cf394", 0, NullString)
            ' Notify transition end for branch S.514 -> S.521.1 -> S.521.1
            RtsNotify(Me, NotifyEnum.TransitionEnd, "ef866f65-4adb-4344-af03-6a0b67773c0d", 0, NullString)
            ' Notify transition end for branch S.514 -> S.521.1 -> S.521.2
            RtsNotify(Me, NotifyEnum.TransitionEnd, "16bac714-7b83-49f9-a7b3-f2a11bf60574", 0, NullString)
            ' S.521.2
            ' Action on state S.521.2
            ' Send symbol Msg_PDI_Version_Check
            ' D.2.6.5: 4.4.Initialisation
            ' D.2.6.5:   E.2.1: 7.Initialisation
            ' D.2.6.5:     E.2.2: 7.Initialisation 
            ' D.2.6.5: S.521.2: If: version  equal  and Checksum used  (see operator 1): determin whether check of 
            ' D.2.6.5:                                    checksum is required 
            Me.p1inout.SendEvent(New Msg_PDI_Version_Check("match", D4in_Con_Checksum_Data.GetLatchedValue, D3in_Con_PDI_Version.GetLatchedValue()))
            ' Enter state READY_FOR_INITIALISATION
            RtsEnter_READY_FOR_INITIALISATION()
            Return
        End If

        ' Junction state on S.514
        If Mem_PDI_Version = D3in_Con_PDI_Version.GetLatchedValue() And D23in_Con_Checksum_Data_Used.GetLatchedValue() = False Then
            ' Action for branch S.514 -> S.521.1
            ' Transition code for branch S.514 -> S.521.1
            ' Notify transition end
            ' Notify transition end for branch S.514 -> S.521.1 -> S.521.2.v
            RtsNotify(Me, NotifyEnum.TransitionEnd, "2f54ba20-95ba-4754-9e37-80299d1cf394", 0, NullString)
            ' Notify transition end for branch S.514 -> S.521.1 -> S.521.1
            RtsNotify(Me, NotifyEnum.TransitionEnd, "ef866f65-4adb-4344-af03-6a0b67773c0d", 0, NullString)
            ' Notify transition end for branch S.514 -> S.521.1 -> S.521.2
            RtsNotify(Me, NotifyEnum.TransitionEnd, "dedc6025-2db2-4c92-bf31-44010f27f2e9", 0, NullString)
            ' S.521.2
            ' Action on state S.521.2
            ' Send symbol Msg_PDI_Version_Check
            ' D.2.6.5: 4.4.Initialisation
            ' D.2.6.5:   E.2.1: 7.Initialisation
            ' D.2.6.5:     E.2.2: 7.Initialisation 
            ' D.2.6.5: S.521.2: If: version  equal  and Checksum NOT used: checksum check is not applicable 
            Me.p1inout.SendEvent(New Msg_PDI_Version_Check("match", "not applicable", D3in_Con_PDI_Version.GetLatchedValue()))
            ' Enter state READY_FOR_INITIALISATION
            RtsEnter_READY_FOR_INITIALISATION()
            Return
        End If


    End Sub

#End Region

#End Region
#End Region

#Region "State trigger methods"
    ' Code to trigger a statechart

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_SCI_EfeS_Sec)
        ' Do not call INJECT_EVENT in a state machine. It is provided only for
        ' event injection by the test bench / framework and as such relates
        ' to the previous software model.
    End Sub

    ''' <summary>
    ''' Value is set only for known names. Unknown names leave Value unchanged and return 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_EfeS_Sec)
        Dim _RetValue As Integer = 0

        ' Statechart variables
        If Name = "RtsCurrent_F_SCI_EfeS_Sec" Then
            _RetValue = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_F_SCI_EfeS_Sec, Integer), "RtsF_SCI_EfeS_Sec_States")
        End If

        If Name = "RtsCurrent_ACTIVE" Then
            _RetValue = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_ACTIVE, Integer), "RtsF_SCI_EfeS_SecACTIVE_States")
        End If

        If Name = "RtsCurrent_ESTABLISHING" Then
            _RetValue = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_ESTABLISHING, Integer), "RtsF_SCI_EfeS_SecESTABLISHING_States")
        End If

        If Name = "RtsBusy" Then
            _RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        ' Call state machines attribute accessors
        If Name = "RtsCurrent_F_SCI_EfeS_Sec" Then
            _RetValue = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_F_SCI_EfeS_Sec, Integer), "RtsF_SCI_EfeS_Sec_States")
        End If

        If Name = "RtsCurrent_ACTIVE" Then
            _RetValue = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_ACTIVE, Integer), "RtsF_SCI_EfeS_SecACTIVE_States")
        End If

        If Name = "RtsCurrent_ESTABLISHING" Then
            _RetValue = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_ESTABLISHING, Integer), "RtsF_SCI_EfeS_SecESTABLISHING_States")
        End If

        If Name = "RtsBusy" Then
            _RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        ' Retrieve some special instance variables
        If Name = "$ClassID" Then
            Value = "f08f6060-1bb8-4cc2-86f2-92124ca69497"
        End If

        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If

        ' Format: a count, then "|"-separated names. The leading count must equal the number of
        ' names appended after it.
        If Name = "$AttributeNames" Then
            Value = "8"
            Value &= "|RtsCurrent_F_SCI_EfeS_Sec"
            Value &= "|RtsCurrent_ACTIVE"
            Value &= "|RtsCurrent_ESTABLISHING"
            Value &= "|RtsBusy"
            Value &= "|RtsCurrent_F_SCI_EfeS_Sec"
            Value &= "|RtsCurrent_ACTIVE"
            Value &= "|RtsCurrent_ESTABLISHING"
            Value &= "|RtsBusy"
        End If

        RetValue = _RetValue
    End Sub

    ''' <summary>
    ''' Writes the state variable directly. No entry or exit code runs, so
    ''' d50out_PDI_Connection_State, OperatedStates and the substate variables are not updated.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_EfeS_Sec)
        Dim _RetValue As Integer = 0

        ' Statechart variables
        If Name = "RtsCurrent_F_SCI_EfeS_Sec" Then
            _RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_EfeS_Sec, Value, "RtsF_SCI_EfeS_Sec_States", GetType(F_SCI_EfeS_Sec.RtsF_SCI_EfeS_Sec_States))
        End If

        If Name = "RtsCurrent_ACTIVE" Then
            _RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_ACTIVE, Value, "RtsF_SCI_EfeS_SecACTIVE_States", GetType(F_SCI_EfeS_Sec.RtsF_SCI_EfeS_SecACTIVE_States))
        End If

        If Name = "RtsCurrent_ESTABLISHING" Then
            _RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_ESTABLISHING, Value, "RtsF_SCI_EfeS_SecESTABLISHING_States", GetType(F_SCI_EfeS_Sec.RtsF_SCI_EfeS_SecESTABLISHING_States))
        End If

        If Name = "RtsBusy" Then
            _RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If

        RetValue = _RetValue
    End Sub
    '****************************************************************
    ' State trigger methods
    ' 
    ' These methods are called when the client component does a 
    ' request for an event to the component. The component is 
    ' supposed to provide a mean for protecting against aynchronous
    ' accesses.
    '****************************************************************
    Public Sub RtsCd_Close_PDI()
        Dim RetValue As Boolean = False

        ' Get access
        SMSupport.RtsBase.RtsLock(RtsBusy)

        ' Do the transition
        RtsCd_Close_PDI_In_F_SCI_EfeS_Sec(RetValue)
        ' Forcing True makes the loop call RtsRunToCompletion at least once. With change events
        ' inactive, that call can only take the initial transition. The loop therefore ends after
        ' one call once the machine has started, or after two before that.
        RetValue = True ' Set this to false if all events are injected as SignalEvents
        ' and the top state SWITCH ON is not a composite state.
        While RetValue
            RtsRunToCompletion(RetValue) ' Run stable state step of the statechart
        End While

        ' Release access
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsCd_Release_PDI_for_Maintenance()
        Dim RetValue As Boolean = False

        ' Get access
        SMSupport.RtsBase.RtsLock(RtsBusy)

        ' Do the transition
        RtsCd_Release_PDI_for_Maintenance_In_F_SCI_EfeS_Sec(RetValue)
        ' Forced True for the same reason as in RtsCd_Close_PDI.
        RetValue = True ' Set this to false if all events are injected as SignalEvents
        ' and the top state SWITCH ON is not a composite state.
        While RetValue
            RtsRunToCompletion(RetValue) ' Run stable state step of the statechart
        End While

        ' Release access
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsNotReady_For_PDI_Connection()
        Dim RetValue As Boolean = False

        ' Get access
        SMSupport.RtsBase.RtsLock(RtsBusy)

        ' Do the transition
        RtsNotReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(RetValue)
        RetValue = True ' Set this to false if all events are injected as SignalEvents
        ' and the top state SWITCH ON is not a composite state.
        While RetValue
            RtsRunToCompletion(RetValue) ' Run stable state step of the statechart
        End While

        ' Release access
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsCd_Initialisation_Request()
        Dim RetValue As Boolean = False

        ' Get access
        SMSupport.RtsBase.RtsLock(RtsBusy)

        ' Do the transition
        RtsCd_Initialisation_Request_In_F_SCI_EfeS_Sec(RetValue)
        RetValue = True ' Set this to false if all events are injected as SignalEvents
        ' and the top state SWITCH ON is not a composite state.
        While RetValue
            RtsRunToCompletion(RetValue) ' Run stable state step of the statechart
        End While

        ' Release access
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsStatus_Report_Completed()
        Dim RetValue As Boolean = False

        ' Get access
        SMSupport.RtsBase.RtsLock(RtsBusy)

        ' Do the transition
        RtsStatus_Report_Completed_In_F_SCI_EfeS_Sec(RetValue)
        RetValue = True ' Set this to false if all events are injected as SignalEvents
        ' and the top state SWITCH ON is not a composite state.
        While RetValue
            RtsRunToCompletion(RetValue) ' Run stable state step of the statechart
        End While

        ' Release access
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsCd_PDI_Version_Check(ByVal PDI_Version As String)
        Dim RetValue As Boolean = False

        ' Get access
        SMSupport.RtsBase.RtsLock(RtsBusy)

        ' Do the transition
        RtsCd_PDI_Version_Check_In_F_SCI_EfeS_Sec(RetValue, PDI_Version)
        RetValue = True ' Set this to false if all events are injected as SignalEvents
        ' and the top state SWITCH ON is not a composite state.
        While RetValue
            RtsRunToCompletion(RetValue) ' Run stable state step of the statechart
        End While

        ' Release access
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsReady_For_PDI_Connection()
        Dim RetValue As Boolean = False

        ' Get access
        SMSupport.RtsBase.RtsLock(RtsBusy)

        ' Do the transition
        RtsReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(RetValue)
        RetValue = True ' Set this to false if all events are injected as SignalEvents
        ' and the top state SWITCH ON is not a composite state.
        While RetValue
            RtsRunToCompletion(RetValue) ' Run stable state step of the statechart
        End While

        ' Release access
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ' Code and transition for trigger Cd_Close_PDI
    Private Sub RtsCd_Close_PDI_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
        ' Cd_Close_PDI acts only in ACTIVE, from any substate. It goes to READY_FOR_PDI with
        ' PDI_Connection_Closed and no reset message. In every other state the message has no
        ' effect.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
            ' On TRUE
            ' Exit state ACTIVE
            ' Action for transition from state ACTIVE to state READY_FOR_PDI 
            RtsExit_ACTIVE()
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "ae808659-fefe-42f9-b493-4a60afecc4f8", 0, NullString)
            ' Send symbol PDI_Connection_Closed
            p2inout.SendEvent(New PDI_Connection_Closed())
            ' Enter state READY_FOR_PDI
            RtsEnter_READY_FOR_PDI()
            RetValue = True
            Return
        End If

        RetValue = False
    End Sub

    ' Code and transition for trigger Cd_Release_PDI_for_Maintenance
    Private Sub RtsCd_Release_PDI_for_Maintenance_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
        ' Release for maintenance acts only in ACTIVE. Nothing is sent on p1inout; the only output
        ' is SUSPENDED's entry action on p2inout.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
            ' On TRUE
            ' Exit state ACTIVE
            ' Action for transition from state ACTIVE to state SUSPENDED 
            RtsExit_ACTIVE()
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "d8d8d9ff-76a5-40d9-a266-c9abef9a9473", 0, NullString)
            ' Enter state SUSPENDED
            RtsEnter_SUSPENDED()
            RetValue = True
            Return
        End If

        RetValue = False
    End Sub

    ' Code and transition for trigger NotReady_For_PDI_Connection
    Private Sub RtsNotReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
        ' In ACTIVE this suspends the machine and sends Msg_PDI_Not_Available. In the two READY
        ' states it moves to the matching NOT_READY state, keeping the SCP variant. Any other
        ' state ignores it.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
            ' On TRUE
            ' Exit state ACTIVE
            ' Action for transition from state ACTIVE to state SUSPENDED 
            RtsExit_ACTIVE()
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "1b64bf84-665d-46e8-8c82-0de6b1e437e0", 0, NullString)
            ' Send symbol Msg_PDI_Not_Available
            Me.p1inout.SendEvent(New Msg_PDI_Not_Available())
            ' Enter state SUSPENDED
            RtsEnter_SUSPENDED()
            RetValue = True
            Return
        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI Then
            ' On TRUE
            ' Exit state READY_FOR_PDI
            ' Exit second level states of composite state F_SCI_EfeS_Sec
            ' Exit READY_FOR_PDI
            ' Action for transition from state READY_FOR_PDI to state NOT_READY_FOR_PDI 
            RtsExit_READY_FOR_PDI()
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "4e64e8c5-a7c9-4f45-8151-9e17fd605b58", 0, NullString)
            ' Enter state NOT_READY_FOR_PDI
            RtsEnter_NOT_READY_FOR_PDI()
            RetValue = True
            Return
        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP Then
            ' On TRUE
            ' Exit state READY_FOR_PDI_NO_SCP
            ' Exit second level states of composite state F_SCI_EfeS_Sec
            ' Exit READY_FOR_PDI_NO_SCP
            ' Action for transition from state READY_FOR_PDI_NO_SCP to state NOT_READY_FOR_PDI_NO_SCP 
            RtsExit_READY_FOR_PDI_NO_SCP()
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "edbdb987-42e8-419e-a315-d3a55944648c", 0, NullString)
            ' Enter state NOT_READY_FOR_PDI_NO_SCP
            RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
            RetValue = True
            Return
        End If

        RetValue = False
    End Sub

    ' Code and transition for trigger Cd_Initialisation_Request
    Private Sub RtsCd_Initialisation_Request_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
        ' The initialisation request is matched three levels deep. It is honoured only in
        ' ACTIVE::ESTABLISHING::READY_FOR_INITIALISATION and returns False anywhere else,
        ' including VERSION_UNEQUAL.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
            RtsCd_Initialisation_Request_In_ACTIVE(RetValue)
            If RetValue Then
                RetValue = True
                Return
            End If
        End If

        RetValue = False
    End Sub
    Private Sub RtsCd_Initialisation_Request_In_ACTIVE(ByRef RetValue As Boolean)
        If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING Then
            RtsCd_Initialisation_Request_In_ESTABLISHING(RetValue)
            If RetValue Then
                RetValue = True
                Return
            End If
        End If

        RetValue = False
    End Sub
    Private Sub RtsCd_Initialisation_Request_In_ESTABLISHING(ByRef RetValue As Boolean)
        If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION Then
            ' On TRUE
            ' Exit state READY_FOR_INITIALISATION
            ' Exit second level states of composite state ACTIVE
            ' Exit second level states of composite state ESTABLISHING
            ' Exit READY_FOR_INITIALISATION
            ' Action for transition from state READY_FOR_INITIALISATION to state SENDING_STATUS 
            RtsExit_READY_FOR_INITIALISATION()
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "a3ae2a9e-0507-40aa-90f2-0e8034fdeee7", 0, NullString)
            ' Send symbol Msg_Start_Initialisation
            Me.p1inout.SendEvent(New Msg_Start_Initialisation())
            ' Enter state SENDING_STATUS
            RtsEnter_SENDING_STATUS()
            RetValue = True
            Return
        End If

        RetValue = False
    End Sub

    ' Code and transition for trigger Status_Report_Completed
    Private Sub RtsStatus_Report_Completed_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
            RtsStatus_Report_Completed_In_ACTIVE(RetValue)
            If RetValue Then
                RetValue = True
                Return
            End If
        End If

        RetValue = False
    End Sub
    Private Sub RtsStatus_Report_Completed_In_ACTIVE(ByRef RetValue As Boolean)
        If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING Then
            RtsStatus_Report_Completed_In_ESTABLISHING(RetValue)
            If RetValue Then
                RetValue = True
                Return
            End If
        End If

        RetValue = False
    End Sub
    Private Sub RtsStatus_Report_Completed_In_ESTABLISHING(ByRef RetValue As Boolean)
        ' Acts only in SENDING_STATUS. It leaves ESTABLISHING as a whole and sends
        ' Msg_Initialisation_Completed before ESTABLISHED's own PDI_Connection_Established.
        If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS Then
            ' On TRUE
            ' Exit state ESTABLISHING with its substate SENDING_STATUS
            ' Action for transition from state SENDING_STATUS to state ESTABLISHED 
            RtsExit_ESTABLISHING()
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "0b79334c-e72d-49d0-b8a8-5731c6d0ffc7", 0, NullString)
            ' Send symbol Msg_Initialisation_Completed
            Me.p1inout.SendEvent(New Msg_Initialisation_Completed())
            ' Enter state ESTABLISHED
            RtsEnter_ESTABLISHED()
            RetValue = True
            Return
        End If

        RetValue = False
    End Sub

    ' Code and transition for trigger Cd_PDI_Version_Check
    Private Sub RtsCd_PDI_Version_Check_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean, ByVal PDI_Version As String)
        ' A version check while NOT_READY_FOR_PDI is refused with Msg_PDI_Not_Available, and the
        ' machine suspends. It is ignored in every state except this one and READY_FOR_PDI. A
        ' check arriving in ACTIVE therefore never overwrites Mem_PDI_Version.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI Then
            ' On TRUE
            ' Exit state NOT_READY_FOR_PDI
            ' Exit second level states of composite state F_SCI_EfeS_Sec
            ' Exit NOT_READY_FOR_PDI
            ' Action for transition from state NOT_READY_FOR_PDI to state SUSPENDED 
            RtsExit_NOT_READY_FOR_PDI()
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "5213f098-1160-4c7a-8733-9feaa3214300", 0, NullString)
            ' Send symbol Msg_PDI_Not_Available
            Me.p1inout.SendEvent(New Msg_PDI_Not_Available())
            ' Enter state SUSPENDED
            RtsEnter_SUSPENDED()
            RetValue = True
            Return
        End If

        ' Only READY_FOR_PDI starts a connection. Sent in order: PDI_Connection_Started, then
        ' ESTABLISHING's junction message, then the chosen substate's output.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI Then
            ' On TRUE
            ' Exit state READY_FOR_PDI
            ' Exit second level states of composite state F_SCI_EfeS_Sec
            ' Exit READY_FOR_PDI
            ' Action for transition from state READY_FOR_PDI to state ACTIVE// DefaultState 
            RtsExit_READY_FOR_PDI()
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "631e67a7-1845-4cde-bb42-9057f6a1fdba", 0, NullString)
            ' The version received in Cd_PDI_Version_Check replaces the one latched by cOp1_init.
            ' It must be stored before RtsDefault_ACTIVE, because the ESTABLISHING junction
            ' compares it with D3in_Con_PDI_Version.
            Mem_PDI_Version = PDI_Version
            ' Send symbol PDI_Connection_Started
            p2inout.SendEvent(New PDI_Connection_Started())
            ' Default ACTIVE
            RtsDefault_ACTIVE()
            RetValue = True
            Return
        End If

        RetValue = False
    End Sub

    ' Code and transition for trigger Ready_For_PDI_Connection
    Private Sub RtsReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI Then
            ' On TRUE
            ' Exit state NOT_READY_FOR_PDI
            ' Exit second level states of composite state F_SCI_EfeS_Sec
            ' Exit NOT_READY_FOR_PDI
            ' Action for transition from state NOT_READY_FOR_PDI to state READY_FOR_PDI 
            RtsExit_NOT_READY_FOR_PDI()
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "eb4f608f-1b6b-442f-8ea0-3b3022a1614a", 0, NullString)
            ' Enter state READY_FOR_PDI
            RtsEnter_READY_FOR_PDI()
            RetValue = True
            Return
        End If

        ' Readiness keeps the SCP variant: NO_SCP stays NO_SCP.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP Then
            ' On TRUE
            ' Exit state NOT_READY_FOR_PDI_NO_SCP
            ' Exit second level states of composite state F_SCI_EfeS_Sec
            ' Exit NOT_READY_FOR_PDI_NO_SCP
            ' Action for transition from state NOT_READY_FOR_PDI_NO_SCP to state READY_FOR_PDI_NO_SCP 
            RtsExit_NOT_READY_FOR_PDI_NO_SCP()
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "77152be5-e06b-495d-a047-0d77da00b0c4", 0, NullString)
            ' Enter state READY_FOR_PDI_NO_SCP
            RtsEnter_READY_FOR_PDI_NO_SCP()
            RetValue = True
            Return
        End If

        ' From SUSPENDED, readiness always leads to READY_FOR_PDI, not the NO_SCP variant, and
        ' announces Msg_PDI_Available. Leaving SUSPENDED through SCP termination sends nothing.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED Then
            ' On TRUE
            ' Exit state SUSPENDED
            ' Exit second level states of composite state F_SCI_EfeS_Sec
            ' Exit SUSPENDED
            ' Action for transition from state SUSPENDED to state READY_FOR_PDI 
            RtsExit_SUSPENDED()
            ' Notify trace on transition end
            RtsNotify(Me, NotifyEnum.TransitionEnd, "f1767999-5070-4de6-a59d-ea01eebbc93e", 0, NullString)
            ' Send symbol Msg_PDI_Available
            Me.p1inout.SendEvent(New Msg_PDI_Available())
            ' Enter state READY_FOR_PDI
            RtsEnter_READY_FOR_PDI()
            RetValue = True
            Return
        End If

        RetValue = False
    End Sub

#Region "Exit sub-state machine methods"

#Region "ExitSSO methods for composite state ACTIVE"
    ''' <summary>
    ''' Exits whichever ACTIVE substate is current. It then marks ACTIVE as NotIn so later checks on
    ''' RtsCurrent_ACTIVE fail.
    ''' </summary>
    Private Sub RtsExitSSOf_ACTIVE()
        ' Exit substates of state ACTIVE
        If (Not OperatedStates.Contains("a18ccae4-b6fc-454c-b859-0d51f9c1995b|")) Then OperatedStates &= "a18ccae4-b6fc-454c-b859-0d51f9c1995b|"
        ' ACTIVE
        Select Case RtsCurrent_ACTIVE
        ' Exit substates
            Case RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING
                RtsExit_ESTABLISHING()

            Case RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED
                RtsExit_ESTABLISHED()

        End Select
        RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_NotIn_ACTIVE
    End Sub
#End Region

    ''' <summary>
    ''' Leaf states have no substates. Exiting only records the id, so SenseTrigger skips this state
    ''' for the rest of the pass.
    ''' </summary>
    Private Sub RtsExitSSOf_NOT_READY_FOR_PDI()
        ' Exit substates of state NOT_READY_FOR_PDI
        If (Not OperatedStates.Contains("d0ac6499-0795-4a81-aac7-695f2bd8671e|")) Then OperatedStates &= "d0ac6499-0795-4a81-aac7-695f2bd8671e|"
        ' NOT_READY_FOR_PDI
        ' Exit substates
    End Sub

    Private Sub RtsExitSSOf_NOT_READY_FOR_PDI_NO_SCP()
        ' Exit substates of state NOT_READY_FOR_PDI_NO_SCP
        If (Not OperatedStates.Contains("42606dab-58fb-43b2-8c6d-5940edcc3dda|")) Then OperatedStates &= "42606dab-58fb-43b2-8c6d-5940edcc3dda|"
        ' NOT_READY_FOR_PDI_NO_SCP
        ' Exit substates
    End Sub

    Private Sub RtsExitSSOf_READY_FOR_PDI()
        ' Exit substates of state READY_FOR_PDI
        If (Not OperatedStates.Contains("7d9586c7-d170-4d6e-8126-65f5bc706506|")) Then OperatedStates &= "7d9586c7-d170-4d6e-8126-65f5bc706506|"
        ' READY_FOR_PDI
        ' Exit substates
    End Sub

    Private Sub RtsExitSSOf_READY_FOR_PDI_NO_SCP()
        ' Exit substates of state READY_FOR_PDI_NO_SCP
        If (Not OperatedStates.Contains("5020d939-d5ce-463d-bede-1b9945f73ed2|")) Then OperatedStates &= "5020d939-d5ce-463d-bede-1b9945f73ed2|"
        ' READY_FOR_PDI_NO_SCP
        ' Exit substates
    End Sub

    Private Sub RtsExitSSOf_SUSPENDED()
        ' Exit substates of state SUSPENDED
        If (Not OperatedStates.Contains("19e3cba6-a28d-4995-a341-c70f948e1f3a|")) Then OperatedStates &= "19e3cba6-a28d-4995-a341-c70f948e1f3a|"
        ' SUSPENDED
        ' Exit substates
    End Sub

#Region "ExitSSO methods for composite state ESTABLISHING"
    Private Sub RtsExitSSOf_ESTABLISHING()
        ' Exit substates of state ESTABLISHING
        If (Not OperatedStates.Contains("934edf42-0231-4aa8-8619-acc8e372638d|")) Then OperatedStates &= "934edf42-0231-4aa8-8619-acc8e372638d|"
        ' ESTABLISHING
        Select Case RtsCurrent_ESTABLISHING
        ' Exit substates
            Case RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION
                RtsExit_READY_FOR_INITIALISATION()

            Case RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS
                RtsExit_SENDING_STATUS()

            Case RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL
                RtsExit_VERSION_UNEQUAL()

        End Select
        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_NotIn_ESTABLISHING
    End Sub
#End Region

    Private Sub RtsExitSSOf_ESTABLISHED()
        ' Exit substates of state ESTABLISHED
        If (Not OperatedStates.Contains("31dca9ac-8214-4192-aae9-ca4acdd441ba|")) Then OperatedStates &= "31dca9ac-8214-4192-aae9-ca4acdd441ba|"
        ' ESTABLISHED
        ' Exit substates
    End Sub

    Private Sub RtsExitSSOf_READY_FOR_INITIALISATION()
        ' Exit substates of state READY_FOR_INITIALISATION
        If (Not OperatedStates.Contains("06869a26-5c83-4188-9e40-7a9bfc6b1837|")) Then OperatedStates &= "06869a26-5c83-4188-9e40-7a9bfc6b1837|"
        ' READY_FOR_INITIALISATION
        ' Exit substates
    End Sub

    Private Sub RtsExitSSOf_SENDING_STATUS()
        ' Exit substates of state SENDING_STATUS
        If (Not OperatedStates.Contains("201ad4bd-4e5f-4ede-8224-164d12195079|")) Then OperatedStates &= "201ad4bd-4e5f-4ede-8224-164d12195079|"
        ' SENDING_STATUS
        ' Exit substates
    End Sub

    Private Sub RtsExitSSOf_VERSION_UNEQUAL()
        ' Exit substates of state VERSION_UNEQUAL
        If (Not OperatedStates.Contains("09581792-b5ef-4212-a501-ba79efd84fb2|")) Then OperatedStates &= "09581792-b5ef-4212-a501-ba79efd84fb2|"
        ' VERSION_UNEQUAL
        ' Exit substates
    End Sub
#End Region

#End Region

#Region "SMQueue functions"
    ' Functions and methods for SMQueue

    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        ' TTL is always 10000, whatever the state.
        Dim shortestDuration As Duration = 10000
        CurrentTime = NewCurrentTime
        TTL = shortestDuration
    End Sub

    ''' <summary>
    ''' Order per step: the initial transition once, then queued messages, then the time update,
    ''' then change events. OperatedStates is cleared at the start of RunChangeEvents. A state
    ''' entered by a message in this step can therefore still take a change event in the same step.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If (Not SMStarted) Then
            Dim RetValue As Boolean = True
            While RetValue
                RtsRunToCompletion(RetValue) ' Run stable state step of the statechart
            End While
            ' Set only after the loop, so the initial transition is attempted on the first step
            ' only. A trigger method called before the first step takes the initial transition
            ' through its own loop, and this loop then finds nothing to do.
            SMStarted = True ' Set this to true if the initial transition enters stable states
        End If
        GetQueue().DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    ''' <summary>
    ''' Evaluates the change-triggered transitions once per simulation step. Each ChgFlgN is True
    ''' only on a rising edge of its input since the previous call, so an input that stays high
    ''' fires its transition once, not on every step. Several flags watch the same input because
    ''' each belongs to a different source state and keeps its own last value. ChgFlg1, 5, 7 and 9
    ''' all watch T10in_SCP_Connection_Terminated. ChgFlg6 and 8 both watch
    ''' T5in_SCP_Connection_Established.
    ''' </summary>
    Public Sub RunChangeEvents()
        Const ChangeEventsActive As Boolean = True
        Const initialExecution As Boolean = False
        Dim RetValue As Boolean = initialExecution
        Dim old_ChgFlgLast2 As Boolean = CBool(T20in_Protocol_Error.GetLatchedValue())
        ChgFlg2 = EvalTrigger(old_ChgFlgLast2, ChgFlgLast2)
        Dim old_ChgFlgLast5 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
        ChgFlg5 = EvalTrigger(old_ChgFlgLast5, ChgFlgLast5)
        Dim old_ChgFlgLast9 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
        ChgFlg9 = EvalTrigger(old_ChgFlgLast9, ChgFlgLast9)
        Dim old_ChgFlgLast1 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
        ChgFlg1 = EvalTrigger(old_ChgFlgLast1, ChgFlgLast1)
        Dim old_ChgFlgLast7 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
        ChgFlg7 = EvalTrigger(old_ChgFlgLast7, ChgFlgLast7)
        Dim old_ChgFlgLast4 As Boolean = CBool(T22in_Content_Telegram_Error.GetLatchedValue())
        ChgFlg4 = EvalTrigger(old_ChgFlgLast4, ChgFlgLast4)
        Dim old_ChgFlgLast3 As Boolean = CBool(T21in_Formal_Telegram_Error.GetLatchedValue())
        ChgFlg3 = EvalTrigger(old_ChgFlgLast3, ChgFlgLast3)
        Dim old_ChgFlgLast8 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue())
        ChgFlg8 = EvalTrigger(old_ChgFlgLast8, ChgFlgLast8)
        Dim old_ChgFlgLast6 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue())
        ChgFlg6 = EvalTrigger(old_ChgFlgLast6, ChgFlgLast6)
        ' change events evaluation code:
        OperatedStates = ""
        ' Nine fixed calls, one per change flag, and RetValue is ignored here. Each call takes at
        ' most one transition. The state it enters is then listed in OperatedStates, so
        ' SenseTrigger blocks any further change transition out of it and the remaining calls do
        ' nothing. Example: in ACTIVE with T10 and T5 both rising, the first call goes to
        ' READY_FOR_PDI_NO_SCP. The ChgFlg8 transition back to READY_FOR_PDI is not taken in the
        ' same pass.
        RtsRunToCompletion(RetValue, ChangeEventsActive)
        RtsRunToCompletion(RetValue, ChangeEventsActive)
        RtsRunToCompletion(RetValue, ChangeEventsActive)
        RtsRunToCompletion(RetValue, ChangeEventsActive)
        RtsRunToCompletion(RetValue, ChangeEventsActive)
        RtsRunToCompletion(RetValue, ChangeEventsActive)
        RtsRunToCompletion(RetValue, ChangeEventsActive)
        RtsRunToCompletion(RetValue, ChangeEventsActive)
        RtsRunToCompletion(RetValue, ChangeEventsActive)
        ' The last values are stored only after the passes, so the flags used above compare
        ' against the previous step. The next step sees an edge only if the input has gone low and
        ' risen again.
        ChgFlgLast2 = old_ChgFlgLast2
        ChgFlgLast5 = old_ChgFlgLast5
        ChgFlgLast9 = old_ChgFlgLast9
        ChgFlgLast1 = old_ChgFlgLast1
        ChgFlgLast7 = old_ChgFlgLast7
        ChgFlgLast4 = old_ChgFlgLast4
        ChgFlgLast3 = old_ChgFlgLast3
        ChgFlgLast8 = old_ChgFlgLast8
        ChgFlgLast6 = old_ChgFlgLast6
        ' Repeats while any in-port's Decrement returns True. Each round reads every watched input
        ' twice: the read with Mask(True) is taken as the old value and the read with Mask(False)
        ' as the new one. A transition can fire for each input that rose between the two reads,
        ' that is for each further pulse queued in this step.
        While DecrementInPorts()
            MaskInPorts(True)
            Dim old_T20in_Protocol_Error As Boolean = CBool(T20in_Protocol_Error.GetLatchedValue())
            Dim old_T10in_SCP_Connection_Terminated As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
            Dim old1_T10in_SCP_Connection_Terminated As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
            Dim old2_T10in_SCP_Connection_Terminated As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
            Dim old3_T10in_SCP_Connection_Terminated As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
            Dim old_T22in_Content_Telegram_Error As Boolean = CBool(T22in_Content_Telegram_Error.GetLatchedValue())
            Dim old_T21in_Formal_Telegram_Error As Boolean = CBool(T21in_Formal_Telegram_Error.GetLatchedValue())
            Dim old_T5in_SCP_Connection_Established As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue())
            Dim old1_T5in_SCP_Connection_Established As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue())
            MaskInPorts(False)
            Dim new_T20in_Protocol_Error As Boolean = CBool(T20in_Protocol_Error.GetLatchedValue())
            Dim new_T10in_SCP_Connection_Terminated As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
            Dim new1_T10in_SCP_Connection_Terminated As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
            Dim new2_T10in_SCP_Connection_Terminated As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
            Dim new3_T10in_SCP_Connection_Terminated As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
            Dim new_T22in_Content_Telegram_Error As Boolean = CBool(T22in_Content_Telegram_Error.GetLatchedValue())
            Dim new_T21in_Formal_Telegram_Error As Boolean = CBool(T21in_Formal_Telegram_Error.GetLatchedValue())
            Dim new_T5in_SCP_Connection_Established As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue())
            Dim new1_T5in_SCP_Connection_Established As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue())
            ' Each branch leaves only its own flag set and clears OperatedStates. The single
            ' RtsRunToCompletion call can then take only that flag's transition.
            If (new_T20in_Protocol_Error And Not old_T20in_Protocol_Error) Then
                ChgFlg2 = True
                ChgFlg5 = False
                ChgFlg9 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, ChangeEventsActive)
            End If
            If (new_T10in_SCP_Connection_Terminated And Not old_T10in_SCP_Connection_Terminated) Then
                ChgFlg2 = False
                ChgFlg5 = True
                ChgFlg9 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, ChangeEventsActive)
            End If
            If (new1_T10in_SCP_Connection_Terminated And Not old1_T10in_SCP_Connection_Terminated) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg9 = True
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, ChangeEventsActive)
            End If
            If (new2_T10in_SCP_Connection_Terminated And Not old2_T10in_SCP_Connection_Terminated) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg9 = False
                ChgFlg1 = True
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, ChangeEventsActive)
            End If
            If (new3_T10in_SCP_Connection_Terminated And Not old3_T10in_SCP_Connection_Terminated) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg9 = False
                ChgFlg1 = False
                ChgFlg7 = True
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, ChangeEventsActive)
            End If
            If (new_T22in_Content_Telegram_Error And Not old_T22in_Content_Telegram_Error) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg9 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = True
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, ChangeEventsActive)
            End If
            If (new_T21in_Formal_Telegram_Error And Not old_T21in_Formal_Telegram_Error) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg9 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = True
                ChgFlg8 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, ChangeEventsActive)
            End If
            If (new_T5in_SCP_Connection_Established And Not old_T5in_SCP_Connection_Established) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg9 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg8 = True
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, ChangeEventsActive)
            End If
            If (new1_T5in_SCP_Connection_Established And Not old1_T5in_SCP_Connection_Established) Then
                ChgFlg2 = False
                ChgFlg5 = False
                ChgFlg9 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg6 = True
                OperatedStates = ""
                RtsRunToCompletion(RetValue, ChangeEventsActive)
            End If
        End While
        ' All flags are cleared so none stays set between steps. The next call recomputes them
        ' from the stored last values.
        ChgFlg2 = False
        ChgFlg5 = False
        ChgFlg9 = False
        ChgFlg1 = False
        ChgFlg7 = False
        ChgFlg4 = False
        ChgFlg3 = False
        ChgFlg8 = False
        ChgFlg6 = False
    End Sub

    ' Change event condition evaluation and update code
    Private Function SenseTrigger(ExprValue As Boolean, ChangeEventActive As Boolean, ThisState As String) As Boolean
        ' SenseTrigger: if any ChgEvent was not yet executed in the active state
        '               and the transition event triggers and at least 1 variable whose value has changed
        Dim Eval As Boolean = False
        ' Change-event transitions fire only when ChangeEventActive is True, which happens only
        ' from RunChangeEvents. The trigger methods use the default False, so their
        ' run-to-completion loops never take these transitions.
        If (ChangeEventActive = True) Then
            ' The trailing "|" makes the match cover a whole state id in the "id|id|" list. A
            ' state already entered or exited since OperatedStates was last cleared is skipped.
            If (Not OperatedStates.Contains(ThisState & "|")) Then
                If (ExprValue) Then
                    Eval = True
                End If
            End If
        End If
        Return Eval
    End Function
    ''' <summary>
    ''' Rising-edge test. Example: False then True gives True. True then True gives False, so a
    ''' level held high fires only once.
    ''' </summary>
    Public Function EvalTrigger(ExprValue As Boolean, LastExprValue As Boolean) As Boolean
        Dim Eval As Boolean = False
        If (ExprValue And Not LastExprValue) Then
            Eval = True
        End If
        Return Eval
    End Function

    ' Code for handling values sensed in in-ports
    Public Function DecrementInPorts() As Boolean
        Dim Result As Boolean = False

        ' VB Or does not short-circuit, so Decrement is called on every port each round, even
        ' after one port has returned True.
        Result = Result Or D23in_Con_Checksum_Data_Used.Decrement()
        Result = Result Or D3in_Con_PDI_Version.Decrement()
        Result = Result Or D4in_Con_Checksum_Data.Decrement()
        Result = Result Or T10in_SCP_Connection_Terminated.Decrement()
        Result = Result Or T20in_Protocol_Error.Decrement()
        Result = Result Or T21in_Formal_Telegram_Error.Decrement()
        Result = Result Or T22in_Content_Telegram_Error.Decrement()
        Result = Result Or T5in_SCP_Connection_Established.Decrement()

        Return Result
    End Function
    Public Sub MaskInPorts(ByVal What As Boolean)

        Me.D23in_Con_Checksum_Data_Used.Mask(What)
        Me.D3in_Con_PDI_Version.Mask(What)
        Me.D4in_Con_Checksum_Data.Mask(What)
        Me.T10in_SCP_Connection_Terminated.Mask(What)
        Me.T20in_Protocol_Error.Mask(What)
        Me.T21in_Formal_Telegram_Error.Mask(What)
        Me.T22in_Content_Telegram_Error.Mask(What)
        Me.T5in_SCP_Connection_Established.Mask(What)
    End Sub

    ''' <summary>
    ''' SMQueueStep dispatches from whatever queue this returns, so an override replaces the message
    ''' source.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMSupport.SMQueued.GetQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' Message dispatcher support for SMQueue
    ''' </summary>
    Protected Class F_SCI_EfeS_SecSMQueue
        Inherits SMQueue

        ''' <summary>
        ''' Sender is set before the switch and never cleared, so it keeps the last dispatched
        ''' sender. Ids not listed are dropped without effect. Each TargetMsg = Msg is an implicit
        ''' narrowing conversion, which throws InvalidCastException if the message with that id has
        ''' another type. Only Cd_PDI_Version_Check uses its payload.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim TargetObject As F_SCI_EfeS_Sec = Target
            TargetObject.Sender = Msg.GetSender

            Select Case Msg.GetId()

                Case 63 ' Cd_Close_PDI 
                    Dim TargetMsg As Cd_Close_PDI
                    TargetMsg = Msg
                    TargetObject.RtsCd_Close_PDI()

                Case 52 ' Cd_Release_PDI_for_Maintenance 
                    Dim TargetMsg As Cd_Release_PDI_for_Maintenance
                    TargetMsg = Msg
                    TargetObject.RtsCd_Release_PDI_for_Maintenance()

                Case 46 ' NotReady_For_PDI_Connection 
                    Dim TargetMsg As NotReady_For_PDI_Connection
                    TargetMsg = Msg
                    TargetObject.RtsNotReady_For_PDI_Connection()

                Case 64 ' Cd_Initialisation_Request 
                    Dim TargetMsg As Cd_Initialisation_Request
                    TargetMsg = Msg
                    TargetObject.RtsCd_Initialisation_Request()

                Case 71 ' Status_Report_Completed 
                    Dim TargetMsg As Status_Report_Completed
                    TargetMsg = Msg
                    TargetObject.RtsStatus_Report_Completed()

                Case 81 ' Cd_PDI_Version_Check 
                    Dim TargetMsg As Cd_PDI_Version_Check
                    TargetMsg = Msg
                    TargetObject.RtsCd_PDI_Version_Check(TargetMsg.PDI_Version)

                Case 59 ' Ready_For_PDI_Connection 
                    Dim TargetMsg As Ready_For_PDI_Connection
                    TargetMsg = Msg
                    TargetObject.RtsReady_For_PDI_Connection()

            End Select
        End Sub

    End Class
#End Region

#Region "TypeConverter"
    ' Support class for environment to convert Attributes of type SimTime to String values 
    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
#End Region

#Region "States"
    ' State descriptor
    Public Enum RtsF_SCI_EfeS_SecACTIVE_States
        ''' <summary>
        ''' NotIn_ACTIVE is held whenever the top state is not ACTIVE.
        ''' </summary>
        RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING ' 934edf42-0231-4aa8-8619-acc8e372638d
        RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED ' 31dca9ac-8214-4192-aae9-ca4acdd441ba
        RtsF_SCI_EfeS_SecACTIVE_States_NotIn_ACTIVE ' Internal RTS state; not defined by model
    End Enum
    ''' <summary>
    ''' NotIn_ESTABLISHING is held whenever ACTIVE's substate is not ESTABLISHING.
    ''' </summary>
    Public Enum RtsF_SCI_EfeS_SecESTABLISHING_States
        RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION ' 06869a26-5c83-4188-9e40-7a9bfc6b1837
        RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS ' 201ad4bd-4e5f-4ede-8224-164d12195079
        RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL ' 09581792-b5ef-4212-a501-ba79efd84fb2
        RtsF_SCI_EfeS_SecESTABLISHING_States_NotIn_ESTABLISHING ' Internal RTS state; not defined by model
    End Enum
    ''' <summary>
    ''' Attribute reads pass these members as Integer, so adding or reordering members changes the
    ''' values seen from outside. NotIn is last and marks "not in this state machine".
    ''' </summary>
    Public Enum RtsF_SCI_EfeS_Sec_States
        RtsF_SCI_EfeS_Sec_States_ACTIVE ' a18ccae4-b6fc-454c-b859-0d51f9c1995b
        RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI ' d0ac6499-0795-4a81-aac7-695f2bd8671e
        RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP ' 42606dab-58fb-43b2-8c6d-5940edcc3dda
        RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI ' 7d9586c7-d170-4d6e-8126-65f5bc706506
        RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP ' 5020d939-d5ce-463d-bede-1b9945f73ed2
        RtsF_SCI_EfeS_Sec_States_SUSPENDED ' 19e3cba6-a28d-4995-a341-c70f948e1f3a
        RtsF_SCI_EfeS_Sec_States_NotIn_F_SCI_EfeS_Sec ' Internal RTS state; not defined by model
    End Enum

#End Region

#Region "Private fields"

#Region "Support for saving variables' values on transition from a state"
#End Region

#End Region

#End Region

End Class

End Namespace

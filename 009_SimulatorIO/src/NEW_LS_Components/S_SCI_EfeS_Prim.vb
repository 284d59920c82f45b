' Simulates a connection-state machine as a three-level hierarchy. At the top are states such as
' DISCONNECTED_NO_SCP, REQUESTED_NO_SCP, ACTIVE, SUSPENDED and IMPERMISSIBLE; ACTIVE holds
' ESTABLISHING and ESTABLISHED; and ESTABLISHING holds four substates that step through a version
' check and initialisation. Queued messages reach a public receiver through DispatchOne, and that
' receiver locks RtsBusy, runs its handler down the hierarchy and then loops RtsRunToCompletion
' until no transition fires. SMQueueStep drives each simulation step in a fixed order: the initial
' transition once, then all queued messages, then SMStep for the ESTABLISHING timeout, then
' RunChangeEvents. RunChangeEvents turns rising edges on the pulsed T-inputs into ChgFlg guards,
' and OperatedStates stops a state that was already entered or left in that pass from firing
' again. Commands go out on p1inout, and d50out_PDI_Connection_State receives the name of each
' leaf state as it is entered.
Imports EULYNX_Profile.Data_Types
Imports LX_IO_SR_Optimized
Imports NEW_LS_Components
Imports SimSupport
Imports SMSupport

Namespace NEW_LS_Components
''' <summary>
''' ToolboxItem(False) keeps the class out of the designer toolbox. Implementing SMQueued lets the
''' support library reach the instance's message queue through GetQueue.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> Public Class S_SCI_EfeS_Prim
    Implements SMSupport.SMQueued

    ''' <summary>
    ''' DispatchOne sets this to the sender of each message just before it calls the matching
    ''' receiver.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' Each RtsEnter_ method reports the state's identifier and its path name, such as
    ''' "ACTIVE::ESTABLISHING", to this core.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Bidirectional port on which the machine sends its commands: Cd_Close_PDI,
    ''' Cd_PDI_Version_Check, Cd_Initialisation_Request and Cd_Release_PDI_for_Maintenance.
    ''' </summary>
    Protected p1inout As SySimFWK.OInputOutputPort(Of SCI_GEN)

    ''' <summary>
    ''' The D-prefixed inputs are data values read with GetLatchedValue when a transition needs
    ''' them. D3in supplies the version sent in every Cd_PDI_Version_Check.
    ''' </summary>
    Protected D3in_Con_PDI_Version As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' Compared with the ChecksumData of a "match" version-check result when D23in is True. It also
    ''' seeds Mem_Checksum_Data in cOp1_init.
    ''' </summary>
    Protected D4in_Con_Checksum_Data As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' The PulsedIn inputs from here down are converted with CBool in RunChangeEvents and
    ''' edge-detected. Their level never guards a transition directly; only a False-to-True change
    ''' does, through the ChgFlg fields.
    ''' </summary>
    Protected T20in_Protocol_Error As SySimFWK.OInputPort(Of PulsedIn)
    Protected T21in_Formal_Telegram_Error As SySimFWK.OInputPort(Of PulsedIn)
    Protected T22in_Content_Telegram_Error As SySimFWK.OInputPort(Of PulsedIn)
    Protected T5in_SCP_Connection_Established As SySimFWK.OInputPort(Of PulsedIn)
    Protected T10in_SCP_Connection_Terminated As SySimFWK.OInputPort(Of PulsedIn)
    Protected T12out_Terminate_SCP_Connection As SySimFWK.OOutputPort(Of PulsedOut)
    ''' <summary>
    ''' Every leaf state writes its own name here on entry. ACTIVE and ESTABLISHING do not write it,
    ''' because entering either always continues into a substate that does.
    ''' </summary>
    Protected d50out_PDI_Connection_State As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' Its latched value becomes the duration of RtsAttESTABLISHING_Timer1 each time ESTABLISHING
    ''' is entered, so a changed value applies from the next entry or retry.
    ''' </summary>
    Protected D2in_Con_tmax_PDI_Connection As SySimFWK.OInputPort(Of Integer)
    ''' <summary>
    ''' When True, a "match" result also has to carry the configured checksum. When False, the
    ''' checksum in the result is ignored and initialisation is requested straight away.
    ''' </summary>
    Protected D23in_Con_Checksum_Data_Used As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' Set True every time REQUESTED_NO_SCP is entered.
    ''' </summary>
    Protected T6out_Establish_SCP_Connection As SySimFWK.OOutputPort(Of PulsedOut)
    Protected T48in_Disable_Or_Disconnect_PDI_EfeS As SySimFWK.OInputPort(Of PulsedIn)
    Protected T49in_Enable_Or_Connect_PDI_EfeS As SySimFWK.OInputPort(Of PulsedIn)
    Protected T45in_Reset_Severe_Error As SySimFWK.OInputPort(Of PulsedIn)
    Protected T47in_Con_Other_PDI_Version_Available As SySimFWK.OInputPort(Of PulsedIn)
    ''' <summary>
    ''' Chooses the outcome of a "not match" result. When False the machine asks for another version
    ''' and waits in OTHER_VERSION_REQUIRED. When True it releases for maintenance and goes to
    ''' SUSPENDED.
    ''' </summary>
    Protected D39in_Con_Last_PDI_Version As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' Set True only on the "not match" branch taken when D39in is False.
    ''' </summary>
    Protected T46out_Con_Other_PDI_Version_Request As SySimFWK.OOutputPort(Of PulsedOut)
    Protected T44in_Initiate_Maintenance As SySimFWK.OInputPort(Of PulsedIn)
    ''' <summary>
    ''' Reset to "No Error" by cOp1_init. The transitions from ACTIVE into IMPERMISSIBLE overwrite
    ''' it with a reason text, while IMPERMISSIBLE_NO_SCP returns to IMPERMISSIBLE without changing
    ''' it.
    ''' </summary>
    Protected D60out_PDI_Impermissible_Reason As SySimFWK.OOutputPort(Of String)


    ''' <summary>
    ''' Starts as "unknown" and takes the Result string on every version-check outcome that the
    ''' ESTABLISHING handler accepts.
    ''' </summary>
    Private Mem_PDI_Version_Result As String

    ''' <summary>
    ''' Starts as D4in's latched value and is overwritten with the received ChecksumData on every
    ''' accepted version-check outcome.
    ''' </summary>
    Private Mem_Checksum_Data As String


    ''' <summary>
    ''' Runs once, as the action of the initial transition in RtsRunToCompletion, before
    ''' DISCONNECTED_NO_SCP is entered. The ports are therefore read only after the machine has been
    ''' registered and stepped for the first time.
    ''' </summary>
    Sub cOp1_init()

        D60out_PDI_Impermissible_Reason.SetValue("No Error")
        Mem_PDI_Version_Result = "unknown"
        Mem_Checksum_Data = D4in_Con_Checksum_Data.GetLatchedValue

    End Sub


#Region "*** Generated Code"

#Region " *** State Machine: S_SCI_EfeS_Prim "

    '### -------------------------------------------------------------
    '###     States definitions: S_SCI_EfeS_Prim
    '###
    Public Enum RtsS_SCI_EfeS_Prim_States As Integer
        ''' <summary>
        ''' The NotIn member of each enum means that level is not active. SMGInitialize sets all
        ''' three levels to NotIn, and the exit helpers set the inner levels back to it when their
        ''' parent is left.
        ''' </summary>
        RtsS_SCI_EfeS_Prim_States_ACTIVE
        RtsS_SCI_EfeS_Prim_States_DISCONNECTED
        RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP
        RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE
        RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP
        RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP
        RtsS_SCI_EfeS_Prim_States_SUSPENDED
        ''' <summary>
        ''' RtsRunToCompletion treats this value as the cue to run the unguarded initial transition
        ''' into DISCONNECTED_NO_SCP.
        ''' </summary>
        RtsS_SCI_EfeS_Prim_States_NotIn_S_SCI_EfeS_Prim
    End Enum

    '### -------------------------------------------------------------
    '###     States definitions: ACTIVE
    '###
    Public Enum RtsS_SCI_EfeS_PrimACTIVE_States As Integer
        ''' <summary>
        ''' Only meaningful while the top level is ACTIVE. RtsExitSSOf_ACTIVE resets it to
        ''' NotIn_ACTIVE when ACTIVE is left.
        ''' </summary>
        RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING
        RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHED
        RtsS_SCI_EfeS_PrimACTIVE_States_NotIn_ACTIVE
    End Enum

    '### -------------------------------------------------------------
    '###     States definitions: ESTABLISHING
    '###
    Public Enum RtsS_SCI_EfeS_PrimESTABLISHING_States As Integer
        ''' <summary>
        ''' Only meaningful while RtsCurrent_ACTIVE is ESTABLISHING. RtsExitSSOf_ESTABLISHING resets
        ''' it to NotIn_ESTABLISHING.
        ''' </summary>
        RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK
        RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION
        RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS
        RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED
        RtsS_SCI_EfeS_PrimESTABLISHING_States_NotIn_ESTABLISHING
    End Enum


    '### -------------------------------------------------------------
    '###     Global variables in the state machine
    '###
    Private RtsCurrent_S_SCI_EfeS_Prim As RtsS_SCI_EfeS_Prim_States
    ''' <summary>
    ''' Holds the ACTIVE substate. It stays at NotIn_ACTIVE while the top level is anything other
    ''' than ACTIVE.
    ''' </summary>
    Private RtsCurrent_ACTIVE As RtsS_SCI_EfeS_PrimACTIVE_States
    ''' <summary>
    ''' Started on every entry to ESTABLISHING and stopped on every exit. If it elapses while
    ''' ESTABLISHING is current, the PDI is closed and the version check is sent again.
    ''' </summary>
    Private RtsAttESTABLISHING_Timer1 As SMSupport.RtsTimer
    Private RtsCurrent_ESTABLISHING As RtsS_SCI_EfeS_PrimESTABLISHING_States
    ''' <summary>
    ''' Taken by SMGInitialize and by every receiver, around the handler and the run-to-completion
    ''' loop that follows, so a state change is never observed half done.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore
    '### -------------------------------------------------------------
    '###     State Machine: S_SCI_EfeS_Prim
    '###
    '###
    '#### Change triggers on S_SCI_EfeS_Prim
    Private ChgFlgLast17 As Boolean
    ''' <summary>
    ''' Each ChgFlgN/ChgFlgLastN pair tracks one change trigger. Last holds the input level from the
    ''' previous RunChangeEvents, and ChgFlgN is True during that call only after a rising edge.
    ''' Several pairs watch the same input: 1, 8, 12 and 18 follow T10in; 11, 15 and 17 follow T5in;
    ''' 6, 16 and 19 follow T48in; 9 and 10 follow T49in; 13 and 14 follow T45in. The current state
    ''' decides which of them fires.
    ''' </summary>
    Private ChgFlg17 As Boolean
    Private ChgFlgLast12 As Boolean
    Private ChgFlg12 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast16 As Boolean
    Private ChgFlg16 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast13 As Boolean
    Private ChgFlg13 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast10 As Boolean
    Private ChgFlg10 As Boolean
    Private ChgFlgLast15 As Boolean
    Private ChgFlg15 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast18 As Boolean
    Private ChgFlg18 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast14 As Boolean
    Private ChgFlg14 As Boolean
    Private ChgFlgLast19 As Boolean
    Private ChgFlg19 As Boolean
    Private ChgFlgLast11 As Boolean
    Private ChgFlg11 As Boolean

    Private Const TickDivider As Single = 0.05F
    ''' <summary>
    ''' SMStep updates it each step, and it is passed to RtsStartTimer as the start time of the
    ''' ESTABLISHING timeout. SMGInitialize resets it to Nothing.
    ''' </summary>
    Private CurrentTime As Time
    ''' <summary>
    ''' A list of state identifiers, each followed by "|", for the states entered or left since it
    ''' was last cleared. SenseTrigger refuses a change transition out of any listed state.
    ''' RunChangeEvents clears the list before each batch of passes.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' False until SMQueueStep has run the initial transition, which happens on its first call
    ''' only.
    ''' </summary>
    Private SMStarted As Boolean

    ''' <summary>
    ''' Must run before the first SMQueueStep. It registers the model and instance, creates the
    ''' semaphore and timer, and puts all three levels in their NotIn state so that the first
    ''' run-to-completion takes the initial transition.
    ''' </summary>
    Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)


        SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")


        SimPrimitives.SimInitialize()
        CurrentTime = Nothing
        ' Registers the instance with the simulation framework as an observed state machine under
        ' the class identifier, handing over the three Shared callbacks used to inject events and
        ' to read or write attributes.
        SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.RtsTransitionsObserver, "12a3fc7b-e1a9-4000-a330-e34983cb84c8", 0, SimPrimitives.NullString,
                                     AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)


        ' The semaphore is created and then held while the state fields are reset, so no receiver
        ' can run against a half-initialised machine.
        RtsCreateSemaphore(RtsBusy)
        RtsLock(RtsBusy)

        RtsCreateTimer(RtsAttESTABLISHING_Timer1)


        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_NotIn_S_SCI_EfeS_Prim
        RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_NotIn_ACTIVE
        RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_NotIn_ESTABLISHING

        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Only unregisters the instance. The timer, queue and state fields are left as they are.
    ''' </summary>
    Sub SMGTerminate()
        SimPrimitives.RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Tries every transition in a fixed order, innermost state first. The first one whose source
    ''' state is current and whose guard holds fires, sets RetValue True and returns, and the caller
    ''' calls again until RetValue is False. With ChangeEventsActive False, as from the receivers
    ''' and the start-up loop, SenseTrigger always returns False, so only the unguarded initial
    ''' transition out of NotIn can fire.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ChangeEventsActive As Boolean = False)
        ' Set to the identifier of the source state under test, so that SenseTrigger can check
        ' whether that state was already touched in this pass.
        Dim ThisStateCode As String = Nothing

        ' Checked before the ACTIVE transitions because OTHER_VERSION_REQUIRED is the deepest
        ' state. A rising T47in leaves ESTABLISHING, which stops the timer, and re-enters it
        ' through its default path. That restarts the timer and sends a new Cd_PDI_Version_Check.
        If (RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED) Then
            ThisStateCode = "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8"

            If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisStateCode) Then


                RtsExit_ESTABLISHING()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "6dd71406-c690-4a8f-9641-9fdd6703c223", 0, SimPrimitives.NullString)

                RtsDefault_ESTABLISHING()
                RetValue = True
                Return
            End If
        End If

        ' Flag 1 follows T10in. Leaving ACTIVE exits any substate first, and the target,
        ' REQUESTED_NO_SCP, sets T6out again.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then
            ThisStateCode = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"

            If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisStateCode) Then


                RtsExit_ACTIVE()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "adc1752a-ba4f-4a6e-b0cd-2310f65326a3", 0, SimPrimitives.NullString)

                RtsEnter_REQUESTED_NO_SCP()
                RetValue = True
                Return
            End If
        End If

        ' The three error inputs (flags 2, 3 and 4) share one shape. Each one records a reason in
        ' D60out, sends Cd_Close_PDI and moves to IMPERMISSIBLE, from any ACTIVE substate.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then
            ThisStateCode = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"

            If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisStateCode) Then


                RtsExit_ACTIVE()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "d6cf83b4-895d-40c5-87ca-b5d1592b6343", 0, SimPrimitives.NullString)
                ' The reason is written before RtsEnter_IMPERMISSIBLE, so the reason output is
                ' already in place when d50out switches to "IMPERMISSIBLE".
                D60out_PDI_Impermissible_Reason.SetValue("EIL Protocol Error")
                Me.p1inout.SendEvent(New Cd_Close_PDI)

                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Return
            End If
        End If

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then
            ThisStateCode = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"

            If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisStateCode) Then


                RtsExit_ACTIVE()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "71081929-9c4f-4d0b-abb0-9486ac16259a", 0, SimPrimitives.NullString)
                D60out_PDI_Impermissible_Reason.SetValue("EIL Formal Telegram Error")
                Me.p1inout.SendEvent(New Cd_Close_PDI)

                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Return
            End If
        End If

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then
            ThisStateCode = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"

            If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisStateCode) Then


                RtsExit_ACTIVE()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "8eac55f2-d1cb-48ce-a52e-dc92e84f2516", 0, SimPrimitives.NullString)
                D60out_PDI_Impermissible_Reason.SetValue("EIL Content Telegram Error")
                Me.p1inout.SendEvent(New Cd_Close_PDI)

                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Return
            End If
        End If

        ' Flag 5 follows T44in. ACTIVE is left for SUSPENDED after a release for maintenance, and
        ' only PDI_Available or a T10in or T48in edge leaves SUSPENDED.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then
            ThisStateCode = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"

            If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisStateCode) Then


                RtsExit_ACTIVE()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "6f1e41d7-89fd-4867-a999-81ae4418cdff", 0, SimPrimitives.NullString)

                Me.p1inout.SendEvent(New Cd_Release_PDI_for_Maintenance)

                RtsEnter_SUSPENDED()
                RetValue = True
                Return
            End If
        End If

        ' Flag 6 follows T48in. The PDI is closed and the machine goes to DISCONNECTED, which
        ' keeps the SCP side and only waits for T49in or T10in.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then
            ThisStateCode = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"

            If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisStateCode) Then


                RtsExit_ACTIVE()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "dfacabaf-2173-4efd-9c97-1641a9c3afde", 0, SimPrimitives.NullString)

                Me.p1inout.SendEvent(New Cd_Close_PDI)

                RtsEnter_DISCONNECTED()
                RetValue = True
                Return
            End If
        End If

        ' Flags 8 and 12 follow the same input, T10in, as flag 1. The state that is current
        ' decides which of their transitions can fire.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED) Then
            ThisStateCode = "40ece123-bc4c-4e07-849a-9cd439d1df20"

            If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisStateCode) Then


                RtsExit_DISCONNECTED()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "a28895f3-5920-475f-936b-b9d8550db36d", 0, SimPrimitives.NullString)

                RtsEnter_DISCONNECTED_NO_SCP()
                RetValue = True
                Return
            End If
        End If

        ' A rising T49in while DISCONNECTED re-enters ACTIVE through its default path, which
        ' starts a new version check.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED) Then
            ThisStateCode = "40ece123-bc4c-4e07-849a-9cd439d1df20"

            If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisStateCode) Then


                RtsExit_DISCONNECTED()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "4f50c1c4-3294-445a-97a0-01d10572767b", 0, SimPrimitives.NullString)

                RtsDefault_ACTIVE()
                RetValue = True
                Return
            End If
        End If

        ' Flag 10 also follows T49in. From DISCONNECTED_NO_SCP the machine first requests SCP
        ' rather than going straight to ACTIVE.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP) Then
            ThisStateCode = "59a690f6-ad8a-45d0-bdab-1e4be11e336f"

            If SenseTrigger(ChgFlg10, ChangeEventsActive, ThisStateCode) Then


                RtsExit_DISCONNECTED_NO_SCP()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "f437e971-05e2-4bea-bfea-42095d550829", 0, SimPrimitives.NullString)

                RtsEnter_REQUESTED_NO_SCP()
                RetValue = True
                Return
            End If
        End If

        ' A rising T5in while still DISCONNECTED_NO_SCP moves to DISCONNECTED and does not
        ' activate.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP) Then
            ThisStateCode = "59a690f6-ad8a-45d0-bdab-1e4be11e336f"

            If SenseTrigger(ChgFlg11, ChangeEventsActive, ThisStateCode) Then


                RtsExit_DISCONNECTED_NO_SCP()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "c9ab36eb-8292-445a-a181-2202276d1891", 0, SimPrimitives.NullString)

                RtsEnter_DISCONNECTED()
                RetValue = True
                Return
            End If
        End If

        ' IMPERMISSIBLE is left only by a T10in edge (to IMPERMISSIBLE_NO_SCP) or a T45in edge
        ' (back to default ACTIVE). No queued message changes it.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE) Then
            ThisStateCode = "23d3f36e-104b-4e3c-8de3-ce795184e4b1"

            If SenseTrigger(ChgFlg12, ChangeEventsActive, ThisStateCode) Then


                RtsExit_IMPERMISSIBLE()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "ebf11713-f57a-4f34-b1b1-68a9ea479095", 0, SimPrimitives.NullString)

                RtsEnter_IMPERMISSIBLE_NO_SCP()
                RetValue = True
                Return
            End If
        End If

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE) Then
            ThisStateCode = "23d3f36e-104b-4e3c-8de3-ce795184e4b1"

            If SenseTrigger(ChgFlg13, ChangeEventsActive, ThisStateCode) Then


                RtsExit_IMPERMISSIBLE()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "c8a1d204-f130-4e77-bee4-bbe096c98cba", 0, SimPrimitives.NullString)

                RtsDefault_ACTIVE()
                RetValue = True
                Return
            End If
        End If

        ' IMPERMISSIBLE_NO_SCP returns to IMPERMISSIBLE on T5in and leaves D60out as it was. On
        ' T45in it requests SCP instead.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP) Then
            ThisStateCode = "b8180ee0-f815-4867-bb62-832cd4094618"

            If SenseTrigger(ChgFlg14, ChangeEventsActive, ThisStateCode) Then


                RtsExit_IMPERMISSIBLE_NO_SCP()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "e337cf1a-f39e-440b-a3f9-56b3a185257c", 0, SimPrimitives.NullString)

                RtsEnter_REQUESTED_NO_SCP()
                RetValue = True
                Return
            End If
        End If

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP) Then
            ThisStateCode = "b8180ee0-f815-4867-bb62-832cd4094618"

            If SenseTrigger(ChgFlg15, ChangeEventsActive, ThisStateCode) Then


                RtsExit_IMPERMISSIBLE_NO_SCP()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "bf5be094-bbfa-4bc4-ab35-47e9088fc94d", 0, SimPrimitives.NullString)

                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Return
            End If
        End If

        ' This is the only transition without a guard, so it fires on the very first
        ' run-to-completion, whatever ChangeEventsActive is. Once RtsCurrent_S_SCI_EfeS_Prim
        ' leaves NotIn, nothing sets it back to NotIn, so the transition never repeats.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_NotIn_S_SCI_EfeS_Prim) Then
            ThisStateCode = "25a121d1-a36d-4cc8-afe9-d2cf634e7b8f"
            ' Enter and exit of the initial pseudo-state are reported back to back, so the
            ' observer sees it pass straight through.
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "25a121d1-a36d-4cc8-afe9-d2cf634e7b8f", 0, SimPrimitives.NullString)
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "25a121d1-a36d-4cc8-afe9-d2cf634e7b8f", 0, SimPrimitives.NullString)
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "813630cc-a126-4adb-8011-6ae755533327", 0, SimPrimitives.NullString)

            cOp1_init()
            RtsEnter_DISCONNECTED_NO_SCP()
            RetValue = True
            Return
        End If

        ' Flag 16 (T48in) cancels the SCP request. Flag 17 (T5in) completes it and enters ACTIVE
        ' through its default path.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP) Then
            ThisStateCode = "a598dff8-2813-4044-91cf-7925354bb8c6"

            If SenseTrigger(ChgFlg16, ChangeEventsActive, ThisStateCode) Then


                RtsExit_REQUESTED_NO_SCP()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "edf1b7ca-c6d5-4c30-9fe4-5b12b2e5c947", 0, SimPrimitives.NullString)

                RtsEnter_DISCONNECTED_NO_SCP()
                RetValue = True
                Return
            End If
        End If

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP) Then
            ThisStateCode = "a598dff8-2813-4044-91cf-7925354bb8c6"

            If SenseTrigger(ChgFlg17, ChangeEventsActive, ThisStateCode) Then


                RtsExit_REQUESTED_NO_SCP()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "5a624c8a-62bd-4ccc-b059-7bdcf9f000ce", 0, SimPrimitives.NullString)

                RtsDefault_ACTIVE()
                RetValue = True
                Return
            End If
        End If

        ' SUSPENDED is left by T10in to REQUESTED_NO_SCP, by T48in to DISCONNECTED, or by the
        ' PDI_Available message back into ACTIVE.
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED) Then
            ThisStateCode = "b611af78-b8d5-4a88-b90a-84b47baabee5"

            If SenseTrigger(ChgFlg18, ChangeEventsActive, ThisStateCode) Then


                RtsExit_SUSPENDED()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "2e0fc8a2-818b-40d6-91c5-b15609fda445", 0, SimPrimitives.NullString)

                RtsEnter_REQUESTED_NO_SCP()
                RetValue = True
                Return
            End If
        End If

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED) Then
            ThisStateCode = "b611af78-b8d5-4a88-b90a-84b47baabee5"

            If SenseTrigger(ChgFlg19, ChangeEventsActive, ThisStateCode) Then


                RtsExit_SUSPENDED()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "254da337-b7a6-4bef-b3bd-786b02e6678e", 0, SimPrimitives.NullString)

                RtsEnter_DISCONNECTED()
                RetValue = True
                Return
            End If
        End If

        ' No transition matched, so the caller's loop ends or the next RunChangeEvents pass does
        ' nothing.
        RetValue = False


    End Sub

    ''' <summary>
    ''' Every RtsEnter_ method follows the same order: record the identifier in OperatedStates,
    ''' notify the framework, report to SimCore, set the level's current-state field, then run any
    ''' entry actions. Recording first means a change trigger cannot immediately take the machine
    ''' back out of a state it has just entered in the same pass.
    ''' </summary>
    Private Sub RtsEnter_ACTIVE()
        If Not OperatedStates.Contains("f589d9b0-1cfe-4a0b-9e13-86a8d0898523|") Then
            OperatedStates += "f589d9b0-1cfe-4a0b-9e13-86a8d0898523|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "f589d9b0-1cfe-4a0b-9e13-86a8d0898523", 0, SimPrimitives.NullString)
        SimCore.EnterState("f589d9b0-1cfe-4a0b-9e13-86a8d0898523", "ACTIVE")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE

    End Sub

    ''' <summary>
    ''' The top-level states keep only the outermost field. The inner fields were already reset to
    ''' NotIn by the exit of ACTIVE, if ACTIVE was the previous state.
    ''' </summary>
    Private Sub RtsEnter_DISCONNECTED()
        If Not OperatedStates.Contains("40ece123-bc4c-4e07-849a-9cd439d1df20|") Then
            OperatedStates += "40ece123-bc4c-4e07-849a-9cd439d1df20|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "40ece123-bc4c-4e07-849a-9cd439d1df20", 0, SimPrimitives.NullString)
        SimCore.EnterState("40ece123-bc4c-4e07-849a-9cd439d1df20", "DISCONNECTED")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED

        d50out_PDI_Connection_State.SetValue("DISCONNECTED")

    End Sub

    Private Sub RtsEnter_DISCONNECTED_NO_SCP()
        If Not OperatedStates.Contains("59a690f6-ad8a-45d0-bdab-1e4be11e336f|") Then
            OperatedStates += "59a690f6-ad8a-45d0-bdab-1e4be11e336f|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "59a690f6-ad8a-45d0-bdab-1e4be11e336f", 0, SimPrimitives.NullString)
        SimCore.EnterState("59a690f6-ad8a-45d0-bdab-1e4be11e336f", "DISCONNECTED_NO_SCP")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP

        d50out_PDI_Connection_State.SetValue("DISCONNECTED_NO_SCP")

    End Sub

    Private Sub RtsEnter_IMPERMISSIBLE()
        If Not OperatedStates.Contains("23d3f36e-104b-4e3c-8de3-ce795184e4b1|") Then
            OperatedStates += "23d3f36e-104b-4e3c-8de3-ce795184e4b1|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "23d3f36e-104b-4e3c-8de3-ce795184e4b1", 0, SimPrimitives.NullString)
        SimCore.EnterState("23d3f36e-104b-4e3c-8de3-ce795184e4b1", "IMPERMISSIBLE")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE

        d50out_PDI_Connection_State.SetValue("IMPERMISSIBLE")

    End Sub

    Private Sub RtsEnter_IMPERMISSIBLE_NO_SCP()
        If Not OperatedStates.Contains("b8180ee0-f815-4867-bb62-832cd4094618|") Then
            OperatedStates += "b8180ee0-f815-4867-bb62-832cd4094618|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "b8180ee0-f815-4867-bb62-832cd4094618", 0, SimPrimitives.NullString)
        SimCore.EnterState("b8180ee0-f815-4867-bb62-832cd4094618", "IMPERMISSIBLE_NO_SCP")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP

        d50out_PDI_Connection_State.SetValue("IMPERMISSIBLE_NO_SCP")

    End Sub

    Private Sub RtsEnter_REQUESTED_NO_SCP()
        If Not OperatedStates.Contains("a598dff8-2813-4044-91cf-7925354bb8c6|") Then
            OperatedStates += "a598dff8-2813-4044-91cf-7925354bb8c6|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "a598dff8-2813-4044-91cf-7925354bb8c6", 0, SimPrimitives.NullString)
        SimCore.EnterState("a598dff8-2813-4044-91cf-7925354bb8c6", "REQUESTED_NO_SCP")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP

        d50out_PDI_Connection_State.SetValue("REQUESTED_NO_SCP")
        ' Raised on every entry, including re-entry from DISCONNECTED_NO_SCP,
        ' IMPERMISSIBLE_NO_SCP, SUSPENDED or ACTIVE.
        T6out_Establish_SCP_Connection.SetValue(True)

    End Sub

    Private Sub RtsEnter_SUSPENDED()
        If Not OperatedStates.Contains("b611af78-b8d5-4a88-b90a-84b47baabee5|") Then
            OperatedStates += "b611af78-b8d5-4a88-b90a-84b47baabee5|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "b611af78-b8d5-4a88-b90a-84b47baabee5", 0, SimPrimitives.NullString)
        SimCore.EnterState("b611af78-b8d5-4a88-b90a-84b47baabee5", "SUSPENDED")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED

        d50out_PDI_Connection_State.SetValue("SUSPENDED")

    End Sub

    ''' <summary>
    ''' Sets only RtsCurrent_ACTIVE. The ESTABLISHING substate is chosen afterwards by
    ''' RtsDefault_ESTABLISHING.
    ''' </summary>
    Private Sub RtsEnter_ESTABLISHING()
        If Not OperatedStates.Contains("bdcc7435-7f33-4928-ae06-59dfc65451ee|") Then
            OperatedStates += "bdcc7435-7f33-4928-ae06-59dfc65451ee|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "bdcc7435-7f33-4928-ae06-59dfc65451ee", 0, SimPrimitives.NullString)
        SimCore.EnterState("bdcc7435-7f33-4928-ae06-59dfc65451ee", "ACTIVE::ESTABLISHING")
        RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING
        ' Timeout handling depends on this restart: every entry, including each retry after a
        ' timeout or a T47in edge, gives a full new D2in period measured from CurrentTime.
        RtsStartTimer(RtsAttESTABLISHING_Timer1, D2in_Con_tmax_PDI_Connection.GetLatchedValue, CurrentTime)

    End Sub

    ''' <summary>
    ''' Reached only from RECEIVING_STATUS on Initialisation_Completed. Because the ESTABLISHING
    ''' exit stops the timer first, no timeout runs while ESTABLISHED.
    ''' </summary>
    Private Sub RtsEnter_ESTABLISHED()
        If Not OperatedStates.Contains("b9b274ca-51f6-4d04-b575-d606028484e7|") Then
            OperatedStates += "b9b274ca-51f6-4d04-b575-d606028484e7|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "b9b274ca-51f6-4d04-b575-d606028484e7", 0, SimPrimitives.NullString)
        SimCore.EnterState("b9b274ca-51f6-4d04-b575-d606028484e7", "ACTIVE::ESTABLISHED")
        RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHED

        d50out_PDI_Connection_State.SetValue("ESTABLISHED")

    End Sub

    Private Sub RtsEnter_WAITING_FOR_VERSION_CHECK()
        If Not OperatedStates.Contains("9a914b97-6ed7-4a6d-8a4d-610d8bb245d0|") Then
            OperatedStates += "9a914b97-6ed7-4a6d-8a4d-610d8bb245d0|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "9a914b97-6ed7-4a6d-8a4d-610d8bb245d0", 0, SimPrimitives.NullString)
        SimCore.EnterState("9a914b97-6ed7-4a6d-8a4d-610d8bb245d0", "ACTIVE::ESTABLISHING::WAITING_FOR_VERSION_CHECK")
        RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK

        d50out_PDI_Connection_State.SetValue("WAITING_FOR_VERSION_CHECK")

    End Sub

    Private Sub RtsEnter_WAITING_FOR_INITIALISATION()
        If Not OperatedStates.Contains("ef441dfe-7565-4ca3-97e8-94ecc3b3b025|") Then
            OperatedStates += "ef441dfe-7565-4ca3-97e8-94ecc3b3b025|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "ef441dfe-7565-4ca3-97e8-94ecc3b3b025", 0, SimPrimitives.NullString)
        SimCore.EnterState("ef441dfe-7565-4ca3-97e8-94ecc3b3b025", "ACTIVE::ESTABLISHING::WAITING_FOR_INITIALISATION")
        RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION

        d50out_PDI_Connection_State.SetValue("WAITING_FOR_INITIALISATION")

    End Sub

    Private Sub RtsEnter_RECEIVING_STATUS()
        If Not OperatedStates.Contains("f9fbd6fa-9c83-489f-8748-0aa539878f54|") Then
            OperatedStates += "f9fbd6fa-9c83-489f-8748-0aa539878f54|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "f9fbd6fa-9c83-489f-8748-0aa539878f54", 0, SimPrimitives.NullString)
        SimCore.EnterState("f9fbd6fa-9c83-489f-8748-0aa539878f54", "ACTIVE::ESTABLISHING::RECEIVING_STATUS")
        RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS

        d50out_PDI_Connection_State.SetValue("RECEIVING_STATUS")

    End Sub

    Private Sub RtsEnter_OTHER_VERSION_REQUIRED()
        If Not OperatedStates.Contains("dbc2b1b7-bfe0-471d-96a8-0fee278e94e8|") Then
            OperatedStates += "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8|"
        End If

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8", 0, SimPrimitives.NullString)
        SimCore.EnterState("dbc2b1b7-bfe0-471d-96a8-0fee278e94e8", "ACTIVE::ESTABLISHING::OTHER_VERSION_REQUIRED")
        RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED

        d50out_PDI_Connection_State.SetValue("OTHER_VERSION_REQUIRED")

    End Sub

    ''' <summary>
    ''' Every RtsExit_ method checks that the state is actually current, so calling it in another
    ''' state does nothing. The exit runs outside-in for notification and inside-out for substates:
    ''' the state's own exit is reported, then RtsExitSSOf_ exits whatever substate is active. The
    ''' current-state field is left for the following RtsEnter_ to overwrite.
    ''' </summary>
    Private Sub RtsExit_ACTIVE()
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "f589d9b0-1cfe-4a0b-9e13-86a8d0898523", 0, SimPrimitives.NullString)
            RtsExitSSOf_ACTIVE()
        End If
    End Sub

    Private Sub RtsExit_DISCONNECTED()
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "40ece123-bc4c-4e07-849a-9cd439d1df20", 0, SimPrimitives.NullString)
            RtsExitSSOf_DISCONNECTED()
        End If
    End Sub

    Private Sub RtsExit_DISCONNECTED_NO_SCP()
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "59a690f6-ad8a-45d0-bdab-1e4be11e336f", 0, SimPrimitives.NullString)
            RtsExitSSOf_DISCONNECTED_NO_SCP()
        End If
    End Sub

    Private Sub RtsExit_IMPERMISSIBLE()
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "23d3f36e-104b-4e3c-8de3-ce795184e4b1", 0, SimPrimitives.NullString)
            RtsExitSSOf_IMPERMISSIBLE()
        End If
    End Sub

    Private Sub RtsExit_IMPERMISSIBLE_NO_SCP()
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "b8180ee0-f815-4867-bb62-832cd4094618", 0, SimPrimitives.NullString)
            RtsExitSSOf_IMPERMISSIBLE_NO_SCP()
        End If
    End Sub

    Private Sub RtsExit_REQUESTED_NO_SCP()
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "a598dff8-2813-4044-91cf-7925354bb8c6", 0, SimPrimitives.NullString)
            RtsExitSSOf_REQUESTED_NO_SCP()
        End If
    End Sub

    Private Sub RtsExit_SUSPENDED()
        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "b611af78-b8d5-4a88-b90a-84b47baabee5", 0, SimPrimitives.NullString)
            RtsExitSSOf_SUSPENDED()
        End If
    End Sub

    ''' <summary>
    ''' Stopping the timer after the substate exit ensures that any path out of ESTABLISHING,
    ''' whether to ESTABLISHED, out of ACTIVE or into a retry, cancels a pending timeout.
    ''' </summary>
    Private Sub RtsExit_ESTABLISHING()
        If (RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "bdcc7435-7f33-4928-ae06-59dfc65451ee", 0, SimPrimitives.NullString)
            RtsExitSSOf_ESTABLISHING()
            RtsStopTimer(RtsAttESTABLISHING_Timer1)
        End If
    End Sub

    Private Sub RtsExit_ESTABLISHED()
        If (RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHED) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "b9b274ca-51f6-4d04-b575-d606028484e7", 0, SimPrimitives.NullString)
            RtsExitSSOf_ESTABLISHED()
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_VERSION_CHECK()
        If (RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "9a914b97-6ed7-4a6d-8a4d-610d8bb245d0", 0, SimPrimitives.NullString)
            RtsExitSSOf_WAITING_FOR_VERSION_CHECK()
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_INITIALISATION()
        If (RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "ef441dfe-7565-4ca3-97e8-94ecc3b3b025", 0, SimPrimitives.NullString)
            RtsExitSSOf_WAITING_FOR_INITIALISATION()
        End If
    End Sub

    Private Sub RtsExit_RECEIVING_STATUS()
        If (RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "f9fbd6fa-9c83-489f-8748-0aa539878f54", 0, SimPrimitives.NullString)
            RtsExitSSOf_RECEIVING_STATUS()
        End If
    End Sub

    Private Sub RtsExit_OTHER_VERSION_REQUIRED()
        If (RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8", 0, SimPrimitives.NullString)
            RtsExitSSOf_OTHER_VERSION_REQUIRED()
        End If
    End Sub

    ''' <summary>
    ''' Entry into ACTIVE always lands in ESTABLISHING/WAITING_FOR_VERSION_CHECK, so every return to
    ''' ACTIVE begins with a fresh version check and a fresh timeout.
    ''' </summary>
    Private Sub RtsDefault_ACTIVE()
        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "d05ef1d3-8a6e-4d0a-8757-6cea24b4ce1a", 0, SimPrimitives.NullString)
        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "d05ef1d3-8a6e-4d0a-8757-6cea24b4ce1a", 0, SimPrimitives.NullString)
        RtsEnter_ACTIVE()

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "48221f5b-f49a-4e9d-8649-858a1ea4c24c", 0, SimPrimitives.NullString)
        RtsDefault_ESTABLISHING()
    End Sub

    ''' <summary>
    ''' Enters ESTABLISHING, which starts the timer, then sends Cd_PDI_Version_Check with D3in's
    ''' latched version, then enters WAITING_FOR_VERSION_CHECK. The reply is accepted only in that
    ''' last state.
    ''' </summary>
    Private Sub RtsDefault_ESTABLISHING()
        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "c9551e30-1655-4f5b-965e-7615f08937ba", 0, SimPrimitives.NullString)
        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "c9551e30-1655-4f5b-965e-7615f08937ba", 0, SimPrimitives.NullString)
        RtsEnter_ESTABLISHING()

        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "aae77615-89f3-41c3-8a73-9a17e4435ddf", 0, SimPrimitives.NullString)
        Me.p1inout.SendEvent(New Cd_PDI_Version_Check(Me.D3in_Con_PDI_Version.GetLatchedValue))

        RtsEnter_WAITING_FOR_VERSION_CHECK()
    End Sub


#Region "Run-To-Completion handlers for S_SCI_EfeS_Prim"

    ''' <summary>
    ''' Handled only while the top level is ACTIVE, in any substate. ProtocolError,
    ''' ContentTelegramError and FormalTelegramError each lead to IMPERMISSIBLE with their own
    ''' reason text, and any other ResetReason is ignored with RetValue False. Unlike the EIL error
    ''' transitions, this path sends no Cd_Close_PDI.
    ''' </summary>
    Private Sub RtsMsg_Reset_PDI_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean, ByVal ReportedResetReason As ResetReason)

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then

            If (ReportedResetReason = ResetReason.ProtocolError) Then

                RtsExit_ACTIVE()
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "b99b4baa-7bbc-4949-900e-872eb7f1eca7", 0, SimPrimitives.NullString)
                D60out_PDI_Impermissible_Reason.SetValue("EfeS Protocol Error")

                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Return

            Else
                If (ReportedResetReason = ResetReason.ContentTelegramError) Then

                    RtsExit_ACTIVE()
                    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "963f76cf-4d57-4042-8097-0c1849d6485d", 0, SimPrimitives.NullString)
                    D60out_PDI_Impermissible_Reason.SetValue("EfeS Content Telegram Error")

                    RtsEnter_IMPERMISSIBLE()
                    RetValue = True
                    Return

                Else
                    If (ReportedResetReason = ResetReason.FormalTelegramError) Then

                        RtsExit_ACTIVE()
                        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "a4d3ad5f-71de-4207-9c75-3cc0dd35fddf", 0, SimPrimitives.NullString)
                        D60out_PDI_Impermissible_Reason.SetValue("EfeS Formal Telegram Error")

                        RtsEnter_IMPERMISSIBLE()
                        RetValue = True
                        Return

                    End If

                End If

            End If

        End If



        RetValue = False


    End Sub

    ''' <summary>
    ''' Any ACTIVE substate moves to SUSPENDED. The exit of ACTIVE stops the ESTABLISHING timer if
    ''' it was running.
    ''' </summary>
    Private Sub RtsMsg_PDI_Not_Available_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then


            RtsExit_ACTIVE()
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "1769486e-8dec-440d-970d-ced760daccd5", 0, SimPrimitives.NullString)

            RtsEnter_SUSPENDED()
            RetValue = True
            Return

        End If

        RetValue = False


    End Sub

    ''' <summary>
    ''' The handlers for Start_Initialisation, Initialisation_Completed, PDI_Version_Check and the
    ''' timer each pass the event one level down only when the parent level is in the right state.
    ''' Anywhere else the event is dropped with RetValue False.
    ''' </summary>
    Private Sub RtsMsg_Start_Initialisation_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then

            RtsMsg_Start_Initialisation_In_ACTIVE(RetValue)

            If RetValue Then
                RetValue = True
                Return
            End If
        End If

        RetValue = False


    End Sub

    Private Sub RtsMsg_Initialisation_Completed_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then

            RtsMsg_Initialisation_Completed_In_ACTIVE(RetValue)

            If RetValue Then
                RetValue = True
                Return
            End If
        End If

        RetValue = False


    End Sub

    ''' <summary>
    ''' Handled only in SUSPENDED. Re-entering ACTIVE through the default path sends a new version
    ''' check.
    ''' </summary>
    Private Sub RtsMsg_PDI_Available_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED) Then


            RtsExit_SUSPENDED()
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "13fa50fe-ec7b-46c0-800c-fe5544fe5c8f", 0, SimPrimitives.NullString)

            RtsDefault_ACTIVE()
            RetValue = True
            Return

        End If

        RetValue = False


    End Sub


#End Region

#Region "Run-To-Completion handlers for ACTIVE"

    Private Sub RtsMsg_Start_Initialisation_In_ACTIVE(ByRef RetValue As Boolean)

        If (RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING) Then

            RtsMsg_Start_Initialisation_In_ESTABLISHING(RetValue)

            If RetValue Then
                RetValue = True
                Return
            End If
        End If

        RetValue = False


    End Sub

    Private Sub RtsMsg_Initialisation_Completed_In_ACTIVE(ByRef RetValue As Boolean)

        If (RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING) Then

            RtsMsg_Initialisation_Completed_In_ESTABLISHING(RetValue)

            If RetValue Then
                RetValue = True
                Return
            End If
        End If

        RetValue = False


    End Sub


#End Region

#Region "Run-To-Completion handlers for RtsAttESTABLISHING_Timer1 timeout"

    ''' <summary>
    ''' Reached from SMStep through the callback. A timeout that arrives after ACTIVE or
    ''' ESTABLISHING has been left falls through here with RetValue False.
    ''' </summary>
    Private Sub RtsESTABLISHING_Timer1_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then

            RtsESTABLISHING_Timer1_In_ACTIVE(RetValue)

            If RetValue Then
                RetValue = True
                Return
            End If
        End If

        RetValue = False


    End Sub

    ''' <summary>
    ''' A timeout while ESTABLISHING, in any of its four substates, sends Cd_Close_PDI and restarts
    ''' ESTABLISHING. The check is therefore repeated every D2in period until initialisation
    ''' completes or another transition leaves ACTIVE.
    ''' </summary>
    Private Sub RtsESTABLISHING_Timer1_In_ACTIVE(ByRef RetValue As Boolean)

        If (RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING) Then


            RtsExit_ESTABLISHING()
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "e877ba8d-36f2-40d7-b76e-a3d62c4d352e", 0, SimPrimitives.NullString)

            Me.p1inout.SendEvent(New Cd_Close_PDI)

            RtsDefault_ESTABLISHING()
            RetValue = True
            Return

        End If

        RetValue = False


    End Sub


#End Region

#Region "Run-To-Completion handlers for ESTABLISHING"

    ''' <summary>
    ''' Result, ChecksumData and PDIVersion are passed down unchanged. PDIVersion is not used by any
    ''' branch below.
    ''' </summary>
    Private Sub RtsMsg_PDI_Version_Check_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean, ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)

        If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then

            RtsMsg_PDI_Version_Check_In_ACTIVE(RetValue, Result, ChecksumData, PDIVersion)

            If RetValue Then
                RetValue = True
                Return
            End If

        End If

        RetValue = False


    End Sub

    Private Sub RtsMsg_PDI_Version_Check_In_ACTIVE(ByRef RetValue As Boolean, ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)

        If (RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING) Then

            RtsMsg_PDI_Version_Check_In_ESTABLISHING(RetValue, Result, ChecksumData, PDIVersion)

            If RetValue Then
                RetValue = True
                Return
            End If

        End If

        RetValue = False


    End Sub

    ''' <summary>
    ''' Only WAITING_FOR_VERSION_CHECK accepts a result. Five cases are tested in order: "match"
    ''' with the checksum checked but different, "match" with the checksum checked and equal,
    ''' "match" without the checksum check, "not match" with D39in False, and "not match" with D39in
    ''' True. Any other Result string is ignored, the machine keeps waiting, and the timer
    ''' eventually retries.
    ''' </summary>
    Private Sub RtsMsg_PDI_Version_Check_In_ESTABLISHING(ByRef RetValue As Boolean, ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)

        If (RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK) Then

            ' Example: Result "match", D23in True, ChecksumData "A" and D4in "B" take this branch.
            ' ACTIVE is left for SUSPENDED and Cd_Release_PDI_for_Maintenance is sent.
            If (Result = "match") And D23in_Con_Checksum_Data_Used.GetLatchedValue And (ChecksumData <> D4in_Con_Checksum_Data.GetLatchedValue) Then

                ' Leaves the whole of ACTIVE, not just the leaf, because SUSPENDED is a top-level
                ' state. The ESTABLISHING timer is stopped on the way out.
                RtsExit_ACTIVE()
                ' The chain of transition notifications reports each step of the decision path
                ' that was taken, so the observer sees the same route through the choice points as
                ' the code took.
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "23f1ee4a-8367-4543-8c79-c89a99f63600", 0, SimPrimitives.NullString)
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "e897e3fb-308c-4e1d-be8b-8577c3703bc2", 0, SimPrimitives.NullString)
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "0def6374-cead-4fcd-9af7-8dec86349915", 0, SimPrimitives.NullString)
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "e88bc0eb-629b-49e4-8c2a-5500dbb38f7c", 0, SimPrimitives.NullString)
                ' Both memories are written on every accepted outcome, with the values from this
                ' message, whichever branch is taken.
                Mem_PDI_Version_Result = Result

                Mem_Checksum_Data = ChecksumData

                Me.p1inout.SendEvent(New Cd_Release_PDI_for_Maintenance)

                RtsEnter_SUSPENDED()
                RetValue = True
                Return

            Else
                If (Result = "match") And D23in_Con_Checksum_Data_Used.GetLatchedValue And (ChecksumData = D4in_Con_Checksum_Data.GetLatchedValue) Then

                    ' Only the leaf is exited here, so the machine stays in ESTABLISHING and the
                    ' timeout keeps running while initialisation is awaited.
                    RtsExit_WAITING_FOR_VERSION_CHECK()
                    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "23f1ee4a-8367-4543-8c79-c89a99f63600", 0, SimPrimitives.NullString)
                    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "e897e3fb-308c-4e1d-be8b-8577c3703bc2", 0, SimPrimitives.NullString)
                    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "0def6374-cead-4fcd-9af7-8dec86349915", 0, SimPrimitives.NullString)
                    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "b7716bb4-3f67-49c4-aabb-341f3c16d56c", 0, SimPrimitives.NullString)
                    Mem_PDI_Version_Result = Result

                    Mem_Checksum_Data = ChecksumData

                    Me.p1inout.SendEvent(New Cd_Initialisation_Request)

                    RtsEnter_WAITING_FOR_INITIALISATION()
                    RetValue = True
                    Return

                Else
                    ' With D23in False the checksum is never compared, so any ChecksumData,
                    ' including one that differs from D4in, leads to the initialisation request.
                    If (Result = "match") And Not D23in_Con_Checksum_Data_Used.GetLatchedValue Then

                        RtsExit_WAITING_FOR_VERSION_CHECK()
                        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "23f1ee4a-8367-4543-8c79-c89a99f63600", 0, SimPrimitives.NullString)
                        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "e897e3fb-308c-4e1d-be8b-8577c3703bc2", 0, SimPrimitives.NullString)
                        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "6a36e462-1263-42fb-9d37-4d8cbb80dfa9", 0, SimPrimitives.NullString)
                        Mem_PDI_Version_Result = Result

                        Mem_Checksum_Data = ChecksumData

                        Me.p1inout.SendEvent(New Cd_Initialisation_Request)

                        RtsEnter_WAITING_FOR_INITIALISATION()
                        RetValue = True
                        Return

                    Else


                        ' Asks for another version through T46out and closes the PDI, then waits
                        ' in OTHER_VERSION_REQUIRED until a T47in edge restarts the check or the
                        ' timer retries it.
                        If (Result = "not match") And Not D39in_Con_Last_PDI_Version.GetLatchedValue Then

                            RtsExit_WAITING_FOR_VERSION_CHECK()
                            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "23f1ee4a-8367-4543-8c79-c89a99f63600", 0, SimPrimitives.NullString)
                            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "33a62db1-a1a6-4b0a-9cf0-909022050e22", 0, SimPrimitives.NullString)
                            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "0ffc90bf-df2e-4bf7-aa86-29904c103385", 0, SimPrimitives.NullString)
                            Mem_PDI_Version_Result = Result

                            Mem_Checksum_Data = ChecksumData

                            T46out_Con_Other_PDI_Version_Request.SetValue(True)
                            Me.p1inout.SendEvent(New Cd_Close_PDI)

                            RtsEnter_OTHER_VERSION_REQUIRED()
                            RetValue = True
                            Return

                        Else
                            ' With D39in True there is no other version to try, so the machine
                            ' releases for maintenance and suspends instead.
                            If (Result = "not match") And D39in_Con_Last_PDI_Version.GetLatchedValue Then

                                RtsExit_ACTIVE()
                                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "23f1ee4a-8367-4543-8c79-c89a99f63600", 0, SimPrimitives.NullString)
                                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "33a62db1-a1a6-4b0a-9cf0-909022050e22", 0, SimPrimitives.NullString)
                                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "30dd7e7a-905c-408f-9390-fa558ad586c4", 0, SimPrimitives.NullString)
                                Mem_PDI_Version_Result = Result

                                Mem_Checksum_Data = ChecksumData

                                Me.p1inout.SendEvent(New Cd_Release_PDI_for_Maintenance)

                                RtsEnter_SUSPENDED()
                                RetValue = True
                                Return

                            End If

                        End If

                    End If

                End If

            End If
        End If

        RetValue = False


    End Sub

    ''' <summary>
    ''' Accepted only in WAITING_FOR_INITIALISATION. In the other ESTABLISHING substates the message
    ''' is ignored.
    ''' </summary>
    Private Sub RtsMsg_Start_Initialisation_In_ESTABLISHING(ByRef RetValue As Boolean)

        If (RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION) Then


            RtsExit_WAITING_FOR_INITIALISATION()
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "7106ff56-4b00-4639-a933-efc94e663fd6", 0, SimPrimitives.NullString)

            RtsEnter_RECEIVING_STATUS()
            RetValue = True
            Return

        End If

        RetValue = False


    End Sub

    ''' <summary>
    ''' The only way to ESTABLISHED. Exiting ESTABLISHING stops the retry timer, which ends the
    ''' timeout cycle.
    ''' </summary>
    Private Sub RtsMsg_Initialisation_Completed_In_ESTABLISHING(ByRef RetValue As Boolean)

        If (RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS) Then


            RtsExit_ESTABLISHING()
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransitions, "3c7998cc-0e79-4e0c-89a2-fb9eb2e1b443", 0, SimPrimitives.NullString)

            RtsEnter_ESTABLISHED()
            RetValue = True
            Return

        End If

        RetValue = False


    End Sub


#End Region


    ''' <summary>
    ''' A Shared entry point that SMStep calls with the instance when the timer has elapsed.
    ''' </summary>
    Private Shared Sub RtsESTABLISHING_Timer1_CallBack(ByRef pInstance As S_SCI_EfeS_Prim)
        pInstance.RtsESTABLISHING_Timer1()
    End Sub

#End Region

#Region " *** Receivers "

    ''' <summary>
    ''' Every receiver has the same shape: take RtsBusy, run the message handler, drain
    ''' RtsRunToCompletion with change events inactive, then release RtsBusy. Because SenseTrigger
    ''' refuses everything while change events are inactive, the drain loop can only run the initial
    ''' transition, so change triggers wait for the next RunChangeEvents.
    ''' </summary>
    Sub RtsMsg_PDI_Not_Available()

        Dim RetValue As Boolean = False


        RtsLock(RtsBusy)

        RtsMsg_PDI_Not_Available_In_S_SCI_EfeS_Prim(RetValue)


        ' RetValue is forced True so the drain loop runs at least once, whatever the handler
        ' returned. It stops at the first pass that fires nothing.
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While


        RtsUnlock(RtsBusy)

    End Sub

    Sub RtsMsg_Reset_PDI(ByVal ReportedResetReason As ResetReason)

        Dim RetValue As Boolean = False


        RtsLock(RtsBusy)

        RtsMsg_Reset_PDI_In_S_SCI_EfeS_Prim(RetValue, ReportedResetReason)


        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While


        RtsUnlock(RtsBusy)

    End Sub

    Private Sub RtsESTABLISHING_Timer1()

        ' The timer is stopped before the lock is taken, so a HasElapsed check in the next SMStep
        ' cannot deliver the same timeout twice.
        RtsStopTimer(RtsAttESTABLISHING_Timer1)
        Dim RetValue As Boolean = False


        RtsLock(RtsBusy)

        RtsESTABLISHING_Timer1_In_S_SCI_EfeS_Prim(RetValue)


        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While


        RtsUnlock(RtsBusy)

    End Sub

    Sub RtsMsg_PDI_Version_Check(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)

        Dim RetValue As Boolean = False


        RtsLock(RtsBusy)

        RtsMsg_PDI_Version_Check_In_S_SCI_EfeS_Prim(RetValue, Result, ChecksumData, PDIVersion)


        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While


        RtsUnlock(RtsBusy)

    End Sub

    Sub RtsMsg_Start_Initialisation()

        Dim RetValue As Boolean = False


        RtsLock(RtsBusy)

        RtsMsg_Start_Initialisation_In_S_SCI_EfeS_Prim(RetValue)


        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While


        RtsUnlock(RtsBusy)

    End Sub

    Sub RtsMsg_Initialisation_Completed()

        Dim RetValue As Boolean = False


        RtsLock(RtsBusy)

        RtsMsg_Initialisation_Completed_In_S_SCI_EfeS_Prim(RetValue)


        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While


        RtsUnlock(RtsBusy)

    End Sub

    Sub RtsMsg_PDI_Available()

        Dim RetValue As Boolean = False


        RtsLock(RtsBusy)

        RtsMsg_PDI_Available_In_S_SCI_EfeS_Prim(RetValue)


        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While


        RtsUnlock(RtsBusy)

    End Sub

#End Region

#Region "Default transition executors"

    ''' <summary>
    ''' Marks ACTIVE as touched, exits whichever ACTIVE substate is current, and then resets
    ''' RtsCurrent_ACTIVE to NotIn_ACTIVE. Without that reset, handlers that test RtsCurrent_ACTIVE
    ''' would still see an old substate after ACTIVE had been left.
    ''' </summary>
    Private Sub RtsExitSSOf_ACTIVE()
        If Not OperatedStates.Contains("f589d9b0-1cfe-4a0b-9e13-86a8d0898523|") Then
            OperatedStates += "f589d9b0-1cfe-4a0b-9e13-86a8d0898523|"
        End If

        Select Case (RtsCurrent_ACTIVE)
            Case RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING
                RtsExit_ESTABLISHING()
                Exit Select
            Case RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHED
                RtsExit_ESTABLISHED()
                Exit Select

        End Select
        RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_NotIn_ACTIVE

    End Sub

    ''' <summary>
    ''' The leaf-state versions only mark the state as touched in OperatedStates, which keeps a left
    ''' state from firing a change transition later in the same pass.
    ''' </summary>
    Private Sub RtsExitSSOf_DISCONNECTED()
        If Not OperatedStates.Contains("40ece123-bc4c-4e07-849a-9cd439d1df20|") Then
            OperatedStates += "40ece123-bc4c-4e07-849a-9cd439d1df20|"
        End If

    End Sub

    Private Sub RtsExitSSOf_DISCONNECTED_NO_SCP()
        If Not OperatedStates.Contains("59a690f6-ad8a-45d0-bdab-1e4be11e336f|") Then
            OperatedStates += "59a690f6-ad8a-45d0-bdab-1e4be11e336f|"
        End If

    End Sub

    Private Sub RtsExitSSOf_IMPERMISSIBLE()
        If Not OperatedStates.Contains("23d3f36e-104b-4e3c-8de3-ce795184e4b1|") Then
            OperatedStates += "23d3f36e-104b-4e3c-8de3-ce795184e4b1|"
        End If

    End Sub

    Private Sub RtsExitSSOf_IMPERMISSIBLE_NO_SCP()
        If Not OperatedStates.Contains("b8180ee0-f815-4867-bb62-832cd4094618|") Then
            OperatedStates += "b8180ee0-f815-4867-bb62-832cd4094618|"
        End If

    End Sub

    Private Sub RtsExitSSOf_REQUESTED_NO_SCP()
        If Not OperatedStates.Contains("a598dff8-2813-4044-91cf-7925354bb8c6|") Then
            OperatedStates += "a598dff8-2813-4044-91cf-7925354bb8c6|"
        End If

    End Sub

    Private Sub RtsExitSSOf_SUSPENDED()
        If Not OperatedStates.Contains("b611af78-b8d5-4a88-b90a-84b47baabee5|") Then
            OperatedStates += "b611af78-b8d5-4a88-b90a-84b47baabee5|"
        End If

    End Sub

    ''' <summary>
    ''' Exits the current ESTABLISHING substate and resets RtsCurrent_ESTABLISHING to
    ''' NotIn_ESTABLISHING, so the version-check and initialisation handlers ignore late messages
    ''' once ESTABLISHING has been left.
    ''' </summary>
    Private Sub RtsExitSSOf_ESTABLISHING()
        If Not OperatedStates.Contains("bdcc7435-7f33-4928-ae06-59dfc65451ee|") Then
            OperatedStates += "bdcc7435-7f33-4928-ae06-59dfc65451ee|"
        End If

        Select Case (RtsCurrent_ESTABLISHING)
            Case RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK
                RtsExit_WAITING_FOR_VERSION_CHECK()
                Exit Select
            Case RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION
                RtsExit_WAITING_FOR_INITIALISATION()
                Exit Select
            Case RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS
                RtsExit_RECEIVING_STATUS()
                Exit Select
            Case RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED
                RtsExit_OTHER_VERSION_REQUIRED()
                Exit Select

        End Select
        RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_NotIn_ESTABLISHING

    End Sub

    Private Sub RtsExitSSOf_ESTABLISHED()
        If Not OperatedStates.Contains("b9b274ca-51f6-4d04-b575-d606028484e7|") Then
            OperatedStates += "b9b274ca-51f6-4d04-b575-d606028484e7|"
        End If

    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_VERSION_CHECK()
        If Not OperatedStates.Contains("9a914b97-6ed7-4a6d-8a4d-610d8bb245d0|") Then
            OperatedStates += "9a914b97-6ed7-4a6d-8a4d-610d8bb245d0|"
        End If

    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_INITIALISATION()
        If Not OperatedStates.Contains("ef441dfe-7565-4ca3-97e8-94ecc3b3b025|") Then
            OperatedStates += "ef441dfe-7565-4ca3-97e8-94ecc3b3b025|"
        End If

    End Sub

    Private Sub RtsExitSSOf_RECEIVING_STATUS()
        If Not OperatedStates.Contains("f9fbd6fa-9c83-489f-8748-0aa539878f54|") Then
            OperatedStates += "f9fbd6fa-9c83-489f-8748-0aa539878f54|"
        End If

    End Sub

    Private Sub RtsExitSSOf_OTHER_VERSION_REQUIRED()
        If Not OperatedStates.Contains("dbc2b1b7-bfe0-471d-96a8-0fee278e94e8|") Then
            OperatedStates += "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8|"
        End If

    End Sub


#End Region

#Region "Queue Management"


    ''' <summary>
    ''' Advances the ESTABLISHING timer to the new time and, if it has elapsed, stops it and runs
    ''' the timeout handling. It then reports through TTL how soon another step is needed.
    ''' </summary>
    Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        ' 10000.0 is the starting bound that Duration.MinOf compares with the timer's TimeToLive,
        ' so the returned TTL is never above it.
        Dim RetTTL As Duration = 10000.0

        CurrentTime = NewCurrentTime
        RtsAttESTABLISHING_Timer1.TStep(CurrentTime)

        If RtsAttESTABLISHING_Timer1.HasElapsed Then
            RtsAttESTABLISHING_Timer1.TStop()
            RtsESTABLISHING_Timer1_CallBack(Me)
        End If
        RetTTL = Duration.MinOf(RetTTL, RtsAttESTABLISHING_Timer1.TimeToLive)
        TTL = RetTTL

    End Sub

    ''' <summary>
    ''' The order matters. The initial transition runs before any message so the handlers see a
    ''' started machine. Queued messages come before the timer step, so a reply arriving in the same
    ''' step as a timeout is handled first. Change events come last and see the state that messages
    ''' and timeout left behind.
    ''' </summary>
    Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)

        If Not SMStarted Then
            Dim ExecuteAgain As Boolean = True
            While ExecuteAgain
                RtsRunToCompletion(ExecuteAgain)
            End While
            SMStarted = True
        End If

        ' Dispatches every message already queued. Each one goes through DispatchOne to its
        ' receiver and runs to completion under RtsBusy.
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()

    End Sub

    ''' <summary>
    ''' Runs in three phases. First, rising edges are detected on every pulsed input and up to
    ''' nineteen guarded passes are run. Second, each input that still needs it is replayed with its
    ''' flag isolated while DecrementInPorts reports work. Finally, every flag is cleared, so an
    ''' input that stays high fires only on its rising step.
    ''' </summary>
    Sub RunChangeEvents()

        Dim ExecuteAgain As Boolean = False

        ' EvalTrigger compares each input with its level from the previous call. Inputs that are
        ' read several times, such as T10in for flags 1, 8, 12 and 18, give the same edge to every
        ' flag that watches them.
        Dim ChgNow17 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)
        ChgFlg17 = EvalTrigger(ChgNow17, ChgFlgLast17)
        Dim ChgNow12 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)
        ChgFlg12 = EvalTrigger(ChgNow12, ChgFlgLast12)
        Dim ChgNow8 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)
        ChgFlg8 = EvalTrigger(ChgNow8, ChgFlgLast8)
        Dim ChgNow16 As Boolean = CBool(T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue)
        ChgFlg16 = EvalTrigger(ChgNow16, ChgFlgLast16)
        Dim ChgNow3 As Boolean = CBool(T21in_Formal_Telegram_Error.GetLatchedValue)
        ChgFlg3 = EvalTrigger(ChgNow3, ChgFlgLast3)
        Dim ChgNow1 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)
        ChgFlg1 = EvalTrigger(ChgNow1, ChgFlgLast1)
        Dim ChgNow13 As Boolean = CBool(T45in_Reset_Severe_Error.GetLatchedValue)
        ChgFlg13 = EvalTrigger(ChgNow13, ChgFlgLast13)
        Dim ChgNow7 As Boolean = CBool(T47in_Con_Other_PDI_Version_Available.GetLatchedValue)
        ChgFlg7 = EvalTrigger(ChgNow7, ChgFlgLast7)
        Dim ChgNow10 As Boolean = CBool(T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue)
        ChgFlg10 = EvalTrigger(ChgNow10, ChgFlgLast10)
        Dim ChgNow15 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)
        ChgFlg15 = EvalTrigger(ChgNow15, ChgFlgLast15)
        Dim ChgNow2 As Boolean = CBool(T20in_Protocol_Error.GetLatchedValue)
        ChgFlg2 = EvalTrigger(ChgNow2, ChgFlgLast2)
        Dim ChgNow9 As Boolean = CBool(T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue)
        ChgFlg9 = EvalTrigger(ChgNow9, ChgFlgLast9)
        Dim ChgNow18 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)
        ChgFlg18 = EvalTrigger(ChgNow18, ChgFlgLast18)
        Dim ChgNow4 As Boolean = CBool(T22in_Content_Telegram_Error.GetLatchedValue)
        ChgFlg4 = EvalTrigger(ChgNow4, ChgFlgLast4)
        Dim ChgNow6 As Boolean = CBool(T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue)
        ChgFlg6 = EvalTrigger(ChgNow6, ChgFlgLast6)
        Dim ChgNow5 As Boolean = CBool(T44in_Initiate_Maintenance.GetLatchedValue)
        ChgFlg5 = EvalTrigger(ChgNow5, ChgFlgLast5)
        Dim ChgNow14 As Boolean = CBool(T45in_Reset_Severe_Error.GetLatchedValue)
        ChgFlg14 = EvalTrigger(ChgNow14, ChgFlgLast14)
        Dim ChgNow19 As Boolean = CBool(T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue)
        ChgFlg19 = EvalTrigger(ChgNow19, ChgFlgLast19)
        Dim ChgNow11 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)
        ChgFlg11 = EvalTrigger(ChgNow11, ChgFlgLast11)


        ' Clearing the list makes every state eligible again for this batch of passes.
        OperatedStates = ""
        ' Nineteen calls, one for each change flag. Each call fires at most one transition, and
        ' the state it leaves or enters is then listed in OperatedStates. Example: T10in rises
        ' while ESTABLISHED. The first call fires flag 1 into REQUESTED_NO_SCP, and the later
        ' calls find REQUESTED_NO_SCP already listed, so the edge cannot chain further.
        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        RtsRunToCompletion(ExecuteAgain, True)

        ' The last-seen levels are saved only after the passes, so every flag stayed True for the
        ' whole batch above. The next call reports an edge only if the input drops and rises
        ' again.
        ChgFlgLast17 = ChgNow17
        ChgFlgLast12 = ChgNow12
        ChgFlgLast8 = ChgNow8
        ChgFlgLast16 = ChgNow16
        ChgFlgLast3 = ChgNow3
        ChgFlgLast1 = ChgNow1
        ChgFlgLast13 = ChgNow13
        ChgFlgLast7 = ChgNow7
        ChgFlgLast10 = ChgNow10
        ChgFlgLast15 = ChgNow15
        ChgFlgLast2 = ChgNow2
        ChgFlgLast9 = ChgNow9
        ChgFlgLast18 = ChgNow18
        ChgFlgLast4 = ChgNow4
        ChgFlgLast6 = ChgNow6
        ChgFlgLast5 = ChgNow5
        ChgFlgLast14 = ChgNow14
        ChgFlgLast19 = ChgNow19
        ChgFlgLast11 = ChgNow11


        ' Loops while at least one input port's Decrement returns True. Each pass first reads
        ' every trigger input with the ports masked (XI) and then unmasked (SI).
        While DecrementInPorts()

            MaskInPorts(True)
            Dim XI17 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)
            Dim XI12 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)
            Dim XI8 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)
            Dim XI16 As Boolean = CBool(T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue)
            Dim XI3 As Boolean = CBool(T21in_Formal_Telegram_Error.GetLatchedValue)
            Dim XI1 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)
            Dim XI13 As Boolean = CBool(T45in_Reset_Severe_Error.GetLatchedValue)
            Dim XI7 As Boolean = CBool(T47in_Con_Other_PDI_Version_Available.GetLatchedValue)
            Dim XI10 As Boolean = CBool(T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue)
            Dim XI15 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)
            Dim XI2 As Boolean = CBool(T20in_Protocol_Error.GetLatchedValue)
            Dim XI9 As Boolean = CBool(T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue)
            Dim XI18 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)
            Dim XI4 As Boolean = CBool(T22in_Content_Telegram_Error.GetLatchedValue)
            Dim XI6 As Boolean = CBool(T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue)
            Dim XI5 As Boolean = CBool(T44in_Initiate_Maintenance.GetLatchedValue)
            Dim XI14 As Boolean = CBool(T45in_Reset_Severe_Error.GetLatchedValue)
            Dim XI19 As Boolean = CBool(T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue)
            Dim XI11 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)
            MaskInPorts(False)
            Dim SI17 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)
            Dim SI12 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)
            Dim SI8 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)
            Dim SI16 As Boolean = CBool(T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue)
            Dim SI3 As Boolean = CBool(T21in_Formal_Telegram_Error.GetLatchedValue)
            Dim SI1 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)
            Dim SI13 As Boolean = CBool(T45in_Reset_Severe_Error.GetLatchedValue)
            Dim SI7 As Boolean = CBool(T47in_Con_Other_PDI_Version_Available.GetLatchedValue)
            Dim SI10 As Boolean = CBool(T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue)
            Dim SI15 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)
            Dim SI2 As Boolean = CBool(T20in_Protocol_Error.GetLatchedValue)
            Dim SI9 As Boolean = CBool(T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue)
            Dim SI18 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)
            Dim SI4 As Boolean = CBool(T22in_Content_Telegram_Error.GetLatchedValue)
            Dim SI6 As Boolean = CBool(T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue)
            Dim SI5 As Boolean = CBool(T44in_Initiate_Maintenance.GetLatchedValue)
            Dim SI14 As Boolean = CBool(T45in_Reset_Severe_Error.GetLatchedValue)
            Dim SI19 As Boolean = CBool(T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue)
            Dim SI11 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)
            ' The flags are copied before any test because each test below overwrites all nineteen
            ' ChgFlg fields. Without the copy, an earlier test could hide or invent an edge for a
            ' later one.
            Dim CF17 As Boolean = ChgFlg17
            Dim CF12 As Boolean = ChgFlg12
            Dim CF8 As Boolean = ChgFlg8
            Dim CF16 As Boolean = ChgFlg16
            Dim CF3 As Boolean = ChgFlg3
            Dim CF1 As Boolean = ChgFlg1
            Dim CF13 As Boolean = ChgFlg13
            Dim CF7 As Boolean = ChgFlg7
            Dim CF10 As Boolean = ChgFlg10
            Dim CF15 As Boolean = ChgFlg15
            Dim CF2 As Boolean = ChgFlg2
            Dim CF9 As Boolean = ChgFlg9
            Dim CF18 As Boolean = ChgFlg18
            Dim CF4 As Boolean = ChgFlg4
            Dim CF6 As Boolean = ChgFlg6
            Dim CF5 As Boolean = ChgFlg5
            Dim CF14 As Boolean = ChgFlg14
            Dim CF19 As Boolean = ChgFlg19
            Dim CF11 As Boolean = ChgFlg11


            ' A trigger is replayed only if its edge was flagged, it reads True unmasked and it
            ' reads False masked. Every other flag is forced False and OperatedStates is cleared,
            ' so this pass can fire only transitions guarded by this single flag.
            If CF17 And SI17 And Not XI17 Then
                ChgFlg17 = True
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF12 And SI12 And Not XI12 Then
                ChgFlg17 = False
                ChgFlg12 = True
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF8 And SI8 And Not XI8 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = True
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF16 And SI16 And Not XI16 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = True
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF3 And SI3 And Not XI3 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = True
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF1 And SI1 And Not XI1 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = True
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF13 And SI13 And Not XI13 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = True
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF7 And SI7 And Not XI7 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = True
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF10 And SI10 And Not XI10 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = True
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF15 And SI15 And Not XI15 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = True
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF2 And SI2 And Not XI2 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = True
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF9 And SI9 And Not XI9 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = True
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF18 And SI18 And Not XI18 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = True
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF4 And SI4 And Not XI4 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = True
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF6 And SI6 And Not XI6 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = True
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF5 And SI5 And Not XI5 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = True
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF14 And SI14 And Not XI14 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = True
                ChgFlg19 = False
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF19 And SI19 And Not XI19 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = True
                ChgFlg11 = False
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If

            If CF11 And SI11 And Not XI11 Then
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg8 = False
                ChgFlg16 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg15 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg6 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg19 = False
                ChgFlg11 = True
                OperatedStates = ""
                RtsRunToCompletion(ExecuteAgain, True)

            End If


        End While


        ' Clearing every flag at the end means the receivers' drain loops and the next step's
        ' SMQueueStep cannot see stale edges. ChgFlgLast still holds the level needed for the next
        ' edge check.
        ChgFlg17 = False
        ChgFlg12 = False
        ChgFlg8 = False
        ChgFlg16 = False
        ChgFlg3 = False
        ChgFlg1 = False
        ChgFlg13 = False
        ChgFlg7 = False
        ChgFlg10 = False
        ChgFlg15 = False
        ChgFlg2 = False
        ChgFlg9 = False
        ChgFlg18 = False
        ChgFlg4 = False
        ChgFlg6 = False
        ChgFlg5 = False
        ChgFlg14 = False
        ChgFlg19 = False
        ChgFlg11 = False


    End Sub

    ''' <summary>
    ''' Returns True only when change events are active, the source state is not in OperatedStates,
    ''' and the trigger value is True. Example: with ChangeEventActive False, the result is False
    ''' even for a flagged edge, which is why receivers cannot fire change transitions.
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
    ''' <summary>
    ''' Detects a rising edge. (True, False) gives True, while (True, True) and (False, anything)
    ''' give False, so a level held high fires only on the step where it first rises.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If ExprValue And Not LastExprValue Then
            EvalTrigger = True
        End If
    End Function

    ''' <summary>
    ''' The VB Or on Booleans does not short-circuit, so Decrement is called on every input port on
    ''' each call, even after one has already returned True. The result is True when any port
    ''' returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        DecrementInPorts = False
        DecrementInPorts = DecrementInPorts Or D23in_Con_Checksum_Data_Used.Decrement
        DecrementInPorts = DecrementInPorts Or D2in_Con_tmax_PDI_Connection.Decrement
        DecrementInPorts = DecrementInPorts Or D39in_Con_Last_PDI_Version.Decrement
        DecrementInPorts = DecrementInPorts Or D3in_Con_PDI_Version.Decrement
        DecrementInPorts = DecrementInPorts Or D4in_Con_Checksum_Data.Decrement
        DecrementInPorts = DecrementInPorts Or T10in_SCP_Connection_Terminated.Decrement
        DecrementInPorts = DecrementInPorts Or T20in_Protocol_Error.Decrement
        DecrementInPorts = DecrementInPorts Or T21in_Formal_Telegram_Error.Decrement
        DecrementInPorts = DecrementInPorts Or T22in_Content_Telegram_Error.Decrement
        DecrementInPorts = DecrementInPorts Or T44in_Initiate_Maintenance.Decrement
        DecrementInPorts = DecrementInPorts Or T45in_Reset_Severe_Error.Decrement
        DecrementInPorts = DecrementInPorts Or T47in_Con_Other_PDI_Version_Available.Decrement
        DecrementInPorts = DecrementInPorts Or T48in_Disable_Or_Disconnect_PDI_EfeS.Decrement
        DecrementInPorts = DecrementInPorts Or T49in_Enable_Or_Connect_PDI_EfeS.Decrement
        DecrementInPorts = DecrementInPorts Or T5in_SCP_Connection_Established.Decrement
    End Function
    ''' <summary>
    ''' Applies the same mask setting to all fifteen input ports, both D and T, so the XI and SI
    ''' readings in RunChangeEvents are each taken with a uniform port state.
    ''' </summary>
    Public Sub MaskInPorts(What As Boolean)
        D23in_Con_Checksum_Data_Used.Mask(What)
        D2in_Con_tmax_PDI_Connection.Mask(What)
        D39in_Con_Last_PDI_Version.Mask(What)
        D3in_Con_PDI_Version.Mask(What)
        D4in_Con_Checksum_Data.Mask(What)
        T10in_SCP_Connection_Terminated.Mask(What)
        T20in_Protocol_Error.Mask(What)
        T21in_Formal_Telegram_Error.Mask(What)
        T22in_Content_Telegram_Error.Mask(What)
        T44in_Initiate_Maintenance.Mask(What)
        T45in_Reset_Severe_Error.Mask(What)
        T47in_Con_Other_PDI_Version_Available.Mask(What)
        T48in_Disable_Or_Disconnect_PDI_EfeS.Mask(What)
        T49in_Enable_Or_Connect_PDI_EfeS.Mask(What)
        T5in_SCP_Connection_Established.Mask(What)
    End Sub

    ''' <summary>
    ''' Each instance owns its own queue, and GetQueue exposes it so the support library can post
    ''' messages to this machine.
    ''' </summary>
    Dim TheQueue As New S_SCI_EfeS_PrimSMQueue
    Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue
        Return Me.TheQueue
    End Function
    Protected Class S_SCI_EfeS_PrimSMQueue : Inherits SMSupport.SMQueue


        ''' <summary>
        ''' Casts the target back to this class, records the sender, and routes by message Id to the
        ''' matching receiver, passing on the message's fields. A message whose Id matches no case
        ''' is dropped without effect.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim ThisInstance As S_SCI_EfeS_Prim = DirectCast(Target, S_SCI_EfeS_Prim)
            ThisInstance.Sender = Msg.GetSender


            Select Case Msg.GetId

                Case Msg_PDI_Not_Available.Id
                    Dim CastMsg As Msg_PDI_Not_Available = DirectCast(Msg, Msg_PDI_Not_Available)
                    ThisInstance.RtsMsg_PDI_Not_Available()
                    Return

                Case Msg_Reset_PDI.Id
                    Dim CastMsg As Msg_Reset_PDI = DirectCast(Msg, Msg_Reset_PDI)
                    ThisInstance.RtsMsg_Reset_PDI(CastMsg.ReportedResetReason)
                    Return

                Case Msg_PDI_Version_Check.Id
                    Dim CastMsg As Msg_PDI_Version_Check = DirectCast(Msg, Msg_PDI_Version_Check)
                    ThisInstance.RtsMsg_PDI_Version_Check(CastMsg.Result, CastMsg.ChecksumData, CastMsg.PDIVersion)
                    Return

                Case Msg_Start_Initialisation.Id
                    Dim CastMsg As Msg_Start_Initialisation = DirectCast(Msg, Msg_Start_Initialisation)
                    ThisInstance.RtsMsg_Start_Initialisation()
                    Return

                Case Msg_Initialisation_Completed.Id
                    Dim CastMsg As Msg_Initialisation_Completed = DirectCast(Msg, Msg_Initialisation_Completed)
                    ThisInstance.RtsMsg_Initialisation_Completed()
                    Return

                Case Msg_PDI_Available.Id
                    Dim CastMsg As Msg_PDI_Available = DirectCast(Msg, Msg_PDI_Available)
                    ThisInstance.RtsMsg_PDI_Available()


            End Select
        End Sub


    End Class


#End Region

    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As S_SCI_EfeS_Prim)
    End Sub

    ''' <summary>
    ''' Looks up the requested attribute by name and writes its text form into Value. RetValue
    ''' carries the converter's result, and it stays 0 when the name matches nothing or names one of
    ''' the "$" entries. "$ClassID" and "$Model" return the identifiers registered in SMGInitialize,
    ''' and "$AttributeNames" returns a count followed by "|"-separated names.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As S_SCI_EfeS_Prim)


        Dim converted As Integer = 0

        If (Name = "RtsCurrent_S_SCI_EfeS_Prim") Then
            converted = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_EfeS_Prim, "RtsS_SCI_EfeS_Prim_States")
        End If
        If (Name = "RtsCurrent_ACTIVE") Then
            converted = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsS_SCI_EfeS_PrimACTIVE_States")
        End If
        If (Name = "RtsCurrent_ESTABLISHING") Then
            converted = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsS_SCI_EfeS_PrimESTABLISHING_States")
        End If
        If (Name = "RtsBusy") Then
            converted = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "RtsCurrent_S_SCI_EfeS_Prim") Then
            converted = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_EfeS_Prim, "RtsS_SCI_EfeS_Prim_States")
        End If
        If (Name = "RtsCurrent_ACTIVE") Then
            converted = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsS_SCI_EfeS_PrimACTIVE_States")
        End If
        If (Name = "RtsCurrent_ESTABLISHING") Then
            converted = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsS_SCI_EfeS_PrimESTABLISHING_States")
        End If
        If (Name = "RtsBusy") Then
            converted = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "$ClassID") Then
            Value = "12a3fc7b-e1a9-4000-a330-e34983cb84c8"
        End If
        If (Name = "$Model") Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        If (Name = "$AttributeNames") Then
            Value = "8"
            Value &= "|" & "RtsCurrent_S_SCI_EfeS_Prim"
            Value &= "|" & "RtsCurrent_ACTIVE"
            Value &= "|" & "RtsCurrent_ESTABLISHING"
            Value &= "|" & "RtsBusy"

            Value &= "|" & "RtsCurrent_S_SCI_EfeS_Prim"
            Value &= "|" & "RtsCurrent_ACTIVE"
            Value &= "|" & "RtsCurrent_ESTABLISHING"
            Value &= "|" & "RtsBusy"

        End If

        RetValue = converted
    End Sub

    ''' <summary>
    ''' Writes a state field straight from its text form through TypeConverterBase. Setting a
    ''' current-state field this way bypasses the entry and exit methods, so no entry actions, timer
    ''' start or output updates happen.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_EfeS_Prim)


        Dim converted As Integer = 0

        If (Name = "RtsCurrent_S_SCI_EfeS_Prim") Then
            converted = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_EfeS_Prim, Value, "RtsS_SCI_EfeS_Prim_States", GetType(RtsS_SCI_EfeS_Prim_States))
        End If
        If (Name = "RtsCurrent_ACTIVE") Then
            converted = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_ACTIVE, Value, "RtsS_SCI_EfeS_PrimACTIVE_States", GetType(RtsS_SCI_EfeS_PrimACTIVE_States))
        End If
        If (Name = "RtsCurrent_ESTABLISHING") Then
            converted = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_ESTABLISHING, Value, "RtsS_SCI_EfeS_PrimESTABLISHING_States", GetType(RtsS_SCI_EfeS_PrimESTABLISHING_States))
        End If
        If (Name = "RtsBusy") Then
            converted = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If

        RetValue = converted
    End Sub


#End Region


End Class
End Namespace

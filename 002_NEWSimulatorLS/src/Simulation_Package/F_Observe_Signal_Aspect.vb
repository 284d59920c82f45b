' Simulates a two-level state machine that turns a sensed signal aspect text and a sensed dark
' flag into observed outputs, gated by an equipment state text. The top level switches between
' NATIONAL_ASPECT and OBSERVING_SIGNAL_ASPECT on values of the d51 input. Inside
' OBSERVING_SIGNAL_ASPECT a substate machine follows the D7 aspect text and publishes it on
' d19out, while D8 drives d20out. Each SMQueueStep starts the machine once, drains the message
' queue and stores the time; RunChangeEvents then turns input values into rising-edge flags and
' calls RtsRunToCompletion repeatedly, each call firing at most one transition. The enter, exit
' and default helpers share the two state variables and the OperatedStates string, which stops a
' state touched in the current batch from firing again.
Imports SySimFWK
Imports System.ComponentModel
Imports SMSupport
Imports SimSupport

Namespace Simulation_Package
#Region "Functional Submodel Design F_Observe_Signal_Aspect"
''' <summary>
''' Implements SMQueued through GetQueue. SMGInitialize has to run before SMQueueStep, because it
''' sets both state variables to the NotIn values that the first run-to-completion pass tests when
''' it enters NATIONAL_ASPECT.
''' </summary>
<ToolboxItem(False)> Public Class F_Observe_Signal_Aspect
    Implements SMQueued
#Region "State Declarations"
    ''' <summary>
    ''' Top-level states. SMGInitialize sets NotIn_F_Observe_Signal_Aspect, which marks a machine
    ''' that has not started; the first run-to-completion pass moves from it into NATIONAL_ASPECT
    ''' without needing any trigger.
    ''' </summary>
    Public Enum RtsF_Observe_Signal_Aspect_States
        RtsF_Observe_Signal_Aspect_States_NATIONAL_ASPECT
        RtsF_Observe_Signal_Aspect_States_OBSERVING_SIGNAL_ASPECT
        RtsF_Observe_Signal_Aspect_States_NotIn_F_Observe_Signal_Aspect
    End Enum
    Private RtsCurrent_F_Observe_Signal_Aspect As RtsF_Observe_Signal_Aspect_States 'holds the active state
    ''' <summary>
    ''' Substates of OBSERVING_SIGNAL_ASPECT. NotIn_OBSERVING_SIGNAL_ASPECT marks the substate
    ''' machine as inactive. WAITING is the default chosen when the latched aspect matches neither
    ''' Most Restrict Aspect nor a no-aspect text.
    ''' </summary>
    Public Enum RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States
        RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2
        RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT
        RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_WAITING
        RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_MOST_RESTRICT_ASPECT
        RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1
        RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_NotIn_OBSERVING_SIGNAL_ASPECT
    End Enum
    ''' <summary>
    ''' Active substate of OBSERVING_SIGNAL_ASPECT. SMGInitialize and
    ''' RtsExitSSOf_OBSERVING_SIGNAL_ASPECT set it to NotIn, so the substate checks at the top of
    ''' RtsRunToCompletion match nothing while the top level is NATIONAL_ASPECT.
    ''' </summary>
    Private RtsCurrent_OBSERVING_SIGNAL_ASPECT As RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States
#End Region
    ''' <summary>
    ''' Semaphore created in SMGInitialize and held there while the state variables are reset; the
    ''' get and set delegates also expose it as an attribute.
    ''' </summary>
    Private RtsBusy As RtsSemaphore
    ''' <summary>
    ''' Each numbered ChgFlgLast/ChgFlg pair belongs to one transition guard. ChgFlgLast holds the
    ''' value the guard had at the end of the previous RunChangeEvents, and ChgFlg is True only on a
    ''' False-to-True edge in the current step. Several pairs test the same expression: 6, 9, 12 and
    ''' 21 all test D7 = Most Restrict Aspect, one per source state, so each transition keeps its
    ''' own flag.
    ''' </summary>
    Private ChgFlgLast14 As Boolean
    Private ChgFlg14 As Boolean
    Private ChgFlgLast17 As Boolean
    Private ChgFlg17 As Boolean
    Private ChgFlgLast12 As Boolean
    Private ChgFlg12 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast20 As Boolean
    Private ChgFlg20 As Boolean
    Private ChgFlgLast10 As Boolean
    Private ChgFlg10 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast23 As Boolean
    Private ChgFlg23 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast18 As Boolean
    Private ChgFlg18 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast15 As Boolean
    Private ChgFlg15 As Boolean
    Private ChgFlgLast21 As Boolean
    Private ChgFlg21 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast11 As Boolean
    Private ChgFlg11 As Boolean
    Private ChgFlgLast16 As Boolean
    Private ChgFlg16 As Boolean
    Private ChgFlgLast19 As Boolean
    Private ChgFlg19 As Boolean
    Private ChgFlgLast22 As Boolean
    Private ChgFlg22 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast13 As Boolean
    Private ChgFlg13 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private Const TickDivider As Single = 0.05
    ''' <summary>
    ''' Simulation time. SMGInitialize replaces it with a fresh Time, and each SMStep overwrites it
    ''' with the caller's time.
    ''' </summary>
    Private CurrentTime As SMSupport.Time
    ''' <summary>
    ''' Pipe-terminated list of the ids of states entered or exited since the list was last cleared.
    ''' SenseTrigger refuses to fire a transition whose source state is in the list, and
    ''' RunChangeEvents clears it before each batch of run-to-completion calls.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' Stays False until SMQueueStep has run the start-up passes once; every later step skips those
    ''' passes.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Sender of the message most recently handed to DispatchOne.
    ''' </summary>
    Protected Sender As Object

#Region "Queue handling"
    ''' <summary>
    ''' Queue type returned by GetQueue. SMQueueStep drains it with DispatchAllExisting at the start
    ''' of each step.
    ''' </summary>
    Protected Class F_Observe_Signal_AspectSMQueue
        Inherits SMQueue

        ''' <summary>
        ''' Casts the target back to this class and records the message's sender on it. The Select
        ''' on the message id has no cases, so no message id selects a branch here.
        ''' </summary>
        Public Overrides Sub DispatchOne(Target As SMQueued, Msg As SMMessage)
            Dim Q As F_Observe_Signal_Aspect = CType(Target, F_Observe_Signal_Aspect)
            Q.Sender = Msg.GetSender()
            Select Case Msg.GetId()
            End Select
        End Sub
    End Class
    ''' <summary>
    ''' One queue per instance, shared by GetQueue and SMQueueStep.
    ''' </summary>
    Private TheQueue As New F_Observe_Signal_AspectSMQueue
#End Region
#Region "OSimDeviceCore"
    Private WithEvents SimCore As OSimDeviceCore
#End Region
    ''' <summary>
    ''' Receives fixed text on entry to each substate except WAITING: Signal Aspect 1, Signal Aspect
    ''' 2, Most Restrict Aspect or No Signal Aspect.
    ''' </summary>
    Protected d19out_Observed_Signal_Aspect As OOutputPort(Of String)
    ''' <summary>
    ''' Entry to SIGNAL_ASPECT_1, SIGNAL_ASPECT_2 and MOST_RESTRICT_ASPECT writes the latched D8
    ''' value here. The D8 edge transitions also write it while one of those states stays active.
    ''' </summary>
    Protected d20out_Observed_Intentionally_Dark As OOutputPort(Of Boolean)
    ''' <summary>
    ''' Dark-flag input. Its latched value feeds d20out and guards 4, 5, 14, 15, 19 and 20.
    ''' </summary>
    Protected D8in_Sensed_Intentionally_Dark As OInputPort(Of Boolean)
    ''' <summary>
    ''' Aspect text input. Guards compare it with exact strings, so any other text raises none of
    ''' the D7 edges and sends the default entry to WAITING.
    ''' </summary>
    Protected D7in_Sensed_Signal_Aspect As OInputPort(Of String)
    ''' <summary>
    ''' Equipment state text. BOOTING, INITIALISING, NO_OPERATING_VOLTAGE and FALLBACK_MODE drive
    ''' the top-level transitions through guards 1, 2 and 3.
    ''' </summary>
    Protected d51in_EST_EfeS_State As OInputPort(Of String)
#Region "Single Step Mode"
    ''' <summary>
    ''' Fires at most one transition and reports in RetValue whether it did. Substate transitions
    ''' are tried first, in the order written, then top-level ones, so when a D7 edge and a d51 edge
    ''' arrive together the substate change happens on one call and the top-level change on a later
    ''' call. With ChangeEventsActive False, SenseTrigger never fires, which leaves only the
    ''' start-up entry into NATIONAL_ASPECT possible.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        ' ThisEvent holds the id of the source state, which SenseTrigger looks up in
        ' OperatedStates. All transitions out of one state share the same value.
        Dim ThisEvent As String
        ' Select Case to process enabled compound state
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1) Then
            ' Internal transition of SIGNAL_ASPECT_1: a rising edge of Not D8 (flag 20) sets
            ' d20out False without leaving the state. No state is entered or exited, so
            ' OperatedStates does not grow. Clearing the flag is therefore what stops the next of
            ' the repeated calls from firing this transition again.
            ThisEvent = "5175d4a0-ad84-4084-849d-e934c98e220d" ' change of D8:Sensed_Intentionally_Dark evaluates to 
            If SenseTrigger(ChgFlg20, ChangeEventsActive, ThisEvent) Then
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "3c2ffa21-ac67-4e2f-8660-69bf4a21fcd6")
                Call d20out_Observed_Intentionally_Dark.SetValue(False)
                ChgFlg20 = False
                RetValue = True
                Return
            End If
        End If
        ' Mirror of the block above for a rising edge of D8 (flag 19), which sets d20out True.
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1) Then
            ThisEvent = "5175d4a0-ad84-4084-849d-e934c98e220d" ' change of D8:Sensed_Intentionally_Dark evaluates to 
            If SenseTrigger(ChgFlg19, ChangeEventsActive, ThisEvent) Then
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "951de5e1-e1fd-4744-82c0-ca517224b0be")
                Call d20out_Observed_Intentionally_Dark.SetValue(True)
                ChgFlg19 = False
                RetValue = True
                Return
            End If
        End If
        ' The same pair of D8 internal transitions for MOST_RESTRICT_ASPECT, using flag 15 (Not
        ' D8) and flag 14 (D8).
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_MOST_RESTRICT_ASPECT) Then
            ThisEvent = "de527d26-3a06-434f-97bd-c0413fb1bff1" ' change of D8:Sensed_Intentionally_Dark evaluates to 
            If SenseTrigger(ChgFlg15, ChangeEventsActive, ThisEvent) Then
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "6233e81e-648c-41b6-90d3-483164cc1452")
                Call d20out_Observed_Intentionally_Dark.SetValue(False)
                ChgFlg15 = False
                RetValue = True
                Return
            End If
        End If
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_MOST_RESTRICT_ASPECT) Then
            ThisEvent = "de527d26-3a06-434f-97bd-c0413fb1bff1" ' change of D8:Sensed_Intentionally_Dark evaluates to 
            If SenseTrigger(ChgFlg14, ChangeEventsActive, ThisEvent) Then
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "0f8a9a74-5e92-4e8d-89b1-70fe78e5893e")
                Call d20out_Observed_Intentionally_Dark.SetValue(True)
                ChgFlg14 = False
                RetValue = True
                Return
            End If
        End If
        ' The same pair for SIGNAL_ASPECT_2, using flag 5 (Not D8) and flag 4 (D8).
        ' NO_SIGNAL_ASPECT and WAITING have no such transitions, so D8 edges leave d20out
        ' unchanged while either is active.
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2) Then
            ThisEvent = "b2049398-b3e0-488e-9598-112de7a16878" ' change of D8:Sensed_Intentionally_Dark evaluates to 
            If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisEvent) Then
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "f46a5005-92f1-408a-90de-6011d4441599")
                Call d20out_Observed_Intentionally_Dark.SetValue(False)
                ChgFlg5 = False
                RetValue = True
                Return
            End If
        End If
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2) Then
            ThisEvent = "b2049398-b3e0-488e-9598-112de7a16878" ' change of D8:Sensed_Intentionally_Dark evaluates to 
            If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisEvent) Then
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "8014d40f-6369-4141-ab08-e5bd8bdc05d9")
                Call d20out_Observed_Intentionally_Dark.SetValue(True)
                ChgFlg4 = False
                RetValue = True
                Return
            End If
        End If
        ' External transition from SIGNAL_ASPECT_2 to MOST_RESTRICT_ASPECT on flag 6. Exit runs
        ' before entry, so both ids land in OperatedStates. The entered state then cannot fire
        ' again in this batch even if another of its flags is already True. The flag is left set,
        ' because the source state's id now blocks it.
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2) Then
            ThisEvent = "b2049398-b3e0-488e-9598-112de7a16878" ' change of D7:Sensed_Signal_Aspect evaluates to Most Restrict Aspect
            If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_SIGNAL_ASPECT_2()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "6f8eaf65-55b2-4bc6-abc1-3dfd3239b3c9")
                Call RtsEnter_MOST_RESTRICT_ASPECT()
                RetValue = True
                Return
            End If
        End If
        ' SIGNAL_ASPECT_2 to NO_SIGNAL_ASPECT when D7 turns to either no-aspect text (flag 7).
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2) Then
            ThisEvent = "b2049398-b3e0-488e-9598-112de7a16878" ' change of D7:Sensed_Signal_Aspect evaluates to No Signal Aspect - lamp failure OR No Signal Aspect - luminosity failure
            If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_SIGNAL_ASPECT_2()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "51e0148e-3d85-4a7e-b78f-b474f59d4f79")
                Call RtsEnter_NO_SIGNAL_ASPECT()
                RetValue = True
                Return
            End If
        End If
        ' SIGNAL_ASPECT_2 to SIGNAL_ASPECT_1 on flag 8. Example: D7 goes from Signal Aspect 2 to
        ' Signal Aspect 1 within one step; flag 8 rises, this block fires, and
        ' RtsEnter_SIGNAL_ASPECT_1 writes Signal Aspect 1 to d19out and copies D8 to d20out.
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2) Then
            ThisEvent = "b2049398-b3e0-488e-9598-112de7a16878" ' change of D7:Sensed_Signal_Aspect evaluates to Signal Aspect 1
            If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_SIGNAL_ASPECT_2()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "3a4d50c9-e3c1-46f6-bbfe-3cdc8204e20a")
                Call RtsEnter_SIGNAL_ASPECT_1()
                RetValue = True
                Return
            End If
        End If
        ' NO_SIGNAL_ASPECT leaves on flags 9, 10 and 11, for Most Restrict Aspect, Signal Aspect 1
        ' and Signal Aspect 2. It has no transition on the no-aspect texts.
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT) Then
            ThisEvent = "f3d705ec-5dd4-4fe8-b5c3-53a50ccc53ca" ' change of D7:Sensed_Signal_Aspect evaluates to Most Restrict Aspect
            If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_NO_SIGNAL_ASPECT()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "91aae10d-52ea-40b0-8348-7121e65ceed6")
                Call RtsEnter_MOST_RESTRICT_ASPECT()
                RetValue = True
                Return
            End If
        End If
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT) Then
            ThisEvent = "f3d705ec-5dd4-4fe8-b5c3-53a50ccc53ca" ' change of D7:Sensed_Signal_Aspect evaluates to Signal Aspect 1
            If SenseTrigger(ChgFlg10, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_NO_SIGNAL_ASPECT()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "a6df9973-8f5f-482e-bead-3df549aceb55")
                Call RtsEnter_SIGNAL_ASPECT_1()
                RetValue = True
                Return
            End If
        End If
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT) Then
            ThisEvent = "f3d705ec-5dd4-4fe8-b5c3-53a50ccc53ca" ' change of D7:Sensed_Signal_Aspect evaluates to Signal Aspect 2
            If SenseTrigger(ChgFlg11, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_NO_SIGNAL_ASPECT()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "d4099070-ff71-42c6-a52f-0218bee44e3d")
                Call RtsEnter_SIGNAL_ASPECT_2()
                RetValue = True
                Return
            End If
        End If
        ' WAITING leaves only on Most Restrict Aspect (flag 12) or a no-aspect text (flag 13). A
        ' later edge to Signal Aspect 1 or Signal Aspect 2 leaves it in WAITING.
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_WAITING) Then
            ThisEvent = "1dcf3d28-f3a0-4bb1-915e-1ea9660694b6" ' change of D7:Sensed_Signal_Aspect evaluates to Most Restrict Aspect
            If SenseTrigger(ChgFlg12, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_WAITING()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "2c92f788-6a68-4067-aead-d22fa205c034")
                Call RtsEnter_MOST_RESTRICT_ASPECT()
                RetValue = True
                Return
            End If
        End If
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_WAITING) Then
            ThisEvent = "1dcf3d28-f3a0-4bb1-915e-1ea9660694b6" ' change of D7:Sensed_Signal_Aspect evaluates to No Signal Aspect - lamp failure OR No Signal Aspect - luminosity failure
            If SenseTrigger(ChgFlg13, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_WAITING()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "720b27de-0952-4f51-a383-283449e554d7")
                Call RtsEnter_NO_SIGNAL_ASPECT()
                RetValue = True
                Return
            End If
        End If
        ' MOST_RESTRICT_ASPECT leaves on flags 16, 17 and 18, for a no-aspect text, Signal Aspect
        ' 1 and Signal Aspect 2.
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_MOST_RESTRICT_ASPECT) Then
            ThisEvent = "de527d26-3a06-434f-97bd-c0413fb1bff1" ' change of D7:Sensed_Signal_Aspect evaluates to No Signal Aspect - lamp failure OR No Signal Aspect - luminosity failure
            If SenseTrigger(ChgFlg16, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_MOST_RESTRICT_ASPECT()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "ddc69b42-b3a4-4569-81f4-125053e1a9da")
                Call RtsEnter_NO_SIGNAL_ASPECT()
                RetValue = True
                Return
            End If
        End If
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_MOST_RESTRICT_ASPECT) Then
            ThisEvent = "de527d26-3a06-434f-97bd-c0413fb1bff1" ' change of D7:Sensed_Signal_Aspect evaluates to Signal Aspect 1
            If SenseTrigger(ChgFlg17, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_MOST_RESTRICT_ASPECT()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "589639b6-fe5b-4ae0-bbda-109a91f69588")
                Call RtsEnter_SIGNAL_ASPECT_1()
                RetValue = True
                Return
            End If
        End If
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_MOST_RESTRICT_ASPECT) Then
            ThisEvent = "de527d26-3a06-434f-97bd-c0413fb1bff1" ' change of D7:Sensed_Signal_Aspect evaluates to Signal Aspect 2
            If SenseTrigger(ChgFlg18, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_MOST_RESTRICT_ASPECT()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "44de8b76-2868-4ad3-aca9-f7aa9461eec9")
                Call RtsEnter_SIGNAL_ASPECT_2()
                RetValue = True
                Return
            End If
        End If
        ' SIGNAL_ASPECT_1 leaves on flags 21, 22 and 23, for Most Restrict Aspect, a no-aspect
        ' text and Signal Aspect 2.
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1) Then
            ThisEvent = "5175d4a0-ad84-4084-849d-e934c98e220d" ' change of D7:Sensed_Signal_Aspect evaluates to Most Restrict Aspect
            If SenseTrigger(ChgFlg21, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_SIGNAL_ASPECT_1()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "5af692f7-2078-4404-a6e4-07e6133a52a5")
                Call RtsEnter_MOST_RESTRICT_ASPECT()
                RetValue = True
                Return
            End If
        End If
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1) Then
            ThisEvent = "5175d4a0-ad84-4084-849d-e934c98e220d" ' change of D7:Sensed_Signal_Aspect evaluates to No Signal Aspect - lamp failure OR No Signal Aspect - luminosity failure
            If SenseTrigger(ChgFlg22, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_SIGNAL_ASPECT_1()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "60142050-d1b4-40f8-ba2d-a39f1a340abd")
                Call RtsEnter_NO_SIGNAL_ASPECT()
                RetValue = True
                Return
            End If
        End If
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1) Then
            ThisEvent = "5175d4a0-ad84-4084-849d-e934c98e220d" ' change of D7:Sensed_Signal_Aspect evaluates to Signal Aspect 2
            If SenseTrigger(ChgFlg23, ChangeEventsActive, ThisEvent) Then
                Call RtsExit_SIGNAL_ASPECT_1()
                Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "c00b22f7-9c5c-4670-b521-a9ee74c3a5b7")
                Call RtsEnter_SIGNAL_ASPECT_2()
                RetValue = True
                Return
            End If
        End If
        ' Start-up branch, reached only while the top level is NotIn. It needs no trigger and
        ' fires even with change events off. Example from SMQueueStep: the first call enters
        ' NATIONAL_ASPECT and returns True; the second finds no enabled trigger and returns False,
        ' which ends the loop.
        If (RtsCurrent_F_Observe_Signal_Aspect = RtsF_Observe_Signal_Aspect_States.RtsF_Observe_Signal_Aspect_States_NotIn_F_Observe_Signal_Aspect) Then
            ThisEvent = "634696bf-6eba-4828-9109-7ef9d48bd8f0"
            ' A separate id is notified as entered and then exited before the NATIONAL_ASPECT
            ' entry.
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ENTER_STATE, "634696bf-6eba-4828-9109-7ef9d48bd8f0")
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EXIT_STATE, "634696bf-6eba-4828-9109-7ef9d48bd8f0")
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "76880635-d5d4-4081-9ef9-af74805eb11e")
            Call RtsEnter_NATIONAL_ASPECT()
            RetValue = True
        Else
            ' NATIONAL_ASPECT to OBSERVING_SIGNAL_ASPECT when d51 becomes BOOTING (flag 1). Flag 2
            ' rises on the same BOOTING edge. The default entry adds OBSERVING_SIGNAL_ASPECT's id
            ' to OperatedStates, so the re-entry below cannot fire in the same batch.
            If (RtsCurrent_F_Observe_Signal_Aspect = RtsF_Observe_Signal_Aspect_States.RtsF_Observe_Signal_Aspect_States_NATIONAL_ASPECT) Then
                ThisEvent = "87e54ee5-c4e4-4e62-b611-14d0356ebbd6" ' change of D51:EST_EfeS_State evaluates to BOOTING
                If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisEvent) Then
                    Call RtsExit_NATIONAL_ASPECT()
                    Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "cef84334-5363-494f-8dc9-9f6d0044fa9f")
                    ' A default entry rather than a plain entry, so a substate is chosen from the
                    ' latched D7 value straight away.
                    Call RtsDefault_OBSERVING_SIGNAL_ASPECT()
                    RetValue = True
                    Return
                End If
            End If
            ' Re-entry of OBSERVING_SIGNAL_ASPECT on BOOTING or INITIALISING (flag 2). The exit
            ' leaves the current substate and sets it to NotIn, then the default entry picks a
            ' substate afresh from D7. INITIALISING while in NATIONAL_ASPECT matches no guard
            ' there and is ignored.
            If (RtsCurrent_F_Observe_Signal_Aspect = RtsF_Observe_Signal_Aspect_States.RtsF_Observe_Signal_Aspect_States_OBSERVING_SIGNAL_ASPECT) Then
                ThisEvent = "db8f3fd1-01b8-4aee-ae36-73bc35968dfd" ' change of D51:EST_EfeS_State evaluates to BOOTING OR INITIALISING
                If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisEvent) Then
                    Call RtsExit_OBSERVING_SIGNAL_ASPECT()
                    Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "22eced20-488e-4fd9-9fc8-21a65d4c1eac")
                    Call RtsDefault_OBSERVING_SIGNAL_ASPECT()
                    RetValue = True
                    Return
                End If
            End If
            ' OBSERVING_SIGNAL_ASPECT back to NATIONAL_ASPECT on NO_OPERATING_VOLTAGE or
            ' FALLBACK_MODE (flag 3). Nothing on this path writes d19out or d20out, so they keep
            ' the values from the last substate.
            If (RtsCurrent_F_Observe_Signal_Aspect = RtsF_Observe_Signal_Aspect_States.RtsF_Observe_Signal_Aspect_States_OBSERVING_SIGNAL_ASPECT) Then
                ThisEvent = "db8f3fd1-01b8-4aee-ae36-73bc35968dfd" ' change of D51:EST_EfeS_State evaluates to NO_OPERATING_VOLTAGE OR FALLBACK_MODE
                If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisEvent) Then
                    Call RtsExit_OBSERVING_SIGNAL_ASPECT()
                    Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "32734ba8-200f-4d6a-b90b-c0f4296323f9")
                    Call RtsEnter_NATIONAL_ASPECT()
                    RetValue = True
                    Return
                End If
            End If
            ' No enabled trigger. RetValue False stops the start-up loop in SMQueueStep;
            ' RunChangeEvents never reads it.
            RetValue = False
            Return
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Registers the instance with the simulation framework and resets it to the not-started state.
    ''' The CREATED notification hands over the inject, get-attribute and set-attribute delegates,
    ''' and its WithState id is the one answered for $ClassID.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        Call SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        Call SimPrimitives.SimInitialize()
        CurrentTime = New SMSupport.Time
        Call SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.CREATED, WithState:="fe9cc811-a297-4394-91c4-68f2d066b279", NewState:=0, WithName:=SimPrimitives.NullString,
             InjectDelagate:=AddressOf RtsInjectEvent, AttributeDelegate:=AddressOf RtsGetAttributeValue,
             SetAttributeDelegate:=AddressOf RtsSetAttributeValue)
        Call RtsBase.RtsCreateSemaphore(RtsBusy)
        Call RtsBase.RtsLock(RtsBusy)
        ' These NotIn values are what the start-up branch in RtsRunToCompletion tests for.
        RtsCurrent_F_Observe_Signal_Aspect = RtsF_Observe_Signal_Aspect_States.RtsF_Observe_Signal_Aspect_States_NotIn_F_Observe_Signal_Aspect
        RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_NotIn_OBSERVING_SIGNAL_ASPECT
        Call RtsBase.RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' Unregisters the instance from the framework and leaves the state variables as they are.
    ''' </summary>
    Public Sub SMGTerminate()
        Call SimPrimitives.RtsUnregister(Me)
    End Sub
#Region "Enter states"
    ''' <summary>
    ''' The entry helpers share one pattern: record the state id in OperatedStates once, notify
    ''' ENTER_STATE, report the state to SimCore, then set the state variable. NATIONAL_ASPECT
    ''' writes no outputs.
    ''' </summary>
    Private Sub RtsEnter_NATIONAL_ASPECT()
        ' The Contains test keeps each id in the list at most once between clears.
        If Not OperatedStates.Contains("87e54ee5-c4e4-4e62-b611-14d0356ebbd6|") Then
            OperatedStates += "87e54ee5-c4e4-4e62-b611-14d0356ebbd6|"
        End If
        Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ENTER_STATE, "87e54ee5-c4e4-4e62-b611-14d0356ebbd6")
        ' The second argument is the state's path name; substates are written as
        ' OBSERVING_SIGNAL_ASPECT::name.
        Call SimCore.EnterState("87e54ee5-c4e4-4e62-b611-14d0356ebbd6", "NATIONAL_ASPECT")
        RtsCurrent_F_Observe_Signal_Aspect = RtsF_Observe_Signal_Aspect_States.RtsF_Observe_Signal_Aspect_States_NATIONAL_ASPECT
    End Sub
    ''' <summary>
    ''' Sets only the top-level variable. Its caller, RtsDefault_OBSERVING_SIGNAL_ASPECT, picks the
    ''' substate right afterwards.
    ''' </summary>
    Private Sub RtsEnter_OBSERVING_SIGNAL_ASPECT()
        If Not OperatedStates.Contains("db8f3fd1-01b8-4aee-ae36-73bc35968dfd|") Then
            OperatedStates += "db8f3fd1-01b8-4aee-ae36-73bc35968dfd|"
        End If
        Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ENTER_STATE, "db8f3fd1-01b8-4aee-ae36-73bc35968dfd")
        Call SimCore.EnterState("db8f3fd1-01b8-4aee-ae36-73bc35968dfd", "OBSERVING_SIGNAL_ASPECT")
        RtsCurrent_F_Observe_Signal_Aspect = RtsF_Observe_Signal_Aspect_States.RtsF_Observe_Signal_Aspect_States_OBSERVING_SIGNAL_ASPECT
    End Sub
    ''' <summary>
    ''' Also publishes the aspect text and copies the latched D8 value to d20out. This keeps d20out
    ''' current even though this state's D8 internal transitions are blocked for the rest of the
    ''' batch by its id in OperatedStates.
    ''' </summary>
    Private Sub RtsEnter_SIGNAL_ASPECT_2()
        If Not OperatedStates.Contains("b2049398-b3e0-488e-9598-112de7a16878|") Then
            OperatedStates += "b2049398-b3e0-488e-9598-112de7a16878|"
        End If
        Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ENTER_STATE, "b2049398-b3e0-488e-9598-112de7a16878")
        Call SimCore.EnterState("b2049398-b3e0-488e-9598-112de7a16878", "OBSERVING_SIGNAL_ASPECT::SIGNAL_ASPECT_2")
        RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2
        Call d19out_Observed_Signal_Aspect.SetValue("Signal Aspect 2")
        Call d20out_Observed_Intentionally_Dark.SetValue(D8in_Sensed_Intentionally_Dark.GetLatchedValue())
    End Sub
    ''' <summary>
    ''' Writes No Signal Aspect but leaves d20out as it was, in line with this state having no D8
    ''' transitions.
    ''' </summary>
    Private Sub RtsEnter_NO_SIGNAL_ASPECT()
        If Not OperatedStates.Contains("f3d705ec-5dd4-4fe8-b5c3-53a50ccc53ca|") Then
            OperatedStates += "f3d705ec-5dd4-4fe8-b5c3-53a50ccc53ca|"
        End If
        Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ENTER_STATE, "f3d705ec-5dd4-4fe8-b5c3-53a50ccc53ca")
        Call SimCore.EnterState("f3d705ec-5dd4-4fe8-b5c3-53a50ccc53ca", "OBSERVING_SIGNAL_ASPECT::NO_SIGNAL_ASPECT")
        RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT
        Call d19out_Observed_Signal_Aspect.SetValue("No Signal Aspect")
    End Sub
    ''' <summary>
    ''' Writes no output, so d19out keeps whatever aspect text was last published.
    ''' </summary>
    Private Sub RtsEnter_WAITING()
        If Not OperatedStates.Contains("1dcf3d28-f3a0-4bb1-915e-1ea9660694b6|") Then
            OperatedStates += "1dcf3d28-f3a0-4bb1-915e-1ea9660694b6|"
        End If
        Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ENTER_STATE, "1dcf3d28-f3a0-4bb1-915e-1ea9660694b6")
        Call SimCore.EnterState("1dcf3d28-f3a0-4bb1-915e-1ea9660694b6", "OBSERVING_SIGNAL_ASPECT::WAITING")
        RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_WAITING
    End Sub
    ''' <summary>
    ''' Same output pattern as SIGNAL_ASPECT_2, with the Most Restrict Aspect text.
    ''' </summary>
    Private Sub RtsEnter_MOST_RESTRICT_ASPECT()
        If Not OperatedStates.Contains("de527d26-3a06-434f-97bd-c0413fb1bff1|") Then
            OperatedStates += "de527d26-3a06-434f-97bd-c0413fb1bff1|"
        End If
        Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ENTER_STATE, "de527d26-3a06-434f-97bd-c0413fb1bff1")
        Call SimCore.EnterState("de527d26-3a06-434f-97bd-c0413fb1bff1", "OBSERVING_SIGNAL_ASPECT::MOST_RESTRICT_ASPECT")
        RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_MOST_RESTRICT_ASPECT
        Call d19out_Observed_Signal_Aspect.SetValue("Most Restrict Aspect")
        Call d20out_Observed_Intentionally_Dark.SetValue(D8in_Sensed_Intentionally_Dark.GetLatchedValue())
    End Sub
    ''' <summary>
    ''' Same output pattern as SIGNAL_ASPECT_2, with the Signal Aspect 1 text.
    ''' </summary>
    Private Sub RtsEnter_SIGNAL_ASPECT_1()
        If Not OperatedStates.Contains("5175d4a0-ad84-4084-849d-e934c98e220d|") Then
            OperatedStates += "5175d4a0-ad84-4084-849d-e934c98e220d|"
        End If
        Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ENTER_STATE, "5175d4a0-ad84-4084-849d-e934c98e220d")
        Call SimCore.EnterState("5175d4a0-ad84-4084-849d-e934c98e220d", "OBSERVING_SIGNAL_ASPECT::SIGNAL_ASPECT_1")
        RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1
        Call d19out_Observed_Signal_Aspect.SetValue("Signal Aspect 1")
        Call d20out_Observed_Intentionally_Dark.SetValue(D8in_Sensed_Intentionally_Dark.GetLatchedValue())
    End Sub
#End Region
#Region "Exit states"
    ''' <summary>
    ''' Each exit helper acts only when its state is the active one, so calling it for an inactive
    ''' state does nothing. It notifies EXIT_STATE and runs the matching RtsExitSSOf helper. It
    ''' leaves the state variable set, for the enter call that follows to overwrite.
    ''' </summary>
    Private Sub RtsExit_NATIONAL_ASPECT()
        If (RtsCurrent_F_Observe_Signal_Aspect = RtsF_Observe_Signal_Aspect_States.RtsF_Observe_Signal_Aspect_States_NATIONAL_ASPECT) Then
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EXIT_STATE, "87e54ee5-c4e4-4e62-b611-14d0356ebbd6")
            Call RtsExitSSOf_NATIONAL_ASPECT()
            Return
        End If
    End Sub
    ''' <summary>
    ''' The parent's EXIT_STATE is notified before the substate's, because
    ''' RtsExitSSOf_OBSERVING_SIGNAL_ASPECT exits the active substate only afterwards.
    ''' </summary>
    Private Sub RtsExit_OBSERVING_SIGNAL_ASPECT()
        If (RtsCurrent_F_Observe_Signal_Aspect = RtsF_Observe_Signal_Aspect_States.RtsF_Observe_Signal_Aspect_States_OBSERVING_SIGNAL_ASPECT) Then
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EXIT_STATE, "db8f3fd1-01b8-4aee-ae36-73bc35968dfd")
            Call RtsExitSSOf_OBSERVING_SIGNAL_ASPECT()
            Return
        End If
    End Sub
    Private Sub RtsExit_SIGNAL_ASPECT_2()
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2) Then
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EXIT_STATE, "b2049398-b3e0-488e-9598-112de7a16878")
            Call RtsExitSSOf_SIGNAL_ASPECT_2()
            Return
        End If
    End Sub
    Private Sub RtsExit_NO_SIGNAL_ASPECT()
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT) Then
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EXIT_STATE, "f3d705ec-5dd4-4fe8-b5c3-53a50ccc53ca")
            Call RtsExitSSOf_NO_SIGNAL_ASPECT()
            Return
        End If
    End Sub
    Private Sub RtsExit_WAITING()
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_WAITING) Then
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EXIT_STATE, "1dcf3d28-f3a0-4bb1-915e-1ea9660694b6")
            Call RtsExitSSOf_WAITING()
            Return
        End If
    End Sub
    Private Sub RtsExit_MOST_RESTRICT_ASPECT()
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_MOST_RESTRICT_ASPECT) Then
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EXIT_STATE, "de527d26-3a06-434f-97bd-c0413fb1bff1")
            Call RtsExitSSOf_MOST_RESTRICT_ASPECT()
            Return
        End If
    End Sub
    Private Sub RtsExit_SIGNAL_ASPECT_1()
        If (RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1) Then
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EXIT_STATE, "5175d4a0-ad84-4084-849d-e934c98e220d")
            Call RtsExitSSOf_SIGNAL_ASPECT_1()
            Return
        End If
    End Sub
#End Region
#Region "Default condition"
    ''' <summary>
    ''' Default entry into OBSERVING_SIGNAL_ASPECT: enter the parent, then choose the substate from
    ''' the latched D7 value. Each branch logs the same first sequence id and a branch-specific
    ''' second one. Example: D7 = No Signal Aspect - luminosity failure gives NO_SIGNAL_ASPECT. D7 =
    ''' Signal Aspect 1 matches neither test and gives WAITING, which stays put until D7 changes to
    ''' Most Restrict Aspect or a no-aspect text.
    ''' </summary>
    Private Sub RtsDefault_OBSERVING_SIGNAL_ASPECT()
        ' A separate id is notified as entered and then exited before the parent is entered.
        Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.ENTER_STATE, "dec366b3-ce66-4c6e-ac28-8ca0f7846661")
        Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.EXIT_STATE, "dec366b3-ce66-4c6e-ac28-8ca0f7846661")
        Call RtsEnter_OBSERVING_SIGNAL_ASPECT()
        ' The latched value is compared exactly, so letter case and spacing must match the texts
        ' written here.
        If D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect" Then
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "fb8e4aa8-d81f-40bc-b8a0-1acb44df636e")
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "78d1c847-0fdf-478f-82f7-858d9b10ed43")
            Call RtsEnter_MOST_RESTRICT_ASPECT()
        ElseIf D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure" Then
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "fb8e4aa8-d81f-40bc-b8a0-1acb44df636e")
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "c00dd432-9126-448b-a5b3-ae6a4077264d")
            Call RtsEnter_NO_SIGNAL_ASPECT()
        Else
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "fb8e4aa8-d81f-40bc-b8a0-1acb44df636e")
            Call SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.LOG_SEQUENCE, "531a7c82-0dc6-49d6-9abd-a5cbf44b46a1")
            Call RtsEnter_WAITING()
        End If
        Return
    End Sub
#End Region
#Region "Inject Event"
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Observe_Signal_Aspect)
    End Sub
#End Region
#Region "Get attribute value"
    ''' <summary>
    ''' Framework callback that reads an attribute by name. Each matching test converts the field to
    ''' text in Value and keeps the converter's return code; the $-prefixed names return fixed text
    ''' with code 0. An unknown name leaves Value untouched and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Observe_Signal_Aspect)
        Dim LocalRetCode As Integer = 0
        If Name = "RtsCurrent_F_Observe_Signal_Aspect" Then
            LocalRetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Signal_Aspect, "RtsF_Observe_Signal_Aspect_States")
        End If
        If Name = "RtsCurrent_OBSERVING_SIGNAL_ASPECT" Then
            LocalRetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OBSERVING_SIGNAL_ASPECT, "RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States")
        End If
        If Name = NameOf(pInstance.RtsBusy) Then
            LocalRetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "RtsCurrent_F_Observe_Signal_Aspect" Then
            LocalRetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Signal_Aspect, "RtsF_Observe_Signal_Aspect_States")
        End If
        If Name = "RtsCurrent_OBSERVING_SIGNAL_ASPECT" Then
            LocalRetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OBSERVING_SIGNAL_ASPECT, "RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States")
        End If
        If Name = NameOf(pInstance.RtsBusy) Then
            LocalRetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        ' These are the same ids that SMGInitialize passes to RtsNotifySynchronous (WithState) and
        ' to SimSetModelId.
        If Name = "$ClassID" Then
            Value = "fe9cc811-a297-4394-91c4-68f2d066b279"
        End If
        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' Returns the count followed by pipe-separated field names. The names are built with
        ' NameOf, so renaming a field keeps the list in step.
        If Name = "$AttributeNames" Then
            Value = "6"
            Value += "|" & NameOf(pInstance.RtsCurrent_F_Observe_Signal_Aspect)
            Value += "|" & NameOf(pInstance.RtsCurrent_OBSERVING_SIGNAL_ASPECT)
            Value += "|" & NameOf(pInstance.RtsBusy)
            Value += "|" & NameOf(pInstance.RtsCurrent_F_Observe_Signal_Aspect)
            Value += "|" & NameOf(pInstance.RtsCurrent_OBSERVING_SIGNAL_ASPECT)
            Value += "|" & NameOf(pInstance.RtsBusy)
        End If
        RetValue = LocalRetCode
        Return
    End Sub
#End Region
#Region "Set attribute value"
    ''' <summary>
    ''' Framework callback that writes an attribute by name: it converts Value to the field's type
    ''' and stores it directly. No entry or exit action runs, so forcing a state here leaves d19out,
    ''' d20out and OperatedStates unchanged.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_Signal_Aspect)
        Dim LocalRetCode As Integer = 0
        If Name = "RtsCurrent_F_Observe_Signal_Aspect" Then
            With pInstance
                LocalRetCode = TypeConverterBase.ConvertFromString(.RtsCurrent_F_Observe_Signal_Aspect, Value, "RtsF_Observe_Signal_Aspect_States", GetType(RtsF_Observe_Signal_Aspect_States))
            End With
        End If
        If Name = "RtsCurrent_OBSERVING_SIGNAL_ASPECT" Then
            With pInstance
                LocalRetCode = TypeConverterBase.ConvertFromString(.RtsCurrent_OBSERVING_SIGNAL_ASPECT, Value, "RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States", GetType(RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States))
            End With
        End If
        If Name = NameOf(pInstance.RtsBusy) Then
            With pInstance
                LocalRetCode = TypeConverterBase.ConvertFromString(.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
            End With
        End If
        ' Passes back the converter's return code for the matching name; an unknown name gives 0.
        RetValue = LocalRetCode
        Return
    End Sub
#End Region
#Region "Exit all concurrent statecharts within the submachine sequentials"
    ''' <summary>
    ''' The RtsExitSSOf helpers record the exited state's id in OperatedStates, so SenseTrigger
    ''' blocks that state for the rest of the batch. Only the OBSERVING_SIGNAL_ASPECT helper has
    ''' substates to exit.
    ''' </summary>
    Private Sub RtsExitSSOf_NATIONAL_ASPECT()
        If Not OperatedStates.Contains("87e54ee5-c4e4-4e62-b611-14d0356ebbd6|") Then
            OperatedStates += "87e54ee5-c4e4-4e62-b611-14d0356ebbd6|"
        End If
        Return
    End Sub
    Private Sub RtsExitSSOf_OBSERVING_SIGNAL_ASPECT()
        If Not OperatedStates.Contains("db8f3fd1-01b8-4aee-ae36-73bc35968dfd|") Then
            OperatedStates += "db8f3fd1-01b8-4aee-ae36-73bc35968dfd|"
        End If
        ' Exits whichever substate is active. When the substate is already NotIn, no case matches
        ' and nothing is notified.
        Select Case RtsCurrent_OBSERVING_SIGNAL_ASPECT
            Case RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2
                Call RtsExit_SIGNAL_ASPECT_2()
            Case RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT
                Call RtsExit_NO_SIGNAL_ASPECT()
            Case RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_WAITING
                Call RtsExit_WAITING()
            Case RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_MOST_RESTRICT_ASPECT
                Call RtsExit_MOST_RESTRICT_ASPECT()
            Case RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1
                Call RtsExit_SIGNAL_ASPECT_1()
        End Select
        ' This reset keeps the substate checks in RtsRunToCompletion from matching while the top
        ' level is NATIONAL_ASPECT or is being re-entered by default.
        RtsCurrent_OBSERVING_SIGNAL_ASPECT = RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States.RtsF_Observe_Signal_AspectOBSERVING_SIGNAL_ASPECT_States_NotIn_OBSERVING_SIGNAL_ASPECT
        Return
    End Sub
    Private Sub RtsExitSSOf_SIGNAL_ASPECT_2()
        If Not OperatedStates.Contains("b2049398-b3e0-488e-9598-112de7a16878|") Then
            OperatedStates += "b2049398-b3e0-488e-9598-112de7a16878|"
        End If
        Return
    End Sub
    Private Sub RtsExitSSOf_NO_SIGNAL_ASPECT()
        If Not OperatedStates.Contains("f3d705ec-5dd4-4fe8-b5c3-53a50ccc53ca|") Then
            OperatedStates += "f3d705ec-5dd4-4fe8-b5c3-53a50ccc53ca|"
        End If
        Return
    End Sub
    Private Sub RtsExitSSOf_WAITING()
        If Not OperatedStates.Contains("1dcf3d28-f3a0-4bb1-915e-1ea9660694b6|") Then
            OperatedStates += "1dcf3d28-f3a0-4bb1-915e-1ea9660694b6|"
        End If
        Return
    End Sub
    Private Sub RtsExitSSOf_MOST_RESTRICT_ASPECT()
        If Not OperatedStates.Contains("de527d26-3a06-434f-97bd-c0413fb1bff1|") Then
            OperatedStates += "de527d26-3a06-434f-97bd-c0413fb1bff1|"
        End If
        Return
    End Sub
    Private Sub RtsExitSSOf_SIGNAL_ASPECT_1()
        If Not OperatedStates.Contains("5175d4a0-ad84-4084-849d-e934c98e220d|") Then
            OperatedStates += "5175d4a0-ad84-4084-849d-e934c98e220d|"
        End If
        Return
    End Sub
#End Region
    ''' <summary>
    ''' Takes the caller's time and sets TTL to the fixed Zeitversatz value on every call; it
    ''' changes no state.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As Duration)
        Dim Zeitversatz As Duration = 10000
        CurrentTime = NewCurrentTime
        TTL = Zeitversatz
    End Sub
    ''' <summary>
    ''' Per-step driver. On the first call, the start-up loop puts the machine in NATIONAL_ASPECT
    ''' before any queued message or change event is handled. After that, queued messages are
    ''' dispatched, SMStep stores the time and TTL, and RunChangeEvents applies this step's input
    ''' edges last. The CurrentTime parameter hides the field of the same name; SMStep copies it
    ''' into that field.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As Duration)
        If Not SMStarted Then
            Dim RetValue As Boolean = True
            ' Loops until a call fires nothing. With change events off this ends after two calls:
            ' one enters NATIONAL_ASPECT, the next finds nothing enabled.
            While RetValue
                Call RtsRunToCompletion(RetValue)
            End While
            SMStarted = True
        End If
        Call GetQueue.DispatchAllExisting(Me)
        Call SMStep(CurrentTime, TTL)
        Call RunChangeEvents()
    End Sub
    ''' <summary>
    ''' Turns input values into edge flags and lets the machine react. First, each guard is computed
    ''' from latched values, compared with its ChgFlgLast value through EvalTrigger, and 23 passes
    ''' run after OperatedStates is cleared. Next, each guard is stored as its new ChgFlgLast value.
    ''' Then, while DecrementInPorts reports True, guards are read with the ports masked and
    ''' unmasked, and flags are replayed one at a time. Finally every flag is cleared.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetValue As Boolean = False
        ' Example: D8 was False at the end of the last step and is True now. ChgExpr14 is True and
        ' ChgFlgLast14 is False, so ChgFlg14 becomes True, and if MOST_RESTRICT_ASPECT is active a
        ' pass sets d20out True. If D8 stays True in the next step, ChgFlgLast14 is True and the
        ' flag stays False.
        Dim ChgExpr14 As Boolean = D8in_Sensed_Intentionally_Dark.GetLatchedValue
        ' The ChgFlgLast fields start False, so on the first step any guard that is already True
        ' counts as an edge. With d51 = BOOTING from the start, flag 1 is raised and the first
        ' pass leaves NATIONAL_ASPECT at once.
        ChgFlg14 = EvalTrigger(ChgExpr14, ChgFlgLast14)
        Dim ChgExpr17 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")
        ChgFlg17 = EvalTrigger(ChgExpr17, ChgFlgLast17)
        Dim ChgExpr12 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
        ChgFlg12 = EvalTrigger(ChgExpr12, ChgFlgLast12)
        ' VB Or evaluates both comparisons. The guard is True for either no-aspect text, so a
        ' switch between the two texts keeps it True and raises no edge.
        Dim ChgExpr7 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure")
        ChgFlg7 = EvalTrigger(ChgExpr7, ChgFlgLast7)
        Dim ChgExpr20 As Boolean = Not D8in_Sensed_Intentionally_Dark.GetLatchedValue
        ChgFlg20 = EvalTrigger(ChgExpr20, ChgFlgLast20)
        Dim ChgExpr10 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")
        ChgFlg10 = EvalTrigger(ChgExpr10, ChgFlgLast10)
        ' d51 guards. BOOTING raises flags 1 and 2 together, because guard 2 also accepts BOOTING;
        ' which one fires depends on the active top-level state.
        Dim ChgExpr1 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = "BOOTING")
        ChgFlg1 = EvalTrigger(ChgExpr1, ChgFlgLast1)
        Dim ChgExpr6 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
        ChgFlg6 = EvalTrigger(ChgExpr6, ChgFlgLast6)
        Dim ChgExpr23 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")
        ChgFlg23 = EvalTrigger(ChgExpr23, ChgFlgLast23)
        Dim ChgExpr3 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE" Or d51in_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
        ChgFlg3 = EvalTrigger(ChgExpr3, ChgFlgLast3)
        Dim ChgExpr18 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")
        ChgFlg18 = EvalTrigger(ChgExpr18, ChgFlgLast18)
        Dim ChgExpr2 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = "BOOTING" Or d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING")
        ChgFlg2 = EvalTrigger(ChgExpr2, ChgFlgLast2)
        Dim ChgExpr9 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
        ChgFlg9 = EvalTrigger(ChgExpr9, ChgFlgLast9)
        Dim ChgExpr15 As Boolean = Not D8in_Sensed_Intentionally_Dark.GetLatchedValue
        ChgFlg15 = EvalTrigger(ChgExpr15, ChgFlgLast15)
        Dim ChgExpr21 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
        ChgFlg21 = EvalTrigger(ChgExpr21, ChgFlgLast21)
        Dim ChgExpr4 As Boolean = D8in_Sensed_Intentionally_Dark.GetLatchedValue
        ChgFlg4 = EvalTrigger(ChgExpr4, ChgFlgLast4)
        Dim ChgExpr11 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")
        ChgFlg11 = EvalTrigger(ChgExpr11, ChgFlgLast11)
        Dim ChgExpr16 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure")
        ChgFlg16 = EvalTrigger(ChgExpr16, ChgFlgLast16)
        Dim ChgExpr19 As Boolean = D8in_Sensed_Intentionally_Dark.GetLatchedValue
        ChgFlg19 = EvalTrigger(ChgExpr19, ChgFlgLast19)
        Dim ChgExpr22 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure")
        ChgFlg22 = EvalTrigger(ChgExpr22, ChgFlgLast22)
        Dim ChgExpr8 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")
        ChgFlg8 = EvalTrigger(ChgExpr8, ChgFlgLast8)
        Dim ChgExpr13 As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure")
        ChgFlg13 = EvalTrigger(ChgExpr13, ChgFlgLast13)
        Dim ChgExpr5 As Boolean = Not D8in_Sensed_Intentionally_Dark.GetLatchedValue
        ChgFlg5 = EvalTrigger(ChgExpr5, ChgFlgLast5)
        ' Cleared so that states touched in an earlier batch can fire again in this one.
        OperatedStates = ""
        ' 23 passes, one per change flag, each firing at most one transition. Example in
        ' SIGNAL_ASPECT_1 with D7 moving to Signal Aspect 2 and d51 to FALLBACK_MODE: pass 1 fires
        ' flag 23 into SIGNAL_ASPECT_2. Pass 2 fires flag 3 into NATIONAL_ASPECT, since
        ' OBSERVING_SIGNAL_ASPECT's id had not yet been recorded. Later passes find each remaining
        ' flag either blocked or belonging to an inactive state.
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        Call RtsRunToCompletion(RetValue, True)
        ' Stored only after all 23 passes, so every pass in this step sees the same edges; the
        ' next step compares against these values.
        ChgFlgLast14 = ChgExpr14
        ChgFlgLast17 = ChgExpr17
        ChgFlgLast12 = ChgExpr12
        ChgFlgLast7 = ChgExpr7
        ChgFlgLast20 = ChgExpr20
        ChgFlgLast10 = ChgExpr10
        ChgFlgLast1 = ChgExpr1
        ChgFlgLast6 = ChgExpr6
        ChgFlgLast23 = ChgExpr23
        ChgFlgLast3 = ChgExpr3
        ChgFlgLast18 = ChgExpr18
        ChgFlgLast2 = ChgExpr2
        ChgFlgLast9 = ChgExpr9
        ChgFlgLast15 = ChgExpr15
        ChgFlgLast21 = ChgExpr21
        ChgFlgLast4 = ChgExpr4
        ChgFlgLast11 = ChgExpr11
        ChgFlgLast16 = ChgExpr16
        ChgFlgLast19 = ChgExpr19
        ChgFlgLast22 = ChgExpr22
        ChgFlgLast8 = ChgExpr8
        ChgFlgLast13 = ChgExpr13
        ChgFlgLast5 = ChgExpr5
        ' Loops while DecrementInPorts returns True. Each iteration reads every guard once with
        ' the ports masked (the A values) and once unmasked (the B values). A guard is replayed
        ' when its flag was True at the start of the iteration, its B value is True and its A
        ' value is False.
        Do While DecrementInPorts()
            MaskInPorts(True)
            Dim ChgExpr14A As Boolean = D8in_Sensed_Intentionally_Dark.GetLatchedValue
            Dim ChgExpr17A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")
            Dim ChgExpr12A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
            Dim ChgExpr7A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure")
            Dim ChgExpr20A As Boolean = Not D8in_Sensed_Intentionally_Dark.GetLatchedValue
            Dim ChgExpr10A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")
            Dim ChgExpr1A As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = "BOOTING")
            Dim ChgExpr6A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
            Dim ChgExpr23A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")
            Dim ChgExpr3A As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE" Or d51in_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim ChgExpr18A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")
            Dim ChgExpr2A As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = "BOOTING" Or d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING")
            Dim ChgExpr9A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
            Dim ChgExpr15A As Boolean = Not D8in_Sensed_Intentionally_Dark.GetLatchedValue
            Dim ChgExpr21A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
            Dim ChgExpr4A As Boolean = D8in_Sensed_Intentionally_Dark.GetLatchedValue
            Dim ChgExpr11A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")
            Dim ChgExpr16A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure")
            Dim ChgExpr19A As Boolean = D8in_Sensed_Intentionally_Dark.GetLatchedValue
            Dim ChgExpr22A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure")
            Dim ChgExpr8A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")
            Dim ChgExpr13A As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure")
            Dim ChgExpr5A As Boolean = Not D8in_Sensed_Intentionally_Dark.GetLatchedValue
            MaskInPorts(False)
            Dim ChgExpr14B As Boolean = D8in_Sensed_Intentionally_Dark.GetLatchedValue
            Dim ChgExpr17B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")
            Dim ChgExpr12B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
            Dim ChgExpr7B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure")
            Dim ChgExpr20B As Boolean = Not D8in_Sensed_Intentionally_Dark.GetLatchedValue
            Dim ChgExpr10B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")
            Dim ChgExpr1B As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = "BOOTING")
            Dim ChgExpr6B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
            Dim ChgExpr23B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")
            Dim ChgExpr3B As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE" Or d51in_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim ChgExpr18B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")
            Dim ChgExpr2B As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = "BOOTING" Or d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING")
            Dim ChgExpr9B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
            Dim ChgExpr15B As Boolean = Not D8in_Sensed_Intentionally_Dark.GetLatchedValue
            Dim ChgExpr21B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
            Dim ChgExpr4B As Boolean = D8in_Sensed_Intentionally_Dark.GetLatchedValue
            Dim ChgExpr11B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")
            Dim ChgExpr16B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure")
            Dim ChgExpr19B As Boolean = D8in_Sensed_Intentionally_Dark.GetLatchedValue
            Dim ChgExpr22B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure")
            Dim ChgExpr8B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")
            Dim ChgExpr13B As Boolean = (D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - lamp failure" Or D7in_Sensed_Signal_Aspect.GetLatchedValue = "No Signal Aspect - luminosity failure")
            Dim ChgExpr5B As Boolean = Not D8in_Sensed_Intentionally_Dark.GetLatchedValue
            ' The flags are captured before any block below changes them. Every block in this
            ' iteration therefore tests the same starting flags, even though each block that fires
            ' rewrites all of them.
            Dim ChgreturnFlagCT20 As Boolean = ChgFlg14
            Dim ChgreturnFlagCT23 As Boolean = ChgFlg17
            Dim ChgreturnFlagCT18 As Boolean = ChgFlg12
            Dim ChgreturnFlagCT13 As Boolean = ChgFlg7
            Dim ChgreturnFlagCT26 As Boolean = ChgFlg20
            Dim ChgreturnFlagCT16 As Boolean = ChgFlg10
            Dim ChgreturnFlagCT7 As Boolean = ChgFlg1
            Dim ChgreturnFlagCT12 As Boolean = ChgFlg6
            Dim ChgreturnFlagCT29 As Boolean = ChgFlg23
            Dim ChgreturnFlagCT9 As Boolean = ChgFlg3
            Dim ChgreturnFlagCT24 As Boolean = ChgFlg18
            Dim ChgreturnFlagCT8 As Boolean = ChgFlg2
            Dim ChgreturnFlagCT15 As Boolean = ChgFlg9
            Dim ChgreturnFlagCT21 As Boolean = ChgFlg15
            Dim ChgreturnFlagCT27 As Boolean = ChgFlg21
            Dim ChgreturnFlagCT10 As Boolean = ChgFlg4
            Dim ChgreturnFlagCT17 As Boolean = ChgFlg11
            Dim ChgreturnFlagCT22 As Boolean = ChgFlg16
            Dim ChgreturnFlagCT25 As Boolean = ChgFlg19
            Dim ChgreturnFlagCT28 As Boolean = ChgFlg22
            Dim ChgreturnFlagCT14 As Boolean = ChgFlg8
            Dim ChgreturnFlagCT19 As Boolean = ChgFlg13
            Dim ChgreturnFlagCT11 As Boolean = ChgFlg5
            ' Replay for guard 14: set its own flag, clear all the others, clear OperatedStates
            ' and run one pass, so only the transition tied to this guard can fire. Whatever flags
            ' the last firing block leaves behind are what the next iteration captures.
            If ChgreturnFlagCT20 And ChgExpr14B And Not ChgExpr14A Then
                ChgFlg14 = True
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            ' The same replay for guard 17 (Signal Aspect 1, out of MOST_RESTRICT_ASPECT). The
            ' blocks that follow repeat it for each remaining guard, in the order the flags were
            ' computed above.
            If ChgreturnFlagCT23 And ChgExpr17B And Not ChgExpr17A Then
                ChgFlg14 = False
                ChgFlg17 = True
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT18 And ChgExpr12B And Not ChgExpr12A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = True
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT13 And ChgExpr7B And Not ChgExpr7A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = True
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT26 And ChgExpr20B And Not ChgExpr20A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = True
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT16 And ChgExpr10B And Not ChgExpr10A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = True
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            ' Replay for guard 1, the BOOTING edge in NATIONAL_ASPECT. Flag 2 is cleared
            ' beforehand, so the single pass can only take NATIONAL_ASPECT into the default entry.
            If ChgreturnFlagCT7 And ChgExpr1B And Not ChgExpr1A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = True
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT12 And ChgExpr6B And Not ChgExpr6A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = True
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT29 And ChgExpr23B And Not ChgExpr23A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = True
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            ' Replay for guard 3. OperatedStates has just been cleared, so OBSERVING_SIGNAL_ASPECT
            ' can leave for NATIONAL_ASPECT even if it was entered earlier in this step.
            If ChgreturnFlagCT9 And ChgExpr3B And Not ChgExpr3A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = True
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT24 And ChgExpr18B And Not ChgExpr18A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = True
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT8 And ChgExpr2B And Not ChgExpr2A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = True
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT15 And ChgExpr9B And Not ChgExpr9A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = True
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT21 And ChgExpr15B And Not ChgExpr15A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = True
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT27 And ChgExpr21B And Not ChgExpr21A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = True
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT10 And ChgExpr4B And Not ChgExpr4A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = True
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT17 And ChgExpr11B And Not ChgExpr11A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = True
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT22 And ChgExpr16B And Not ChgExpr16A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = True
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT25 And ChgExpr19B And Not ChgExpr19A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = True
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT28 And ChgExpr22B And Not ChgExpr22A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = True
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT14 And ChgExpr8B And Not ChgExpr8A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = True
                ChgFlg13 = False
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            If ChgreturnFlagCT19 And ChgExpr13B And Not ChgExpr13A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = True
                ChgFlg5 = False
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
            ' Last replay: guard 5, the Not D8 edge in SIGNAL_ASPECT_2.
            If ChgreturnFlagCT11 And ChgExpr5B And Not ChgExpr5A Then
                ChgFlg14 = False
                ChgFlg17 = False
                ChgFlg12 = False
                ChgFlg7 = False
                ChgFlg20 = False
                ChgFlg10 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg23 = False
                ChgFlg3 = False
                ChgFlg18 = False
                ChgFlg2 = False
                ChgFlg9 = False
                ChgFlg15 = False
                ChgFlg21 = False
                ChgFlg4 = False
                ChgFlg11 = False
                ChgFlg16 = False
                ChgFlg19 = False
                ChgFlg22 = False
                ChgFlg8 = False
                ChgFlg13 = False
                ChgFlg5 = True
                OperatedStates = ""
                Call RtsRunToCompletion(RetValue, True)
            End If
        Loop
        ' Every flag ends False, so none stays raised between steps; the next RunChangeEvents
        ' recomputes them all from ChgFlgLast before any pass uses them.
        ChgFlg14 = False
        ChgFlg17 = False
        ChgFlg12 = False
        ChgFlg7 = False
        ChgFlg20 = False
        ChgFlg10 = False
        ChgFlg1 = False
        ChgFlg6 = False
        ChgFlg23 = False
        ChgFlg3 = False
        ChgFlg18 = False
        ChgFlg2 = False
        ChgFlg9 = False
        ChgFlg15 = False
        ChgFlg21 = False
        ChgFlg4 = False
        ChgFlg11 = False
        ChgFlg16 = False
        ChgFlg19 = False
        ChgFlg22 = False
        ChgFlg8 = False
        ChgFlg13 = False
        ChgFlg5 = False
    End Sub
    ''' <summary>
    ''' Gate for every triggered transition. It returns True only when change events are on, the
    ''' source state's id is absent from OperatedStates, and the flag is True. Example: right after
    ''' SIGNAL_ASPECT_1 is entered its id is in OperatedStates, so a True flag 19 still returns
    ''' False for the rest of the batch.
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
    ''' Rising-edge test: True only for a current True with a previous False. True/True, False/True
    ''' and False/False all give False.
    ''' </summary>
    Function EvalTrigger(ExprValue As Boolean, LastExprValue As Boolean) As Boolean
        Dim RetValue As Boolean = False
        If ExprValue And Not LastExprValue Then
            RetValue = True
        End If
        Return RetValue
    End Function
    ''' <summary>
    ''' Calls Decrement on every input port with Or rather than OrElse, so each port is decremented
    ''' even after one has returned True. The result is True if any call returned True.
    ''' </summary>
    Function DecrementInPorts() As Boolean
        Dim RetValue As Boolean = False
        RetValue = RetValue Or d51in_EST_EfeS_State.Decrement()
        RetValue = RetValue Or D7in_Sensed_Signal_Aspect.Decrement()
        RetValue = RetValue Or D8in_Sensed_Intentionally_Dark.Decrement()
        Return RetValue
    End Function
    ''' <summary>
    ''' Applies the same mask setting to all three input ports. RunChangeEvents reads its guards
    ''' once with True and once with False.
    ''' </summary>
    Sub MaskInPorts(What As Boolean)
        d51in_EST_EfeS_State.Mask(What)
        D7in_Sensed_Signal_Aspect.Mask(What)
        D8in_Sensed_Intentionally_Dark.Mask(What)
    End Sub
    ''' <summary>
    ''' SMQueued implementation. Being Overridable, it can be replaced in a subclass by another
    ''' queue, and SMQueueStep drains whatever it returns.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMSupport.SMQueued.GetQueue
        Return TheQueue
    End Function
    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
End Class
#End Region
End Namespace

' Simulates a reporting function as a hierarchical state machine that turns latched string inputs
' into status messages on P52out. A queued start message with id 5 moves the machine out of
' WAITING into NOT_PASSED, PASSED or DISTURBED, chosen by the latched status input. PASSED then at
' once enters one of three direction sub-states, chosen by the latched direction input. On each
' queue step, RunChangeEvents detects rising edges of nine input conditions and passes them to
' RtsRunToCompletion, which fires at most one transition per call. The state lives in three enum
' fields, one per nesting level, plus the OperatedStates list; SMGInitialize must run before the
' first SMQueueStep, which performs the initial entry into REPORTING_TDP_STATUS and WAITING.
Imports SySimFWK
Imports SMSupport
Imports SMSupport.RtsBase
Imports SimSupport
Imports SimSupport.SimPrimitives
Imports VBSimLibs

'--- Model's namespace. (Model's name will be used) ---
Namespace Simulation_Package

    '--- Model's class. Derivated from SMQueued (thread-safe queued state machine) ---
    <System.ComponentModel.ToolboxItem(False)> _
    Public Class F_SCI_TDS_Report_TDP
        Implements SMQueued

        '--- Enums ---
        Enum RtsF_SCI_TDS_Report_TDP_States
            ''' <summary>
            ''' Top-level region. The NotIn value means the machine has not been entered yet, and
            ''' while it holds, RtsRunToCompletion takes the default transition into
            ''' REPORTING_TDP_STATUS.
            ''' </summary>
            RtsF_SCI_TDS_Report_TDP_States_REPORTING_TDP_STATUS = 0
            RtsF_SCI_TDS_Report_TDP_States_NotIn_F_SCI_TDS_Report_TDP = 1
        End Enum

        ''' <summary>
        ''' Sub-states of REPORTING_TDP_STATUS. The NotIn value is set at initialization and again
        ''' whenever RtsExitSSOf_REPORTING_TDP_STATUS leaves the region.
        ''' </summary>
        Enum RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States
            ''' <summary>
            ''' WAITING is entered by every default entry of the region. It is left only by the
            ''' start operation, or when the pair 1 change event exits and re-enters the whole
            ''' region.
            ''' </summary>
            RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_WAITING = 0
            ''' <summary>
            ''' NOT_PASSED and DISTURBED each send one status message on entry. PASSED sends none
            ''' itself; its direction sub-state sends the message instead.
            ''' </summary>
            RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NOT_PASSED = 1
            RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_PASSED = 2
            RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_DISTURBED = 3
            RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NotIn_REPORTING_TDP_STATUS = 4
        End Enum

        ''' <summary>
        ''' Direction sub-states of PASSED. Each one sends Passed with its own direction on entry,
        ''' and the level returns to NotIn whenever PASSED is exited.
        ''' </summary>
        Enum RtsF_SCI_TDS_Report_TDPPASSED_States
            RtsF_SCI_TDS_Report_TDPPASSED_States_IN_REFENCE_DIRECTION = 0
            RtsF_SCI_TDS_Report_TDPPASSED_States_AGAINST_REFENCE_DIRECTION = 1
            ''' <summary>
            ''' Chosen when the latched direction matches neither direction string. No change event
            ''' moves out of this state except an exit of PASSED itself.
            ''' </summary>
            RtsF_SCI_TDS_Report_TDPPASSED_States_WITHOUT_DIRECTION = 2
            RtsF_SCI_TDS_Report_TDPPASSED_States_NotIn_PASSED = 3
        End Enum

        '--- Variables section ---
        ' --- State machine control variables ---
        Private RtsCurrent_F_SCI_TDS_Report_TDP As RtsF_SCI_TDS_Report_TDP_States
        ''' <summary>
        ''' There is one field per nesting level, and a NotIn value marks that level inactive. Each
        ''' exit method compares its level's field with its own state before notifying, so exiting a
        ''' state that is not current does nothing.
        ''' </summary>
        Private RtsCurrent_REPORTING_TDP_STATUS As RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States
        Private RtsCurrent_PASSED As RtsF_SCI_TDS_Report_TDPPASSED_States

        ''' <summary>
        ''' Locked while initialization resets the state fields and for the whole run of a start
        ''' operation. It is created in SMGInitialize, so RtsStart_Status_Report cannot be used
        ''' before that.
        ''' </summary>
        Private RtsBusy As RtsSemaphore

        ''' <summary>
        ''' Each ChgFlgLastN/ChgFlgN pair tracks one change condition. ChgFlgLastN holds the
        ''' condition's value from the previous RunChangeEvents, and ChgFlgN is True only in the
        ''' round where it turns from False to True. Pair 2 is the latched status becoming "passed",
        ''' which moves NOT_PASSED to PASSED.
        ''' </summary>
        Private ChgFlgLast2 As Boolean
        Private ChgFlg2 As Boolean

        ''' <summary>
        ''' Pair 7 is the latched direction becoming "reference direction", which moves
        ''' AGAINST_REFENCE_DIRECTION to IN_REFENCE_DIRECTION.
        ''' </summary>
        Private ChgFlgLast7 As Boolean
        Private ChgFlg7 As Boolean

        ''' <summary>
        ''' Pair 3 is the latched status becoming "TDP disturbed", which moves NOT_PASSED to
        ''' DISTURBED.
        ''' </summary>
        Private ChgFlgLast3 As Boolean
        Private ChgFlg3 As Boolean

        ''' <summary>
        ''' Pair 9 is the latched status becoming "passed", which moves DISTURBED to PASSED through
        ''' its default entry.
        ''' </summary>
        Private ChgFlgLast9 As Boolean
        Private ChgFlg9 As Boolean

        ''' <summary>
        ''' Pair 5 is the latched status becoming "TDP disturbed", which moves PASSED to DISTURBED.
        ''' </summary>
        Private ChgFlgLast5 As Boolean
        Private ChgFlg5 As Boolean

        ''' <summary>
        ''' Pair 1 is the connection state becoming one of its three listed values. It exits
        ''' REPORTING_TDP_STATUS and re-enters it, which ends in WAITING.
        ''' </summary>
        Private ChgFlgLast1 As Boolean
        Private ChgFlg1 As Boolean

        ''' <summary>
        ''' Pair 8 is the latched status becoming "not passed", which moves DISTURBED to NOT_PASSED.
        ''' </summary>
        Private ChgFlgLast8 As Boolean
        Private ChgFlg8 As Boolean

        ''' <summary>
        ''' Pair 6 is the latched direction becoming "against reference direction", which moves
        ''' IN_REFENCE_DIRECTION to AGAINST_REFENCE_DIRECTION.
        ''' </summary>
        Private ChgFlgLast6 As Boolean
        Private ChgFlg6 As Boolean

        ''' <summary>
        ''' Pair 4 is the latched status becoming "not passed", which moves PASSED to NOT_PASSED.
        ''' </summary>
        Private ChgFlgLast4 As Boolean
        Private ChgFlg4 As Boolean


        Const TickDivider As Single = 0.05

        ''' <summary>
        ''' Starts as a new Time at initialization and is then overwritten with the time passed to
        ''' each SMStep.
        ''' </summary>
        Private CurrentTime As Time
        ''' <summary>
        ''' A list of state ids entered or exited since the last reset, each id followed by "|" and
        ''' recorded once. SenseTrigger refuses to fire a transition out of any state already
        ''' listed. RunChangeEvents clears the list before each round and before each replayed
        ''' transition.
        ''' </summary>
        Private OperatedStates As String = ""
        ''' <summary>
        ''' Stays False until the first SMQueueStep has run the initial default transitions.
        ''' </summary>
        Private SMStarted As Boolean

        ''' <summary>
        ''' DispatchOne sets this to the sender of the message being dispatched, before it calls the
        ''' operation.
        ''' </summary>
        Protected Sender As Object


        ''' <summary>
        ''' The instance's own message queue, returned by GetQueue. SMQueueStep drains it on every
        ''' step.
        ''' </summary>
        Private TheQueue As F_SCI_TDS_Report_TDPSMQueue = New F_SCI_TDS_Report_TDPSMQueue

        '--- Initialization ---

        Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
            'Performed when simulation starts

            SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
            SimInitialize() ' Initialize simulation globals
            CurrentTime = New Time
            ' Registers this instance with the runtime, together with the three shared handlers
            ' below, so the runtime can inject events and read or write the state fields by name.
            ' The id passed here is the one RtsGetAttributeValue returns for "$ClassID".
            RtsNotifySynchronous(Me, NotifyEnum.Debug, _
                                 "230b5836-1a44-4181-a04d-56943456c075", _
                                 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
            ' The semaphore must exist before the lock below and before any start operation locks
            ' it.
            RtsCreateSemaphore(RtsBusy)

            'Lock, make busy
            RtsLock(RtsBusy)

            ' All three levels start inactive. The first RtsRunToCompletion therefore finds the
            ' top level NotIn and performs the default entry into REPORTING_TDP_STATUS and
            ' WAITING.
            RtsCurrent_F_SCI_TDS_Report_TDP = RtsF_SCI_TDS_Report_TDP_States.RtsF_SCI_TDS_Report_TDP_States_NotIn_F_SCI_TDS_Report_TDP
            RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NotIn_REPORTING_TDP_STATUS
            RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_NotIn_PASSED

            'Unlock, make available
            RtsUnlock(RtsBusy)

        End Sub

        '--- Termination ---

        Public Sub SMGTerminate()

            'Performed when model terminates
            RtsUnregister(Me)
        End Sub

        '--- Model behavior section ---

        '--- 'REPORTING_TDP_STATUS' state behaviour ---
        Private Sub RtsEnter_REPORTING_TDP_STATUS()
            ' Appending the id marks the state as operated in the current round, so SenseTrigger
            ' will not let it fire again until OperatedStates is cleared. Every entry and exit
            ' method repeats this pattern, and the Contains test keeps each id in the list only
            ' once.
            If Not OperatedStates.Contains("daa4715b-36c4-4334-a63f-96bc117cb8f8|") Then
                OperatedStates &= "daa4715b-36c4-4334-a63f-96bc117cb8f8|"
            End If

            'Executed when entering 'REPORTING_TDP_STATUS' state
            RtsNotify(Me, NotifyEnum.Entry, "daa4715b-36c4-4334-a63f-96bc117cb8f8", 0, NullString)

            ' The simulation core receives the state's id and its full path, with nested names
            ' joined by "::". The entry methods below pass the deeper paths in the same form.
            SimCore.EnterState("daa4715b-36c4-4334-a63f-96bc117cb8f8", "REPORTING_TDP_STATUS")

            'Set current state
            RtsCurrent_F_SCI_TDS_Report_TDP = RtsF_SCI_TDS_Report_TDP_States.RtsF_SCI_TDS_Report_TDP_States_REPORTING_TDP_STATUS
        End Sub

        '--- 'WAITING' state behaviour ---
        Private Sub RtsEnter_WAITING()
            If Not OperatedStates.Contains("b758fecb-8527-4545-984a-0caddf4758bc|") Then
                OperatedStates &= "b758fecb-8527-4545-984a-0caddf4758bc|"
            End If

            'Executed when entering 'WAITING' state
            RtsNotify(Me, NotifyEnum.Entry, "b758fecb-8527-4545-984a-0caddf4758bc", 0, NullString)

            ' Only RtsDefault_REPORTING_TDP_STATUS enters WAITING, so WAITING is always the first
            ' sub-state after the region is entered or re-entered.
            SimCore.EnterState("b758fecb-8527-4545-984a-0caddf4758bc", "REPORTING_TDP_STATUS::WAITING")

            'Set current state
            RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_WAITING
        End Sub

        '--- 'NOT_PASSED' state behaviour ---
        Private Sub RtsEnter_NOT_PASSED()
            If Not OperatedStates.Contains("bc0e5e4a-d559-4038-bea7-aa183a38dcc8|") Then
                OperatedStates &= "bc0e5e4a-d559-4038-bea7-aa183a38dcc8|"
            End If

            'Executed when entering 'NOT_PASSED' state
            RtsNotify(Me, NotifyEnum.Entry, "bc0e5e4a-d559-4038-bea7-aa183a38dcc8", 0, NullString)

            ' Every entry into NOT_PASSED sends one NotPassed status with no direction. This holds
            ' whether the transition came from the start operation, from PASSED or from DISTURBED.
            SimCore.EnterState("bc0e5e4a-d559-4038-bea7-aa183a38dcc8", "REPORTING_TDP_STATUS::NOT_PASSED")

            'Set current state
            RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NOT_PASSED

            'Send Message
            P52out.SendEvent(New Msg_TDP_Status(StateOfPassing.NotPassed, DirectionOfPassing.WithoutIndicatedDirection))
        End Sub

        '--- 'PASSED' state behaviour ---
        Private Sub RtsEnter_PASSED()
            If Not OperatedStates.Contains("0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8|") Then
                OperatedStates &= "0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8|"
            End If

            'Executed when entering 'PASSED' state
            RtsNotify(Me, NotifyEnum.Entry, "0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8", 0, NullString)

            ' PASSED is entered only from RtsDefault_PASSED, which enters a direction sub-state
            ' straight after this. That sub-state sends the single Passed message.
            SimCore.EnterState("0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8", "REPORTING_TDP_STATUS::PASSED")

            'Set current state
            RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_PASSED
        End Sub

        '--- 'DISTURBED' state behaviour ---
        Private Sub RtsEnter_DISTURBED()
            If Not OperatedStates.Contains("a1479aab-dc82-4486-8c7a-62a2acc5bd32|") Then
                OperatedStates &= "a1479aab-dc82-4486-8c7a-62a2acc5bd32|"
            End If

            'Executed when entering 'DISTURBED' state
            RtsNotify(Me, NotifyEnum.Entry, "a1479aab-dc82-4486-8c7a-62a2acc5bd32", 0, NullString)

            ' Reached from WAITING when the latched status is neither "not passed" nor "passed",
            ' or from NOT_PASSED or PASSED on a "TDP disturbed" edge. In every case it sends
            ' Disturbed with no direction.
            SimCore.EnterState("a1479aab-dc82-4486-8c7a-62a2acc5bd32", "REPORTING_TDP_STATUS::DISTURBED")

            'Set current state
            RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_DISTURBED

            'Send Message
            P52out.SendEvent(New Msg_TDP_Status(StateOfPassing.Disturbed, DirectionOfPassing.WithoutIndicatedDirection))
        End Sub

        '--- 'IN_REFENCE_DIRECTION' state behaviour ---
        Private Sub RtsEnter_IN_REFENCE_DIRECTION()
            If Not OperatedStates.Contains("a36b8d7b-303d-4974-9de1-3f0559d04ce9|") Then
                OperatedStates &= "a36b8d7b-303d-4974-9de1-3f0559d04ce9|"
            End If

            'Executed when entering 'IN_REFENCE_DIRECTION' state
            RtsNotify(Me, NotifyEnum.Entry, "a36b8d7b-303d-4974-9de1-3f0559d04ce9", 0, NullString)

            ' Reached from RtsDefault_PASSED or, on a direction edge, from
            ' AGAINST_REFENCE_DIRECTION. Each entry sends a fresh Passed message, so a direction
            ' flip while passed is reported again.
            SimCore.EnterState("a36b8d7b-303d-4974-9de1-3f0559d04ce9", "REPORTING_TDP_STATUS::PASSED::IN_REFENCE_DIRECTION")

            'Set current state
            RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_IN_REFENCE_DIRECTION

            'Send Message
            P52out.SendEvent(New Msg_TDP_Status(StateOfPassing.Passed, DirectionOfPassing.ReferenceDirection))
        End Sub

        '--- 'AGAINST_REFENCE_DIRECTION' state behaviour ---
        Private Sub RtsEnter_AGAINST_REFENCE_DIRECTION()
            If Not OperatedStates.Contains("d05915d8-f993-4630-92d9-741957d9cdcc|") Then
                OperatedStates &= "d05915d8-f993-4630-92d9-741957d9cdcc|"
            End If

            'Executed when entering 'AGAINST_REFENCE_DIRECTION' state
            RtsNotify(Me, NotifyEnum.Entry, "d05915d8-f993-4630-92d9-741957d9cdcc", 0, NullString)

            ' Reached from RtsDefault_PASSED or, on a direction edge, from IN_REFENCE_DIRECTION.
            ' It sends Passed with the AgainstRefernceDirection value.
            SimCore.EnterState("d05915d8-f993-4630-92d9-741957d9cdcc", "REPORTING_TDP_STATUS::PASSED::AGAINST_REFENCE_DIRECTION")

            'Set current state
            RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_AGAINST_REFENCE_DIRECTION

            'Send Message
            P52out.SendEvent(New Msg_TDP_Status(StateOfPassing.Passed, DirectionOfPassing.AgainstRefernceDirection))
        End Sub

        '--- 'WITHOUT_DIRECTION' state behaviour ---
        Private Sub RtsEnter_WITHOUT_DIRECTION()
            If Not OperatedStates.Contains("b9fd6540-c1ec-4549-a209-c505bf0b4cd2|") Then
                OperatedStates &= "b9fd6540-c1ec-4549-a209-c505bf0b4cd2|"
            End If

            'Executed when entering 'WITHOUT_DIRECTION' state
            RtsNotify(Me, NotifyEnum.Entry, "b9fd6540-c1ec-4549-a209-c505bf0b4cd2", 0, NullString)

            ' Only RtsDefault_PASSED enters this state. It sends Passed with
            ' WithoutIndicatedDirection, the same direction value that NOT_PASSED and DISTURBED
            ' use.
            SimCore.EnterState("b9fd6540-c1ec-4549-a209-c505bf0b4cd2", "REPORTING_TDP_STATUS::PASSED::WITHOUT_DIRECTION")

            'Set current state
            RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_WITHOUT_DIRECTION

            'Send Message
            P52out.SendEvent(New Msg_TDP_Status(StateOfPassing.Passed, DirectionOfPassing.WithoutIndicatedDirection))
        End Sub

        ''' <summary>
        ''' Exits the top level: it notifies, then lets RtsExitSSOf_REPORTING_TDP_STATUS exit the
        ''' active inner states. The top-level field keeps its REPORTING_TDP_STATUS value, so the
        ''' caller must re-enter the region at once, as the pair 1 transition does.
        ''' </summary>
        Private Sub RtsExit_REPORTING_TDP_STATUS()

            If RtsCurrent_F_SCI_TDS_Report_TDP = RtsF_SCI_TDS_Report_TDP_States.RtsF_SCI_TDS_Report_TDP_States_REPORTING_TDP_STATUS Then
                'Executed when exiting 'REPORTING_TDP_STATUS' state
                RtsNotify(Me, NotifyEnum.Exit, "daa4715b-36c4-4334-a63f-96bc117cb8f8", 0, NullString)

                'Exit sub-state configuration
                RtsExitSSOf_REPORTING_TDP_STATUS()
            End If
        End Sub

        ''' <summary>
        ''' A leaf exit only notifies and records its id. It does not reset its level's field; the
        ''' next entry method overwrites that field.
        ''' </summary>
        Private Sub RtsExit_WAITING()

            If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_WAITING Then
                'Executed when exiting 'WAITING' state
                RtsNotify(Me, NotifyEnum.Exit, "b758fecb-8527-4545-984a-0caddf4758bc", 0, NullString)

                RtsExitSSOf_WAITING()
            End If
        End Sub

        Private Sub RtsExit_NOT_PASSED()

            If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NOT_PASSED Then
                'Executed when exiting 'NOT_PASSED' state
                RtsNotify(Me, NotifyEnum.Exit, "bc0e5e4a-d559-4038-bea7-aa183a38dcc8", 0, NullString)

                RtsExitSSOf_NOT_PASSED()
            End If
        End Sub

        ''' <summary>
        ''' Exiting PASSED goes through RtsExitSSOf_PASSED, which first exits the active direction
        ''' sub-state. States are therefore exited from the inside out.
        ''' </summary>
        Private Sub RtsExit_PASSED()

            If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_PASSED Then
                'Executed when exiting 'PASSED' state
                RtsNotify(Me, NotifyEnum.Exit, "0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8", 0, NullString)

                RtsExitSSOf_PASSED()
            End If
        End Sub

        Private Sub RtsExit_DISTURBED()

            If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_DISTURBED Then
                'Executed when exiting 'DISTURBED' state
                RtsNotify(Me, NotifyEnum.Exit, "a1479aab-dc82-4486-8c7a-62a2acc5bd32", 0, NullString)

                RtsExitSSOf_DISTURBED()
            End If
        End Sub

        Private Sub RtsExit_IN_REFENCE_DIRECTION()

            If RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_IN_REFENCE_DIRECTION Then
                'Executed when exiting 'IN_REFENCE_DIRECTION' state
                RtsNotify(Me, NotifyEnum.Exit, "a36b8d7b-303d-4974-9de1-3f0559d04ce9", 0, NullString)

                RtsExitSSOf_IN_REFENCE_DIRECTION()
            End If
        End Sub

        Private Sub RtsExit_AGAINST_REFENCE_DIRECTION()

            If RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_AGAINST_REFENCE_DIRECTION Then
                'Executed when exiting 'AGAINST_REFENCE_DIRECTION' state
                RtsNotify(Me, NotifyEnum.Exit, "d05915d8-f993-4630-92d9-741957d9cdcc", 0, NullString)

                RtsExitSSOf_AGAINST_REFENCE_DIRECTION()
            End If
        End Sub

        Private Sub RtsExit_WITHOUT_DIRECTION()

            If RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_WITHOUT_DIRECTION Then
                'Executed when exiting 'WITHOUT_DIRECTION' state
                RtsNotify(Me, NotifyEnum.Exit, "b9fd6540-c1ec-4549-a209-c505bf0b4cd2", 0, NullString)

                RtsExitSSOf_WITHOUT_DIRECTION()
            End If
        End Sub

        ''' <summary>
        ''' Default entry of the top level. It enters REPORTING_TDP_STATUS and then WAITING, so
        ''' every entry or re-entry of the region waits for a new start operation, and this path
        ''' sends no message.
        ''' </summary>
        Private Sub RtsDefault_REPORTING_TDP_STATUS()
            'Executed at 'default' transition execution
            RtsNotify(Me, NotifyEnum.Entry, "a9fe2322-82c1-43ed-bb54-e762d030e006", 0, NullString)
            RtsNotify(Me, NotifyEnum.Exit, "a9fe2322-82c1-43ed-bb54-e762d030e006", 0, NullString)

            RtsEnter_REPORTING_TDP_STATUS()
            RtsNotify(Me, NotifyEnum.Behaviour, "db78c57b-3d50-4cfa-bbbb-cce9bbae0442", 0, NullString)
            RtsEnter_WAITING()
        End Sub

        ''' <summary>
        ''' Default entry of PASSED. It enters PASSED first, then picks the direction sub-state from
        ''' the latched direction value read at that moment.
        ''' </summary>
        Private Sub RtsDefault_PASSED()
            'Executed at 'default' transition execution
            RtsNotify(Me, NotifyEnum.Entry, "f5f6b762-a988-4131-acfa-ee53cb71c588", 0, NullString)
            RtsNotify(Me, NotifyEnum.Exit, "f5f6b762-a988-4131-acfa-ee53cb71c588", 0, NullString)

            RtsEnter_PASSED()
            ' For example, "against reference direction" gives AGAINST_REFENCE_DIRECTION and a
            ' Passed/AgainstRefernceDirection message, and "reference direction" gives
            ' IN_REFENCE_DIRECTION. Any other value gives WITHOUT_DIRECTION. Each branch notifies
            ' the same behaviour id first, then its own transition id.
            If d54int_Reported_TDP_Direction.GetLatchedValue() = "against reference direction" Then
                RtsNotify(Me, NotifyEnum.Behaviour, "9fcf4839-0e8f-48f0-9654-bdb97f6e0361", 0, NullString)

                'Transition procedure
                RtsNotify(Me, NotifyEnum.Behaviour, "609cd1aa-2c0d-4e71-b1b2-8308f585abcb", 0, NullString)
                RtsEnter_AGAINST_REFENCE_DIRECTION()
            ElseIf d54int_Reported_TDP_Direction.GetLatchedValue() = "reference direction" Then
                RtsNotify(Me, NotifyEnum.Behaviour, "9fcf4839-0e8f-48f0-9654-bdb97f6e0361", 0, NullString)

                'Transition procedure
                RtsNotify(Me, NotifyEnum.Behaviour, "6d928495-309b-4c36-94aa-3d1ae7bb3202", 0, NullString)
                RtsEnter_IN_REFENCE_DIRECTION()
            Else
                RtsNotify(Me, NotifyEnum.Behaviour, "9fcf4839-0e8f-48f0-9654-bdb97f6e0361", 0, NullString)

                'Transition procedure
                RtsNotify(Me, NotifyEnum.Behaviour, "1119496e-97ab-40a7-9771-b5043fae6a7c", 0, NullString)
                RtsEnter_WITHOUT_DIRECTION()
            End If
        End Sub

        '--- Run-To-Completion step ---
        Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
            ' Performs at most one transition per call and sets RetValue True if it took one.
            ' Callers either loop until it returns False or call it a fixed number of times. The
            ' innermost level is checked first, so a direction edge inside PASSED wins over a
            ' status edge of PASSED in the same call.
            Dim StateId As String = Nothing

            If RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_IN_REFENCE_DIRECTION Then
                StateId = "a36b8d7b-303d-4974-9de1-3f0559d04ce9"
                ' SenseTrigger passes only when ChangeEventsActive is True. Calls made with False,
                ' from the start operation or the first step, can therefore take only the
                ' top-level default transition below.
                If SenseTrigger(ChgFlg6, ChangeEventsActive, StateId) Then
                    RtsExit_IN_REFENCE_DIRECTION()
                    RtsNotify(Me, NotifyEnum.Behaviour, "808124cf-d554-4949-9a5e-1d032ed07916", 0, NullString)
                    RtsEnter_AGAINST_REFENCE_DIRECTION()
                    ' Returning right after one transition keeps each call to a single step. The
                    ' state fields have just changed, so checks further down would otherwise test
                    ' the new state in the same call.
                    RetValue = True
                    Exit Sub
                End If
            End If

            If RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_AGAINST_REFENCE_DIRECTION Then
                StateId = "d05915d8-f993-4630-92d9-741957d9cdcc"
                If SenseTrigger(ChgFlg7, ChangeEventsActive, StateId) Then
                    RtsExit_AGAINST_REFENCE_DIRECTION()
                    RtsNotify(Me, NotifyEnum.Behaviour, "637690cb-695b-4ecb-913e-94efa73342d6", 0, NullString)
                    RtsEnter_IN_REFENCE_DIRECTION()
                    RetValue = True
                    Exit Sub
                End If
            End If

            ' NOT_PASSED has two change transitions, tested pair 2 first and then pair 3. Both
            ' read the same latched status, so at most one of them has an edge in a round.
            If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NOT_PASSED Then
                StateId = "bc0e5e4a-d559-4038-bea7-aa183a38dcc8"
                If SenseTrigger(ChgFlg2, ChangeEventsActive, StateId) Then
                    RtsExit_NOT_PASSED()
                    RtsNotify(Me, NotifyEnum.Behaviour, "03f7ff9d-befb-47ee-9e4c-240ef452742c", 0, NullString)
                    ' The target is reached through the default entry of PASSED, which also enters
                    ' a direction sub-state and sends the Passed message.
                    RtsDefault_PASSED()
                    RetValue = True
                    Exit Sub
                End If
            End If

            If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NOT_PASSED Then
                StateId = "bc0e5e4a-d559-4038-bea7-aa183a38dcc8"
                If SenseTrigger(ChgFlg3, ChangeEventsActive, StateId) Then
                    RtsExit_NOT_PASSED()
                    RtsNotify(Me, NotifyEnum.Behaviour, "8891af6b-3978-4d2a-8450-92033496fbfe", 0, NullString)
                    RtsEnter_DISTURBED()
                    RetValue = True
                    Exit Sub
                End If
            End If

            ' The PASSED checks come after the direction checks above. A direction edge therefore
            ' fires first, and the status edge is tested on the next call.
            If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_PASSED Then
                StateId = "0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8"
                If SenseTrigger(ChgFlg4, ChangeEventsActive, StateId) Then
                    RtsExit_PASSED()
                    RtsNotify(Me, NotifyEnum.Behaviour, "aa0c0261-e0fb-40a0-9849-961fe6dd80bf", 0, NullString)
                    RtsEnter_NOT_PASSED()
                    RetValue = True
                    Exit Sub
                End If
            End If

            If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_PASSED Then
                StateId = "0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8"
                If SenseTrigger(ChgFlg5, ChangeEventsActive, StateId) Then
                    RtsExit_PASSED()
                    RtsNotify(Me, NotifyEnum.Behaviour, "cae7c592-55e4-483f-b986-f1aece62c07f", 0, NullString)
                    RtsEnter_DISTURBED()
                    RetValue = True
                    Exit Sub
                End If
            End If

            ' DISTURBED moves to NOT_PASSED on pair 8 or back to PASSED on pair 9. Both pairs read
            ' the status input, so they cannot both rise in the same round.
            If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_DISTURBED Then
                StateId = "a1479aab-dc82-4486-8c7a-62a2acc5bd32"
                If SenseTrigger(ChgFlg8, ChangeEventsActive, StateId) Then
                    RtsExit_DISTURBED()
                    RtsNotify(Me, NotifyEnum.Behaviour, "091ce724-d9bd-428e-8187-e2514521ca24", 0, NullString)
                    RtsEnter_NOT_PASSED()
                    RetValue = True
                    Exit Sub
                End If
            End If

            If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_DISTURBED Then
                StateId = "a1479aab-dc82-4486-8c7a-62a2acc5bd32"
                If SenseTrigger(ChgFlg9, ChangeEventsActive, StateId) Then
                    RtsExit_DISTURBED()
                    RtsNotify(Me, NotifyEnum.Behaviour, "caf3d48a-8bfa-498b-ae64-936ba2ad3d49", 0, NullString)
                    RtsDefault_PASSED()
                    RetValue = True
                    Exit Sub
                End If
            End If

            ' Initial entry. It is taken whenever the top level is NotIn, whatever the
            ' change-event setting. The first SMQueueStep enters the machine this way, and the
            ' next call finds nothing to do and returns False.
            If RtsCurrent_F_SCI_TDS_Report_TDP = RtsF_SCI_TDS_Report_TDP_States.RtsF_SCI_TDS_Report_TDP_States_NotIn_F_SCI_TDS_Report_TDP Then
                StateId = "7dbe5a1c-b41e-44cc-8a35-bb26e70da7eb"
                RtsNotify(Me, NotifyEnum.Entry, "7dbe5a1c-b41e-44cc-8a35-bb26e70da7eb", 0, NullString)
                RtsNotify(Me, NotifyEnum.Exit, "7dbe5a1c-b41e-44cc-8a35-bb26e70da7eb", 0, NullString)
                RtsNotify(Me, NotifyEnum.Behaviour, "59f3a38c-0488-4ffb-ae7b-df1eb1409fd5", 0, NullString)
                RtsDefault_REPORTING_TDP_STATUS()
                RetValue = True
                Exit Sub
            End If

            ' Pair 1 restarts the whole region. For example, in PASSED the status turns "not
            ' passed" and the connection state becomes "READY_FOR_PDI" in the same step. The first
            ' call moves PASSED to NOT_PASSED, the second fires this restart and lists the
            ' top-level id, and the remaining seven calls leave WAITING alone.
            If RtsCurrent_F_SCI_TDS_Report_TDP = RtsF_SCI_TDS_Report_TDP_States.RtsF_SCI_TDS_Report_TDP_States_REPORTING_TDP_STATUS Then
                StateId = "daa4715b-36c4-4334-a63f-96bc117cb8f8"
                If SenseTrigger(ChgFlg1, ChangeEventsActive, StateId) Then
                    RtsExit_REPORTING_TDP_STATUS()
                    RtsNotify(Me, NotifyEnum.Behaviour, "e978a260-dd8c-4ebf-8554-2cb429631417", 0, NullString)
                    RtsDefault_REPORTING_TDP_STATUS()
                    RetValue = True
                    Exit Sub
                End If
            End If

            ' No transition was enabled, which tells looping callers to stop.
            RetValue = False
        End Sub

        Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_SCI_TDS_Report_TDP)
        End Sub


        ''' <summary>
        ''' Returns a field's value as text for the runtime. Unknown names leave Value unchanged and
        ''' return 0. "$ClassID" and "$Model" return the ids used at initialization, and
        ''' "$AttributeNames" lists the readable names.
        ''' </summary>
        Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_TDS_Report_TDP)
            ' Stays 0 unless one of the conversions below runs and sets it.
            Dim returnValue As Integer = 0
            If Name = "RtsCurrent_F_SCI_TDS_Report_TDP" Then
                returnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_TDS_Report_TDP, "RtsF_SCI_TDS_Report_TDP_States")
            End If
            If Name = "RtsCurrent_REPORTING_TDP_STATUS" Then
                returnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_TDP_STATUS, "RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States")
            End If
            If Name = "RtsCurrent_PASSED" Then
                returnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_PASSED, "RtsF_SCI_TDS_Report_TDPPASSED_States")
            End If
            If Name = "RtsBusy" Then
                returnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
            End If
            If Name = "RtsCurrent_F_SCI_TDS_Report_TDP" Then
                returnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_TDS_Report_TDP, "RtsF_SCI_TDS_Report_TDP_States")
            End If
            If Name = "RtsCurrent_REPORTING_TDP_STATUS" Then
                returnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_TDP_STATUS, "RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States")
            End If
            If Name = "RtsCurrent_PASSED" Then
                returnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_PASSED, "RtsF_SCI_TDS_Report_TDPPASSED_States")
            End If
            If Name = "RtsBusy" Then
                returnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
            End If
            If Name = "$ClassID" Then
                Value = "230b5836-1a44-4181-a04d-56943456c075"
            End If
            If Name = "$Model" Then
                Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
            End If
            ' The result is a count followed by each name with a "|" in front, for example
            ' "8|RtsCurrent_F_SCI_TDS_Report_TDP|...".
            If Name = "$AttributeNames" Then
                Value = "8"
                Value &= "|" & "RtsCurrent_F_SCI_TDS_Report_TDP"
                Value &= "|" & "RtsCurrent_REPORTING_TDP_STATUS"
                Value &= "|" & "RtsCurrent_PASSED"
                Value &= "|" & "RtsBusy"
                Value &= "|" & "RtsCurrent_F_SCI_TDS_Report_TDP"
                Value &= "|" & "RtsCurrent_REPORTING_TDP_STATUS"
                Value &= "|" & "RtsCurrent_PASSED"
                Value &= "|" & "RtsBusy"
            End If
            RetValue = returnValue
        End Sub

        ''' <summary>
        ''' Writes a field from text; the enum type is passed along so the converter can parse the
        ''' state value. No entry or exit method runs here, so writing a state field sends no
        ''' notification or message. Unknown names change nothing and return 0.
        ''' </summary>
        Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_TDS_Report_TDP)
            Dim returnValue As Integer = 0
            If Name = "RtsCurrent_F_SCI_TDS_Report_TDP" Then
                returnValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_TDS_Report_TDP, Value, "RtsF_SCI_TDS_Report_TDP_States", GetType(RtsF_SCI_TDS_Report_TDP_States))
            End If
            If Name = "RtsCurrent_REPORTING_TDP_STATUS" Then
                returnValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_REPORTING_TDP_STATUS, Value, "RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States", GetType(RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States))
            End If
            If Name = "RtsCurrent_PASSED" Then
                returnValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_PASSED, Value, "RtsF_SCI_TDS_Report_TDPPASSED_States", GetType(RtsF_SCI_TDS_Report_TDPPASSED_States))
            End If
            If Name = "RtsBusy" Then
                returnValue = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
            End If
            RetValue = returnValue
        End Sub


        'Public Methods for operation Status_Report
        Public Sub RtsStart_Status_Report()
            ' This public operation is reached through DispatchOne for message id 5. It holds
            ' RtsBusy for the whole run, tries the start transition, then runs RtsRunToCompletion
            ' with change events off until it reports no transition.
            Dim TmpRetVal As Boolean

            'Lock, make busy
            RtsLock(RtsBusy)

            ' If the machine is not in WAITING, the start changes nothing and RetValue comes back
            ' False. The loop below runs in either case.
            RtsStart_Status_Report_In_F_SCI_TDS_Report_TDP(TmpRetVal)

            ' Forces at least one run-to-completion call, whatever the start transition did. That
            ' call can only perform the initial entry if the top level is still NotIn.
            TmpRetVal = True
            Do While TmpRetVal
                RtsRunToCompletion(TmpRetVal, False)
            Loop

            'Unlock, make available
            RtsUnlock(RtsBusy)

        End Sub

        ''' <summary>
        ''' Passes the start on only while the top level is active. While it is NotIn the start does
        ''' nothing, though the caller's loop then performs the initial entry.
        ''' </summary>
        Private Sub RtsStart_Status_Report_In_F_SCI_TDS_Report_TDP(ByRef RetValue As Boolean)
            If RtsCurrent_F_SCI_TDS_Report_TDP = RtsF_SCI_TDS_Report_TDP_States.RtsF_SCI_TDS_Report_TDP_States_REPORTING_TDP_STATUS Then

                RtsStart_Status_Report_In_REPORTING_TDP_STATUS(RetValue)

                If RetValue Then
                    RetValue = True
                    Exit Sub
                End If
            End If

            RetValue = False
        End Sub

        ''' <summary>
        ''' Picks the first reported state from the latched status input: "not passed" gives
        ''' NOT_PASSED, "passed" gives PASSED with its direction sub-state, and any other value
        ''' gives DISTURBED. Only WAITING reacts; in any other sub-state the start returns False and
        ''' the state is unchanged.
        ''' </summary>
        Private Sub RtsStart_Status_Report_In_REPORTING_TDP_STATUS(ByRef RetValue As Boolean)
            If RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_WAITING Then

                ' Each branch exits WAITING before entering its target, so notifications arrive in
                ' the order exit, shared behaviour id, branch id, entry.
                If d53in_Reported_TDP_Status.GetLatchedValue() = "not passed" Then
                    'Executed when exiting 'WAITING' state
                    RtsExit_WAITING()
                    RtsNotify(Me, NotifyEnum.Behaviour, "014354fe-aa70-4774-9681-52c1518ae209", 0, NullString)
                    RtsNotify(Me, NotifyEnum.Behaviour, "4f9a8b0e-52ea-4512-a8ad-9a13508e8751", 0, NullString)

                    'Transition procedure
                    'Entry to state
                    RtsEnter_NOT_PASSED()

                    RetValue = True
                    Exit Sub
                ElseIf d53in_Reported_TDP_Status.GetLatchedValue() = "passed" Then
                    'Executed when exiting 'WAITING' state
                    RtsExit_WAITING()
                    RtsNotify(Me, NotifyEnum.Behaviour, "014354fe-aa70-4774-9681-52c1518ae209", 0, NullString)
                    RtsNotify(Me, NotifyEnum.Behaviour, "6be2132f-e676-4dc0-b612-5e5a916c231a", 0, NullString)

                    'Transition procedure
                    'Entry to state
                    RtsDefault_PASSED()

                    RetValue = True
                    Exit Sub
                Else
                    'Executed when exiting 'WAITING' state
                    RtsExit_WAITING()
                    ' Any status other than the two exact strings, "TDP disturbed" included, ends
                    ' in DISTURBED.
                    RtsNotify(Me, NotifyEnum.Behaviour, "014354fe-aa70-4774-9681-52c1518ae209", 0, NullString)
                    RtsNotify(Me, NotifyEnum.Behaviour, "20fab99b-46a3-4565-906c-3c654d41e4a2", 0, NullString)

                    'Transition procedure
                    'Entry to state
                    RtsEnter_DISTURBED()

                    RetValue = True
                    Exit Sub
                End If
            End If

            RetValue = False
        End Sub

        '--- Sub-states configuration ---

        '--- Sub-state exit configuration for REPORTING_TDP_STATUS ---
        Private Sub RtsExitSSOf_REPORTING_TDP_STATUS()
            ' Exits the inner region. The Select exits whichever sub-state is active, and for
            ' PASSED that also exits its direction sub-state. The field then becomes NotIn, so
            ' only a default entry of the region gives it a sub-state again.
            If Not OperatedStates.Contains("daa4715b-36c4-4334-a63f-96bc117cb8f8|") Then
                OperatedStates &= "daa4715b-36c4-4334-a63f-96bc117cb8f8|"
            End If

            'Exit sub-state configuration
            Select Case RtsCurrent_REPORTING_TDP_STATUS
                Case RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_WAITING
                    'Executed when exiting 'WAITING' state
                    RtsExit_WAITING()
                Case RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NOT_PASSED
                    'Executed when exiting 'NOT_PASSED' state
                    RtsExit_NOT_PASSED()
                Case RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_PASSED
                    'Executed when exiting 'PASSED' state
                    RtsExit_PASSED()
                Case RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_DISTURBED
                    'Executed when exiting 'DISTURBED' state
                    RtsExit_DISTURBED()
            End Select

            'Set current state
            RtsCurrent_REPORTING_TDP_STATUS = RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States.RtsF_SCI_TDS_Report_TDPREPORTING_TDP_STATUS_States_NotIn_REPORTING_TDP_STATUS
        End Sub

        '--- Sub-state exit configuration for WAITING ---
        Private Sub RtsExitSSOf_WAITING()
            ' Leaf states have no children, so their exit configuration only records the id. That
            ' blocks a state just left from firing again in the same round.
            If Not OperatedStates.Contains("b758fecb-8527-4545-984a-0caddf4758bc|") Then
                OperatedStates &= "b758fecb-8527-4545-984a-0caddf4758bc|"
            End If

        End Sub

        '--- Sub-state exit configuration for NOT_PASSED ---
        Private Sub RtsExitSSOf_NOT_PASSED()
            If Not OperatedStates.Contains("bc0e5e4a-d559-4038-bea7-aa183a38dcc8|") Then
                OperatedStates &= "bc0e5e4a-d559-4038-bea7-aa183a38dcc8|"
            End If

        End Sub

        '--- Sub-state exit configuration for PASSED ---
        Private Sub RtsExitSSOf_PASSED()
            ' Records the PASSED id before the nested exit, so neither PASSED nor the direction
            ' state it exits can fire again in this round.
            If Not OperatedStates.Contains("0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8|") Then
                OperatedStates &= "0d25ce7a-b84e-4b9f-a049-2c3b1fa794a8|"
            End If

            'Exit sub-state configuration
            Select Case RtsCurrent_PASSED
                Case RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_IN_REFENCE_DIRECTION
                    'Executed when exiting 'IN_REFENCE_DIRECTION' state
                    RtsExit_IN_REFENCE_DIRECTION()
                Case RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_AGAINST_REFENCE_DIRECTION
                    'Executed when exiting 'AGAINST_REFENCE_DIRECTION' state
                    RtsExit_AGAINST_REFENCE_DIRECTION()
                Case RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_WITHOUT_DIRECTION
                    'Executed when exiting 'WITHOUT_DIRECTION' state
                    RtsExit_WITHOUT_DIRECTION()
            End Select

            'Set current state
            RtsCurrent_PASSED = RtsF_SCI_TDS_Report_TDPPASSED_States.RtsF_SCI_TDS_Report_TDPPASSED_States_NotIn_PASSED
        End Sub

        '--- Sub-state exit configuration for DISTURBED ---
        Private Sub RtsExitSSOf_DISTURBED()
            If Not OperatedStates.Contains("a1479aab-dc82-4486-8c7a-62a2acc5bd32|") Then
                OperatedStates &= "a1479aab-dc82-4486-8c7a-62a2acc5bd32|"
            End If

        End Sub

        '--- Sub-state exit configuration for IN_REFENCE_DIRECTION ---
        Private Sub RtsExitSSOf_IN_REFENCE_DIRECTION()
            If Not OperatedStates.Contains("a36b8d7b-303d-4974-9de1-3f0559d04ce9|") Then
                OperatedStates &= "a36b8d7b-303d-4974-9de1-3f0559d04ce9|"
            End If

        End Sub

        '--- Sub-state exit configuration for AGAINST_REFENCE_DIRECTION ---
        Private Sub RtsExitSSOf_AGAINST_REFENCE_DIRECTION()
            If Not OperatedStates.Contains("d05915d8-f993-4630-92d9-741957d9cdcc|") Then
                OperatedStates &= "d05915d8-f993-4630-92d9-741957d9cdcc|"
            End If

        End Sub

        '--- Sub-state exit configuration for WITHOUT_DIRECTION ---
        Private Sub RtsExitSSOf_WITHOUT_DIRECTION()
            If Not OperatedStates.Contains("b9fd6540-c1ec-4549-a209-c505bf0b4cd2|") Then
                OperatedStates &= "b9fd6540-c1ec-4549-a209-c505bf0b4cd2|"
            End If

        End Sub


        ''' <summary>
        ''' Autonomous step. It stores the new time and reports a time-to-live of 10000.0 on every
        ''' call; no behaviour here depends on elapsed time.
        ''' </summary>
        Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
            Dim Tmp0 As Duration = CType(10000.0, Duration) 'Delay is INFINITE

            CurrentTime = NewCurrentTime

            TTL = Tmp0
        End Sub

        ''' <summary>
        ''' Driver for each step, in a fixed order: first-time initial entry, queued start messages,
        ''' the time update, then change events. Because messages are dispatched first, a start and
        ''' an input edge in the same step see the start transition before the edge.
        ''' </summary>
        Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
            ' First call only: it runs the initial default transition before any message is
            ' dispatched, so a start message in the first step already finds WAITING.
            If SMStarted = False Then
                ' State machine is not started yet

                Dim RetValue As Boolean = True
                Do While RetValue
                    RtsRunToCompletion(RetValue, False)
                Loop


                SMStarted = True
            End If

            'Dispatch any existing messages in queue
            GetQueue.DispatchAllExisting(Me)

            'Autonomous step
            SMStep(CurrentTime, TTL)


            'Run any change events
            RunChangeEvents()

        End Sub

        ''' <summary>
        ''' One change-event round. It computes rising edges of nine conditions, runs up to nine
        ''' transitions, and stores the condition values for the next round. It then repeats single
        ''' transitions while DecrementInPorts reports a port that took a message, and finally
        ''' clears every edge flag.
        ''' </summary>
        Public Sub RunChangeEvents()
            ' This local only receives each RtsRunToCompletion result through the ByRef parameter.
            ' The change-event switch is the literal True passed next to it.
            Dim ChangeEventsActive As Boolean = False

            ' A flag rises only when its condition holds now but did not in the last round. For
            ' example, the status was "not passed" (ChgFlgLast2 False) and is now "passed", so
            ' ChgFlg2 is True; if it is still "passed" next round, ChgFlg2 is False.
            Dim ChgExpr2 As Boolean = (d53in_Reported_TDP_Status.GetLatchedValue() = "passed")
            ChgFlg2 = EvalTrigger(ChgExpr2, ChgFlgLast2)
            Dim ChgExpr7 As Boolean = (d54int_Reported_TDP_Direction.GetLatchedValue() = "reference direction")
            ChgFlg7 = EvalTrigger(ChgExpr7, ChgFlgLast7)
            Dim ChgExpr3 As Boolean = (d53in_Reported_TDP_Status.GetLatchedValue() = "TDP disturbed")
            ChgFlg3 = EvalTrigger(ChgExpr3, ChgFlgLast3)
            Dim ChgExpr9 As Boolean = (d53in_Reported_TDP_Status.GetLatchedValue() = "passed")
            ChgFlg9 = EvalTrigger(ChgExpr9, ChgFlgLast9)
            Dim ChgExpr5 As Boolean = (d53in_Reported_TDP_Status.GetLatchedValue() = "TDP disturbed")
            ChgFlg5 = EvalTrigger(ChgExpr5, ChgFlgLast5)
            ' The expression is True for any of the three connection states. A move between two of
            ' them keeps it True, so no edge is raised.
            Dim ChgExpr1 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP") Or (d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI") Or (d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED")
            ChgFlg1 = EvalTrigger(ChgExpr1, ChgFlgLast1)
            Dim ChgExpr8 As Boolean = (d53in_Reported_TDP_Status.GetLatchedValue() = "not passed")
            ChgFlg8 = EvalTrigger(ChgExpr8, ChgFlgLast8)
            Dim ChgExpr6 As Boolean = (d54int_Reported_TDP_Direction.GetLatchedValue() = "against reference direction")
            ChgFlg6 = EvalTrigger(ChgExpr6, ChgFlgLast6)
            Dim ChgExpr4 As Boolean = (d53in_Reported_TDP_Status.GetLatchedValue() = "not passed")
            ChgFlg4 = EvalTrigger(ChgExpr4, ChgFlgLast4)

            ' Starts a fresh round in which no state counts as operated yet.
            OperatedStates = ""

            ' Nine calls, one per change condition, each firing at most one transition.
            ' OperatedStates stops any state touched earlier in the round from firing again, and
            ' calls with nothing enabled simply return False.
            RtsRunToCompletion(ChangeEventsActive, True)
            RtsRunToCompletion(ChangeEventsActive, True)
            RtsRunToCompletion(ChangeEventsActive, True)
            RtsRunToCompletion(ChangeEventsActive, True)
            RtsRunToCompletion(ChangeEventsActive, True)
            RtsRunToCompletion(ChangeEventsActive, True)
            RtsRunToCompletion(ChangeEventsActive, True)
            RtsRunToCompletion(ChangeEventsActive, True)
            RtsRunToCompletion(ChangeEventsActive, True)

            ' Saved only after the transitions, so the edge flags above compare against the
            ' previous round's values.
            ChgFlgLast2 = ChgExpr2
            ChgFlgLast7 = ChgExpr7
            ChgFlgLast3 = ChgExpr3
            ChgFlgLast9 = ChgExpr9
            ChgFlgLast5 = ChgExpr5
            ChgFlgLast1 = ChgExpr1
            ChgFlgLast8 = ChgExpr8
            ChgFlgLast6 = ChgExpr6
            ChgFlgLast4 = ChgExpr4

            ' Repeats while any input port reports a message through Decrement.
            Do While DecrementInPorts()
                ' The conditions are read into prevOutpVar* with the ports masked and into
                ' curOutpVar* after unmasking. A False-to-True difference marks a condition that
                ' this pass's message turned True.
                MaskInPorts(True)

                Dim prevOutpVar0 As Boolean
                prevOutpVar0 = d53in_Reported_TDP_Status.GetLatchedValue() = "passed"
                Dim prevOutpVar1 As Boolean
                prevOutpVar1 = d54int_Reported_TDP_Direction.GetLatchedValue() = "reference direction"
                Dim prevOutpVar2 As Boolean
                prevOutpVar2 = d53in_Reported_TDP_Status.GetLatchedValue() = "TDP disturbed"
                Dim prevOutpVar3 As Boolean
                prevOutpVar3 = d53in_Reported_TDP_Status.GetLatchedValue() = "passed"
                Dim prevOutpVar4 As Boolean
                prevOutpVar4 = d53in_Reported_TDP_Status.GetLatchedValue() = "TDP disturbed"
                Dim prevOutpVar5 As Boolean
                prevOutpVar5 = d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"
                Dim prevOutpVar6 As Boolean
                prevOutpVar6 = d53in_Reported_TDP_Status.GetLatchedValue() = "not passed"
                Dim prevOutpVar7 As Boolean
                prevOutpVar7 = d54int_Reported_TDP_Direction.GetLatchedValue() = "against reference direction"
                Dim prevOutpVar8 As Boolean
                prevOutpVar8 = d53in_Reported_TDP_Status.GetLatchedValue() = "not passed"


                MaskInPorts(False)

                Dim curOutpVar0 As Boolean
                curOutpVar0 = d53in_Reported_TDP_Status.GetLatchedValue() = "passed"
                Dim curOutpVar1 As Boolean
                curOutpVar1 = d54int_Reported_TDP_Direction.GetLatchedValue() = "reference direction"
                Dim curOutpVar2 As Boolean
                curOutpVar2 = d53in_Reported_TDP_Status.GetLatchedValue() = "TDP disturbed"
                Dim curOutpVar3 As Boolean
                curOutpVar3 = d53in_Reported_TDP_Status.GetLatchedValue() = "passed"
                Dim curOutpVar4 As Boolean
                curOutpVar4 = d53in_Reported_TDP_Status.GetLatchedValue() = "TDP disturbed"
                Dim curOutpVar5 As Boolean
                curOutpVar5 = d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"
                Dim curOutpVar6 As Boolean
                curOutpVar6 = d53in_Reported_TDP_Status.GetLatchedValue() = "not passed"
                Dim curOutpVar7 As Boolean
                curOutpVar7 = d54int_Reported_TDP_Direction.GetLatchedValue() = "against reference direction"
                Dim curOutpVar8 As Boolean
                curOutpVar8 = d53in_Reported_TDP_Status.GetLatchedValue() = "not passed"


                ' Copies the round's edge flags, because each block below overwrites the ChgFlg
                ' fields. Later blocks still test the original edges.
                Dim trgVar2 As Boolean
                trgVar2 = ChgFlg2
                Dim trgVar7 As Boolean
                trgVar7 = ChgFlg7
                Dim trgVar3 As Boolean
                trgVar3 = ChgFlg3
                Dim trgVar9 As Boolean
                trgVar9 = ChgFlg9
                Dim trgVar5 As Boolean
                trgVar5 = ChgFlg5
                Dim trgVar1 As Boolean
                trgVar1 = ChgFlg1
                Dim trgVar8 As Boolean
                trgVar8 = ChgFlg8
                Dim trgVar6 As Boolean
                trgVar6 = ChgFlg6
                Dim trgVar4 As Boolean
                trgVar4 = ChgFlg4

                ' Replays a transition when its edge was seen this round, the unmasked value is
                ' True and the masked value is False. Only this flag is set before the call, so no
                ' other change transition can fire. OperatedStates is cleared so earlier calls do
                ' not block the source state.
                If trgVar2 And curOutpVar0 And Not prevOutpVar0 Then
                    ' Transition value changed to true -> Set event for proc.
                    ' reset other events
                    ChgFlg2 = True
                    ChgFlg7 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg4 = False

                    OperatedStates = ""
                    RtsRunToCompletion(ChangeEventsActive, True)
                End If


                ' Same replay for pair 7, the direction becoming "reference direction", which can
                ' move AGAINST_REFENCE_DIRECTION to IN_REFENCE_DIRECTION.
                If trgVar7 And curOutpVar1 And Not prevOutpVar1 Then
                    ' Transition value changed to true -> Set event for proc.
                    ' reset other events
                    ChgFlg2 = False
                    ChgFlg7 = True
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg4 = False

                    OperatedStates = ""
                    RtsRunToCompletion(ChangeEventsActive, True)
                End If


                ' Same replay for pair 3, the status becoming "TDP disturbed", which fires only
                ' from NOT_PASSED.
                If trgVar3 And curOutpVar2 And Not prevOutpVar2 Then
                    ' Transition value changed to true -> Set event for proc.
                    ' reset other events
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg3 = True
                    ChgFlg9 = False
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg4 = False

                    OperatedStates = ""
                    RtsRunToCompletion(ChangeEventsActive, True)
                End If


                ' Same replay for pair 9, the status becoming "passed", which fires only from
                ' DISTURBED.
                If trgVar9 And curOutpVar3 And Not prevOutpVar3 Then
                    ' Transition value changed to true -> Set event for proc.
                    ' reset other events
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg3 = False
                    ChgFlg9 = True
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg4 = False

                    OperatedStates = ""
                    RtsRunToCompletion(ChangeEventsActive, True)
                End If


                ' Same replay for pair 5, the status becoming "TDP disturbed", which fires only
                ' from PASSED.
                If trgVar5 And curOutpVar4 And Not prevOutpVar4 Then
                    ' Transition value changed to true -> Set event for proc.
                    ' reset other events
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg5 = True
                    ChgFlg1 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg4 = False

                    OperatedStates = ""
                    RtsRunToCompletion(ChangeEventsActive, True)
                End If


                ' Same replay for pair 1, the connection-state condition, which restarts the
                ' region into WAITING.
                If trgVar1 And curOutpVar5 And Not prevOutpVar5 Then
                    ' Transition value changed to true -> Set event for proc.
                    ' reset other events
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg5 = False
                    ChgFlg1 = True
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg4 = False

                    OperatedStates = ""
                    RtsRunToCompletion(ChangeEventsActive, True)
                End If


                ' Same replay for pair 8, the status becoming "not passed", which fires only from
                ' DISTURBED.
                If trgVar8 And curOutpVar6 And Not prevOutpVar6 Then
                    ' Transition value changed to true -> Set event for proc.
                    ' reset other events
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg8 = True
                    ChgFlg6 = False
                    ChgFlg4 = False

                    OperatedStates = ""
                    RtsRunToCompletion(ChangeEventsActive, True)
                End If


                ' Same replay for pair 6, the direction becoming "against reference direction",
                ' which fires only from IN_REFENCE_DIRECTION.
                If trgVar6 And curOutpVar7 And Not prevOutpVar7 Then
                    ' Transition value changed to true -> Set event for proc.
                    ' reset other events
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg8 = False
                    ChgFlg6 = True
                    ChgFlg4 = False

                    OperatedStates = ""
                    RtsRunToCompletion(ChangeEventsActive, True)
                End If


                ' Same replay for pair 4, the status becoming "not passed", which fires only from
                ' PASSED.
                If trgVar4 And curOutpVar8 And Not prevOutpVar8 Then
                    ' Transition value changed to true -> Set event for proc.
                    ' reset other events
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg4 = True

                    OperatedStates = ""
                    RtsRunToCompletion(ChangeEventsActive, True)
                End If


            Loop
            ' Clears every edge flag at the end of the round, so none stays set until the next
            ' round recomputes them.
            ChgFlg2 = False
            ChgFlg7 = False
            ChgFlg3 = False
            ChgFlg9 = False
            ChgFlg5 = False
            ChgFlg1 = False
            ChgFlg8 = False
            ChgFlg6 = False
            ChgFlg4 = False
        End Sub

        ''' <summary>
        ''' Gate for change transitions. It returns True only when change events are active, the
        ''' source state's id is not yet in OperatedStates, and the edge flag passed in is True.
        ''' With ChangeEventActive False it returns False whatever ExprValue is. The "|" suffix
        ''' matches the entries as the entry and exit methods store them.
        ''' </summary>
        Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
            Dim DecodeTriggerCondition As Boolean = False
            If ChangeEventActive Then
                If OperatedStates.Contains(ThisState & "|") = False Then
                    If ExprValue Then
                        DecodeTriggerCondition = True
                    End If
                End If
            End If
            Return DecodeTriggerCondition
        End Function

        ''' <summary>
        ''' Rising-edge test: (True, False) gives True, while (True, True), (False, False) and
        ''' (False, True) give False.
        ''' </summary>
        Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
            Dim EvaluatedTriggerCondition As Boolean = False
            If ExprValue And Not LastExprValue Then
                EvaluatedTriggerCondition = True
            End If
            Return EvaluatedTriggerCondition
        End Function


        ''' <summary>
        ''' Uses Or rather than OrElse, so all three ports are decremented even after one has
        ''' already returned True.
        ''' </summary>
        Public Function DecrementInPorts() As Boolean
            Dim AtLeastOneMessageReceived As Boolean = False
            AtLeastOneMessageReceived = AtLeastOneMessageReceived Or d50in_PDI_Connection_State.Decrement()
            AtLeastOneMessageReceived = AtLeastOneMessageReceived Or d53in_Reported_TDP_Status.Decrement()
            AtLeastOneMessageReceived = AtLeastOneMessageReceived Or d54int_Reported_TDP_Direction.Decrement()
            Return AtLeastOneMessageReceived
        End Function

        ''' <summary>
        ''' Masks or unmasks all three inputs together, as RunChangeEvents needs to read the
        ''' conditions both ways.
        ''' </summary>
        Public Sub MaskInPorts(ByVal What As Boolean)
            d50in_PDI_Connection_State.Mask(What)
            d53in_Reported_TDP_Status.Mask(What)
            d54int_Reported_TDP_Direction.Mask(What)
        End Sub

        '--- Simulation Core interface and methods ---

        Private WithEvents SimCore As OSimDeviceCore

        '--- State machine Thread-safe Queue ---
        Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
            ' Returns this instance's own queue, which SMQueueStep drains on every step.
            Return TheQueue
        End Function

        ''' <summary>
        ''' Maps message ids to operations. Only id 5 is handled, by calling RtsStart_Status_Report;
        ''' any other id only updates Sender.
        ''' </summary>
        Protected Class F_SCI_TDS_Report_TDPSMQueue
            Inherits SMQueue
            'Message queue class
            Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)


                ' Target must be an F_SCI_TDS_Report_TDP, since the conversion fails for any other
                ' SMQueued.
                Dim pTarget As F_SCI_TDS_Report_TDP = Target

                ' Sender is stored before the operation runs, so the operation can see who sent
                ' the message.
                pTarget.Sender = Msg.GetSender()


                Select Case Msg.GetId()

                    Case 5

                        Dim MsgParams As Start_Status_Report = Msg

                        pTarget.RtsStart_Status_Report()

                End Select

            End Sub
        End Class

        ''' <summary>
        ''' An empty subclass that exposes TypeConverterBase under this model's class.
        ''' </summary>
        Public Class TypeConverter
            Inherits SMSupport.TypeConverterBase
        End Class


        ''' <summary>
        ''' Carries the status messages sent on entry to NOT_PASSED, DISTURBED and the three
        ''' direction states.
        ''' </summary>
        Protected P52out As OOutputPort(Of SCI_TDS_TDP)
        ''' <summary>
        ''' Its latched string is compared against three exact values to form the pair 1 condition.
        ''' </summary>
        Protected d50in_PDI_Connection_State As OInputPort(Of String)
        ''' <summary>
        ''' Its latched value picks the target of the start operation and drives pairs 2, 3, 4, 5, 8
        ''' and 9.
        ''' </summary>
        Protected d53in_Reported_TDP_Status As OInputPort(Of String)
        ''' <summary>
        ''' Read by RtsDefault_PASSED when PASSED is entered, and by pairs 6 and 7 while a direction
        ''' sub-state is active.
        ''' </summary>
        Protected d54int_Reported_TDP_Direction As OInputPort(Of String)
        Protected p3inout As OInputOutputPort(Of F_SCI_Specific)

    End Class

End Namespace

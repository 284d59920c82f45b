' Runs a hierarchical state machine that turns four latched Boolean inputs and one string status
' input into text reports of occupancy and power supply on output ports. SMQueueStep drives it:
' the first call walks the machine from its inactive top level into its default path, and every
' later step dispatches queued messages, stores the time and calls RunChangeEvents.
' RunChangeEvents turns input conditions into one-shot rising-edge flags, lets RtsRunToCompletion
' take at most one transition per call, then clears the flags. Each state has Enter, Exit and
' ExitSSOf methods that keep seven region variables, the OperatedStates guard string and the
' simulator notifications in step, and the RtsDefault methods read inputs to pick which child to
' enter.
Imports SySimFWK
Imports SMSupport
Imports SimSupport
Imports SimSupport.SimPrimitives

Namespace Simulation_Package
''' <summary>
''' The regions nest. The top level is FALLBACK_MODE or REPORT_OCCUPANCY_STATUS, and
''' REPORT_OCCUPANCY_STATUS holds WAITING_FOR_FINISHED_BOOTING or OPERATING. OPERATING holds
''' OBSERVING or TECHNICALLY_DISTURBED, and OBSERVING holds OCCUPIED or VACANT. OCCUPIED, VACANT and
''' TECHNICALLY_DISTURBED each hold a POM_OK, a POM_NOK and a WITHOUT_POM leaf. The attribute keeps
''' the class out of the designer toolbox.
''' </summary>
<Global.System.ComponentModel.ToolboxItem(false)>
Public Class F_Observe_Track_Circuits
    Implements SMQueued

    ''' <summary>
    ''' There is one enum per region. Its last member, NotIn_..., marks the region as inactive.
    ''' SMGInitialize gives every region this value, and the ExitSSOf methods write it back when the
    ''' enclosing state is left. Because an enum field defaults to its first member, FALLBACK_MODE
    ''' is what the top level would read if SMGInitialize never ran.
    ''' </summary>
    Enum RtsF_Observe_Track_Circuits_States
        RtsF_Observe_Track_Circuits_States_FALLBACK_MODE
        RtsF_Observe_Track_Circuits_States_REPORT_OCCUPANCY_STATUS
        RtsF_Observe_Track_Circuits_States_NotIn_F_Observe_Track_Circuits
    End Enum
    ''' <summary>
    ''' These are the children of REPORT_OCCUPANCY_STATUS. OPERATING is reached through
    ''' RtsDefault_OPERATING, which picks its child from the critical-failure input.
    ''' </summary>
    Enum RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States
        RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_WAITING_FOR_FINISHED_BOOTING
        RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_OPERATING
        RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_NotIn_REPORT_OCCUPANCY_STATUS
    End Enum
    ''' <summary>
    ''' These are the children of OPERATING. OBSERVING is chosen while the critical-failure input is
    ''' False and TECHNICALLY_DISTURBED while it is True, both on entry and through the ChgFlg5 and
    ''' ChgFlg12 edges.
    ''' </summary>
    Enum RtsF_Observe_Track_CircuitsOPERATING_States
        RtsF_Observe_Track_CircuitsOPERATING_States_OBSERVING
        RtsF_Observe_Track_CircuitsOPERATING_States_TECHNICALLY_DISTURBED
        RtsF_Observe_Track_CircuitsOPERATING_States_NotIn_OPERATING
    End Enum
    ''' <summary>
    ''' These are the children of OBSERVING. The occupancy input picks one on entry, and the ChgFlg6
    ''' and ChgFlg9 edges switch between them.
    ''' </summary>
    Enum RtsF_Observe_Track_CircuitsOBSERVING_States
        RtsF_Observe_Track_CircuitsOBSERVING_States_OCCUPIED
        RtsF_Observe_Track_CircuitsOBSERVING_States_VACANT
        RtsF_Observe_Track_CircuitsOBSERVING_States_NotIn_OBSERVING
    End Enum
    ''' <summary>
    ''' These are the leaves of OCCUPIED. The _1 and _2 suffixes in the next two enums give the same
    ''' three leaves distinct names under VACANT and TECHNICALLY_DISTURBED.
    ''' </summary>
    Enum RtsF_Observe_Track_CircuitsOCCUPIED_States
        RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_OK
        RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_NOK
        RtsF_Observe_Track_CircuitsOCCUPIED_States_WITHOUT_POM
        RtsF_Observe_Track_CircuitsOCCUPIED_States_NotIn_OCCUPIED
    End Enum
    Enum RtsF_Observe_Track_CircuitsVACANT_States
        RtsF_Observe_Track_CircuitsVACANT_States_POM_NOK_1
        RtsF_Observe_Track_CircuitsVACANT_States_POM_OK_1
        RtsF_Observe_Track_CircuitsVACANT_States_WITHOUT_POM_1
        RtsF_Observe_Track_CircuitsVACANT_States_NotIn_VACANT
    End Enum
    Enum RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States
        RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_NOK_2
        RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_OK_2
        RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_WITHOUT_POM_2
        RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_NotIn_TECHNICALLY_DISTURBED
    End Enum
    ''' <summary>
    ''' Each variable holds the current child of one region, so together they describe the active
    ''' path, for example REPORT_OCCUPANCY_STATUS, OPERATING, OBSERVING, VACANT, POM_OK_1. Inactive
    ''' sub-regions are kept at NotIn. A region variable is not reset when its own state exits: the
    ''' target's Enter overwrites it, or the parent's ExitSSOf sets it to NotIn.
    ''' </summary>
    Dim RtsCurrent_F_Observe_Track_Circuits As RtsF_Observe_Track_Circuits_States
    Dim RtsCurrent_REPORT_OCCUPANCY_STATUS As RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States
    Dim RtsCurrent_OPERATING As RtsF_Observe_Track_CircuitsOPERATING_States
    Dim RtsCurrent_OBSERVING As RtsF_Observe_Track_CircuitsOBSERVING_States
    Dim RtsCurrent_OCCUPIED As RtsF_Observe_Track_CircuitsOCCUPIED_States
    Dim RtsCurrent_VACANT As RtsF_Observe_Track_CircuitsVACANT_States
    Dim RtsCurrent_TECHNICALLY_DISTURBED As RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States
    ''' <summary>
    ''' SMGInitialize holds this semaphore while it resets the region variables. It is also exposed
    ''' by name through the attribute get and set callbacks.
    ''' </summary>
    Dim RtsBusy As SMSupport.RtsSemaphore

    ''' <summary>
    ''' The change flags come in pairs, one pair per trigger number. ChgFlgN is the rising-edge flag
    ''' that RunChangeEvents computes and RtsRunToCompletion tests; ChgFlgLastN is the condition's
    ''' value from the previous pass. All start False, so a condition already true on the first
    ''' pass, such as Not D49in_Power_Monitoring_Failure with no failure, counts as a rising edge.
    ''' </summary>
    Dim ChgFlgLast10 As Boolean
    Dim ChgFlg10 As Boolean
    Dim ChgFlgLast6 As Boolean
    Dim ChgFlg6 As Boolean
    Dim ChgFlgLast12 As Boolean
    Dim ChgFlg12 As Boolean
    Dim ChgFlgLast11 As Boolean
    Dim ChgFlg11 As Boolean
    Dim ChgFlgLast5 As Boolean
    Dim ChgFlg5 As Boolean
    Dim ChgFlgLast3 As Boolean
    Dim ChgFlg3 As Boolean
    Dim ChgFlgLast4 As Boolean
    Dim ChgFlg4 As Boolean
    Dim ChgFlgLast9 As Boolean
    Dim ChgFlg9 As Boolean
    Dim ChgFlgLast7 As Boolean
    Dim ChgFlg7 As Boolean
    Dim ChgFlgLast14 As Boolean
    Dim ChgFlg14 As Boolean
    Dim ChgFlgLast1 As Boolean
    Dim ChgFlg1 As Boolean
    Dim ChgFlgLast13 As Boolean
    Dim ChgFlg13 As Boolean
    Dim ChgFlgLast8 As Boolean
    Dim ChgFlg8 As Boolean
    Dim ChgFlgLast2 As Boolean
    Dim ChgFlg2 As Boolean
    Const TickDivider As Single = 0.05
    ''' <summary>
    ''' Holds the simulation time last handed to SMStep.
    ''' </summary>
    Dim CurrentTime As Time
    ''' <summary>
    ''' A pipe-terminated list of the state identifiers entered or exited during the current
    ''' run-to-completion pass. SenseTrigger will not fire a trigger whose source state is listed,
    ''' so a state touched by one transition cannot take another in the same pass. RunChangeEvents
    ''' clears the list before each pass.
    ''' </summary>
    Dim OperatedStates As String = ""
    ''' <summary>
    ''' Set once the start-up loop in SMQueueStep has run, so that later steps skip the loop.
    ''' </summary>
    Dim SMStarted As Boolean
    ''' <summary>
    ''' Holds the sender of the last message dispatched by the nested queue class.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' The per-instance message queue, returned by GetQueue and drained in SMQueueStep.
    ''' </summary>
    Dim TheQueue As New F_Observe_Track_CircuitsSMQueue
    ''' <summary>
    ''' The simulator core that receives the qualified path of every state entered, such as
    ''' REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' The three Out ports carry the occupancy text, the POM text and the forced-to-clear flag. The
    ''' five input ports, d51out_EST_EfeS_State among them, are read with GetLatchedValue and also
    ''' take part in DecrementInPorts and MaskInPorts.
    ''' </summary>
    Protected d45out_Report_TVPS_Occupancy_Status As SySimFWK.OOutputPort(Of String)
    Protected d46out_Report_Ability_To_Be_Forced_To_Clear As SySimFWK.OOutputPort(Of Boolean)
    Protected D32in_Critical_Failure_TVPS As SySimFWK.OInputPort(Of Boolean)
    Protected D48in_Occupancy_Detected As SySimFWK.OInputPort(Of Boolean)
    Protected d51out_EST_EfeS_State As SySimFWK.OInputPort(Of String)
    Protected D49in_Power_Monitoring_Failure As SySimFWK.OInputPort(Of Boolean)
    Protected d47out_Report_POM_Status As SySimFWK.OOutputPort(Of String)
    Protected D50in_Con_POM_used As SySimFWK.OInputPort(Of Boolean)

    ''' <summary>
    ''' Resets the three outputs to their starting values. RtsEnter_REPORT_OCCUPANCY_STATUS calls
    ''' it, so every entry into that state, including the return from FALLBACK_MODE, reports
    ''' "undefined" until a leaf state writes new text.
    ''' </summary>
    Public Sub cOp1_init()

        d46out_Report_Ability_To_Be_Forced_To_Clear.SetValue(False)
        d45out_Report_TVPS_Occupancy_Status.SetValue("undefined")
        d47out_Report_POM_Status.SetValue("undefined")

    End Sub

    ''' <summary>
    ''' Takes at most one transition per call and reports in RetValue whether it did. Triggers are
    ''' tested in this order: the OCCUPIED and VACANT leaves, OBSERVING's children, the
    ''' TECHNICALLY_DISTURBED leaves, OPERATING's children, REPORT_OCCUPANCY_STATUS's children, and
    ''' finally the top level. So an edge on an active leaf wins over an edge on an enclosing state
    ''' in the same call. With ChangeEventsActive False no trigger can fire, and only the start-up
    ''' branch for an inactive top level can act.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)

        ' Holds the identifier of the source state being tested, which SenseTrigger checks against
        ' OperatedStates.
        Dim ThisState As String

        If (RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_OK) Then

            ThisState = "d5446c19-d25b-4495-863f-d0d9dce93774"

            ' ChgFlg7 rises when the power-monitoring failure input turns True. The transition
            ' fires unless POM_OK was already touched in this pass.
            If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) Then

                ' Every branch here runs exit, then the BeginTransition notice, then entry. So the
                ' source's exit notices and OperatedStates updates come before the target's.
                RtsExit_POM_OK()

                RtsNotify((Me), NotifyEnum.BeginTransition, "e8beee6b-b22f-4f64-9848-51b09993ca6e", 0, NullString)

                RtsEnter_POM_NOK()

                ' Returns right after one transition. Any further edge is left to the next call,
                ' and RunChangeEvents makes fourteen calls per pass.
                RetValue = True
                Return

            End If

        End If

        If (RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_NOK) Then

            ThisState = "df3572ac-cfa8-4681-809d-8ababd84ad8d"

            ' ChgFlg8 rises when the failure input turns False, which moves the occupied report
            ' back to "Power supply OK".
            If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState) Then

                RtsExit_POM_NOK()

                RtsNotify((Me), NotifyEnum.BeginTransition, "dd06a356-2d14-469d-a1cb-335feda87e5f", 0, NullString)

                RtsEnter_POM_OK()

                RetValue = True
                Return

            End If

        End If

        ' The VACANT leaves mirror the OCCUPIED pair: ChgFlg10 (failure turned False) leads to
        ' POM_OK_1, and ChgFlg11 (failure turned True) leads to POM_NOK_1. No WITHOUT_POM leaf has
        ' a branch here; such a leaf changes only when an enclosing state is left and entered
        ' again by default.
        If (RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_NOK_1) Then

            ThisState = "e4a4b115-8208-4e20-ba1b-e251a9378ba8"

            If SenseTrigger(ChgFlg10, ChangeEventsActive, ThisState) Then

                RtsExit_POM_NOK_1()

                RtsNotify((Me), NotifyEnum.BeginTransition, "fbe443e6-8a76-40b6-a70e-807066fd5cc9", 0, NullString)

                RtsEnter_POM_OK_1()

                RetValue = True
                Return

            End If

        End If

        If (RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_OK_1) Then

            ThisState = "b3cc28df-3833-4170-b5ed-1d358eb0e030"

            If SenseTrigger(ChgFlg11, ChangeEventsActive, ThisState) Then

                RtsExit_POM_OK_1()

                RtsNotify((Me), NotifyEnum.BeginTransition, "397b25f6-c2df-47c2-956e-69db6b50fe56", 0, NullString)

                RtsEnter_POM_NOK_1()

                RetValue = True
                Return

            End If

        End If

        ' ChgFlg6 rises when occupancy turns False. RtsDefault_VACANT then reads the power inputs
        ' again to pick the VACANT leaf rather than carrying the POM status over. For example,
        ' with D49 False and D50 True the machine lands in POM_OK_1 and reports "TVPS is in state
        ' vacant".
        If (RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_OCCUPIED) Then

            ThisState = "830c273b-b168-40ac-b613-ceaec0c98810"

            If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) Then

                RtsExit_OCCUPIED()

                RtsNotify((Me), NotifyEnum.BeginTransition, "14b39606-16d3-4ab8-ab95-51d354db377d", 0, NullString)

                RtsDefault_VACANT()

                RetValue = True
                Return

            End If

        End If

        ' ChgFlg9 rises when occupancy turns True, the reverse of the branch above; the OCCUPIED
        ' leaf is again chosen from the power inputs.
        If (RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_VACANT) Then

            ThisState = "ef1460f4-8092-4bdf-8b8b-20135f37e8f6"

            If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState) Then

                RtsExit_VACANT()

                RtsNotify((Me), NotifyEnum.BeginTransition, "7cb848ce-e218-4591-bd85-d4d192cf1fa4", 0, NullString)

                RtsDefault_OCCUPIED()

                RetValue = True
                Return

            End If

        End If

        ' The same power-failure pair applies under TECHNICALLY_DISTURBED: ChgFlg13 fires when the
        ' failure turns False and ChgFlg14 when it turns True.
        If (RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_NOK_2) Then

            ThisState = "2a663d5e-237c-459e-8e14-5fead38365db"

            If SenseTrigger(ChgFlg13, ChangeEventsActive, ThisState) Then

                RtsExit_POM_NOK_2()

                RtsNotify((Me), NotifyEnum.BeginTransition, "11a2190b-3d1f-453b-8f4f-ff5b60bec66d", 0, NullString)

                RtsEnter_POM_OK_2()

                RetValue = True
                Return

            End If

        End If

        If (RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_OK_2) Then

            ThisState = "845afb53-1bcc-4d47-b9ae-3a9671f5a26f"

            If SenseTrigger(ChgFlg14, ChangeEventsActive, ThisState) Then

                RtsExit_POM_OK_2()

                RtsNotify((Me), NotifyEnum.BeginTransition, "eb5ddd74-c4cd-45ba-9b50-b3ddb02d1cd5", 0, NullString)

                RtsEnter_POM_NOK_2()

                RetValue = True
                Return

            End If

        End If

        ' ChgFlg5 rises when the critical-failure input turns True. Leaving OBSERVING also exits
        ' its active OCCUPIED or VACANT leaf through RtsExitSSOf_OBSERVING before the disturbed
        ' leaf is chosen.
        If (RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_OBSERVING) Then

            ThisState = "b6cd1970-76c2-45e0-a48d-f3da60143214"

            If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then

                RtsExit_OBSERVING()

                RtsNotify((Me), NotifyEnum.BeginTransition, "da28f484-25e2-4a77-b73d-38fce4d54774", 0, NullString)

                RtsDefault_TECHNICALLY_DISTURBED()

                RetValue = True
                Return

            End If

        End If

        ' ChgFlg12 rises when the critical failure clears. OBSERVING is entered by default, so the
        ' occupancy and power inputs are read afresh rather than restored.
        If (RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_TECHNICALLY_DISTURBED) Then

            ThisState = "4287ce96-32d9-4732-8492-e12227b8b11e"

            If SenseTrigger(ChgFlg12, ChangeEventsActive, ThisState) Then

                RtsExit_TECHNICALLY_DISTURBED()

                RtsNotify((Me), NotifyEnum.BeginTransition, "f8f16380-c3e0-4eee-b57c-f5b2debfdffb", 0, NullString)

                RtsDefault_OBSERVING()

                RetValue = True
                Return

            End If

        End If

        ' ChgFlg3 rises when the status input becomes "INITIALISING". The machine then leaves the
        ' wait and enters OPERATING through its default path, which cascades down to a leaf.
        If (RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_WAITING_FOR_FINISHED_BOOTING) Then

            ThisState = "271328e9-c39f-4583-866a-96e42878240e"

            If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then

                RtsExit_WAITING_FOR_FINISHED_BOOTING()

                RtsNotify((Me), NotifyEnum.BeginTransition, "e4c12aeb-08d1-492a-af72-3b859e8ad651", 0, NullString)

                RtsDefault_OPERATING()

                RetValue = True
                Return

            End If

        End If

        ' ChgFlg4 rises when the status becomes "BOOTING" or "NO_OPERATING_VOLTAGE" from any other
        ' value. A change between those two keeps the expression True and fires nothing.
        If (RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_OPERATING) Then

            ThisState = "99bdb05e-5483-4bf1-800a-9753677aef15"

            If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then

                RtsExit_OPERATING()

                RtsNotify((Me), NotifyEnum.BeginTransition, "8cd8a890-decd-4f08-8c80-2dcd03c42a8e", 0, NullString)

                ' WAITING_FOR_FINISHED_BOOTING has no child region, so it is entered directly
                ' rather than through a default method.
                RtsEnter_WAITING_FOR_FINISHED_BOOTING()

                RetValue = True
                Return

            End If

        End If

        ' ChgFlg1 rises when the status becomes "BOOTING". REPORT_OCCUPANCY_STATUS is entered by
        ' default, which resets the outputs through cOp1_init and starts again in
        ' WAITING_FOR_FINISHED_BOOTING.
        If (RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_FALLBACK_MODE) Then

            ThisState = "c9da880f-fdb0-4a61-97fe-bc6f8c80338a"

            If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then

                RtsExit_FALLBACK_MODE()

                RtsNotify((Me), NotifyEnum.BeginTransition, "5fc127fc-4e67-44fe-aff0-c76e6a9ceb27", 0, NullString)

                RtsDefault_REPORT_OCCUPANCY_STATUS()

                RetValue = True
                Return

            End If

        End If

        ' This is the start-up branch. With the top level inactive no trigger is needed: it
        ' notifies enter and exit of the top-level identifier, then takes the default path into
        ' REPORT_OCCUPANCY_STATUS.
        If (RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_NotIn_F_Observe_Track_Circuits) Then

            ThisState = "c97c9b84-6d1a-4eb3-b0d7-72c1185a9e2f"

            RtsNotify((Me), NotifyEnum.EnterState, "c97c9b84-6d1a-4eb3-b0d7-72c1185a9e2f", 0, NullString)

            RtsNotify((Me), NotifyEnum.ExitState, "c97c9b84-6d1a-4eb3-b0d7-72c1185a9e2f", 0, NullString)

            RtsNotify((Me), NotifyEnum.BeginTransition, "455e0bdb-d172-482c-930e-1494f30c460b", 0, NullString)

            RtsDefault_REPORT_OCCUPANCY_STATUS()

            ' No Return is needed because the Else branch is skipped. RetValue True tells the
            ' SMQueueStep loop to call again.
            RetValue = True

        Else

            ' ChgFlg2 rises when the status becomes "FALLBACK_MODE". Exiting
            ' REPORT_OCCUPANCY_STATUS exits each active descendant in turn and leaves its
            ' sub-regions at NotIn.
            If (RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_REPORT_OCCUPANCY_STATUS) Then

                ThisState = "4fd8ab57-069a-4d30-b269-efc4ab84e0e3"

                If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then

                    RtsExit_REPORT_OCCUPANCY_STATUS()

                    RtsNotify((Me), NotifyEnum.BeginTransition, "54dc6ed2-85b8-42bf-85b8-683c80fda2c2", 0, NullString)

                    RtsEnter_FALLBACK_MODE()

                    RetValue = True
                    Return

                End If

            End If

            ' Reached when no branch fired. This is what ends the start-up loop in SMQueueStep.
            RetValue = False

        End If

    End Sub

    ''' <summary>
    ''' Prepares the instance for a run. It registers the model and the attribute callbacks, then
    ''' sets every region to NotIn so that the first RtsRunToCompletion call takes the start-up
    ''' branch. Outputs are not written here; that happens on entry to REPORT_OCCUPANCY_STATUS.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)

        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")

        SimInitialize()

        ' Clears the stored time; SMStep sets it again on each step.
        CurrentTime = Nothing

        ' Registers this instance with the runtime under the class identifier. It passes the three
        ' shared callbacks, whose last parameter is the instance.
        RtsNotifySynchronous(Me, NotifyEnum.EstablishAssociation, "5c93ee27-7cd8-4109-94a8-70601e0b7497", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

        ' The region variables are reset between RtsLock and RtsUnlock on RtsBusy.
        RtsBase.RtsCreateSemaphore(RtsBusy)
        RtsBase.RtsLock(RtsBusy)

        RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_NotIn_F_Observe_Track_Circuits

        RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_NotIn_REPORT_OCCUPANCY_STATUS

        RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_NotIn_OPERATING

        RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_NotIn_OBSERVING

        RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_NotIn_OCCUPIED

        RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_NotIn_VACANT

        RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_NotIn_TECHNICALLY_DISTURBED

        RtsBase.RtsUnlock(RtsBusy)

    End Sub

    Public Sub SMGTerminate()

        ' Unregisters the instance from the runtime. No region variable or output is touched here.
        RtsUnregister(Me)

    End Sub

    ''' <summary>
    ''' Each RtsEnter method records its state in OperatedStates, sends the EnterState notice,
    ''' reports the state's path to SimCore, sets its region variable and, for some states, writes
    ''' outputs. None of them enters a child; the RtsDefault methods do that.
    ''' </summary>
    Private Sub RtsEnter_FALLBACK_MODE()

        ' The Contains test keeps each identifier in the list at most once per pass.
        If Not OperatedStates.Contains("c9da880f-fdb0-4a61-97fe-bc6f8c80338a|") Then OperatedStates &= "c9da880f-fdb0-4a61-97fe-bc6f8c80338a|"
        RtsNotify((Me), NotifyEnum.EnterState, "c9da880f-fdb0-4a61-97fe-bc6f8c80338a", 0, NullString)
        SimCore.EnterState("c9da880f-fdb0-4a61-97fe-bc6f8c80338a", "FALLBACK_MODE")

        RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_FALLBACK_MODE

    End Sub

    Private Sub RtsEnter_REPORT_OCCUPANCY_STATUS()

        If Not OperatedStates.Contains("4fd8ab57-069a-4d30-b269-efc4ab84e0e3|") Then OperatedStates &= "4fd8ab57-069a-4d30-b269-efc4ab84e0e3|"
        RtsNotify((Me), NotifyEnum.EnterState, "4fd8ab57-069a-4d30-b269-efc4ab84e0e3", 0, NullString)
        SimCore.EnterState("4fd8ab57-069a-4d30-b269-efc4ab84e0e3", "REPORT_OCCUPANCY_STATUS")

        RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_REPORT_OCCUPANCY_STATUS
        ' Runs after the region variable is set, so the outputs are reset when the top level
        ' already reads REPORT_OCCUPANCY_STATUS.
        cOp1_init()

    End Sub

    ''' <summary>
    ''' WAITING_FOR_FINISHED_BOOTING writes no output, so while waiting the reports keep whatever
    ''' was written last. That is "undefined" right after entering REPORT_OCCUPANCY_STATUS, or the
    ''' last leaf's text after ChgFlg4 has left OPERATING.
    ''' </summary>
    Private Sub RtsEnter_WAITING_FOR_FINISHED_BOOTING()

        If Not OperatedStates.Contains("271328e9-c39f-4583-866a-96e42878240e|") Then OperatedStates &= "271328e9-c39f-4583-866a-96e42878240e|"
        RtsNotify((Me), NotifyEnum.EnterState, "271328e9-c39f-4583-866a-96e42878240e", 0, NullString)
        SimCore.EnterState("271328e9-c39f-4583-866a-96e42878240e", "REPORT_OCCUPANCY_STATUS::WAITING_FOR_FINISHED_BOOTING")

        RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_WAITING_FOR_FINISHED_BOOTING

    End Sub

    Private Sub RtsEnter_OPERATING()

        If Not OperatedStates.Contains("99bdb05e-5483-4bf1-800a-9753677aef15|") Then OperatedStates &= "99bdb05e-5483-4bf1-800a-9753677aef15|"
        RtsNotify((Me), NotifyEnum.EnterState, "99bdb05e-5483-4bf1-800a-9753677aef15", 0, NullString)
        SimCore.EnterState("99bdb05e-5483-4bf1-800a-9753677aef15", "REPORT_OCCUPANCY_STATUS::OPERATING")

        RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_OPERATING
        ' Entering OPERATING clears the ability-to-be-forced-to-clear report. No state in this
        ' class sets it True.
        d46out_Report_Ability_To_Be_Forced_To_Clear.SetValue(False)

    End Sub

    ''' <summary>
    ''' Entering OBSERVING alone writes no output; the occupancy text comes from the leaf that
    ''' RtsDefault_OBSERVING then cascades into.
    ''' </summary>
    Private Sub RtsEnter_OBSERVING()

        If Not OperatedStates.Contains("b6cd1970-76c2-45e0-a48d-f3da60143214|") Then OperatedStates &= "b6cd1970-76c2-45e0-a48d-f3da60143214|"
        RtsNotify((Me), NotifyEnum.EnterState, "b6cd1970-76c2-45e0-a48d-f3da60143214", 0, NullString)
        SimCore.EnterState("b6cd1970-76c2-45e0-a48d-f3da60143214", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING")

        RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_OBSERVING

    End Sub

    Private Sub RtsEnter_TECHNICALLY_DISTURBED()

        If Not OperatedStates.Contains("4287ce96-32d9-4732-8492-e12227b8b11e|") Then OperatedStates &= "4287ce96-32d9-4732-8492-e12227b8b11e|"
        RtsNotify((Me), NotifyEnum.EnterState, "4287ce96-32d9-4732-8492-e12227b8b11e", 0, NullString)
        SimCore.EnterState("4287ce96-32d9-4732-8492-e12227b8b11e", "REPORT_OCCUPANCY_STATUS::OPERATING::TECHNICALLY_DISTURBED")

        RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_TECHNICALLY_DISTURBED

    End Sub

    Private Sub RtsEnter_OCCUPIED()

        If Not OperatedStates.Contains("830c273b-b168-40ac-b613-ceaec0c98810|") Then OperatedStates &= "830c273b-b168-40ac-b613-ceaec0c98810|"
        RtsNotify((Me), NotifyEnum.EnterState, "830c273b-b168-40ac-b613-ceaec0c98810", 0, NullString)
        SimCore.EnterState("830c273b-b168-40ac-b613-ceaec0c98810", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::OCCUPIED")

        RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_OCCUPIED

    End Sub

    Private Sub RtsEnter_VACANT()

        If Not OperatedStates.Contains("ef1460f4-8092-4bdf-8b8b-20135f37e8f6|") Then OperatedStates &= "ef1460f4-8092-4bdf-8b8b-20135f37e8f6|"
        RtsNotify((Me), NotifyEnum.EnterState, "ef1460f4-8092-4bdf-8b8b-20135f37e8f6", 0, NullString)
        SimCore.EnterState("ef1460f4-8092-4bdf-8b8b-20135f37e8f6", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::VACANT")

        RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_VACANT

    End Sub

    ''' <summary>
    ''' The nine leaf Enter methods take the occupancy text from their parent (occupied, vacant or
    ''' disturbed) and the POM text from the leaf (OK, NOK or "Not Applicable"). So while a leaf is
    ''' active both outputs match it, and leaving OPERATING or REPORT_OCCUPANCY_STATUS does not
    ''' rewrite them.
    ''' </summary>
    Private Sub RtsEnter_POM_OK()

        If Not OperatedStates.Contains("d5446c19-d25b-4495-863f-d0d9dce93774|") Then OperatedStates &= "d5446c19-d25b-4495-863f-d0d9dce93774|"
        RtsNotify((Me), NotifyEnum.EnterState, "d5446c19-d25b-4495-863f-d0d9dce93774", 0, NullString)
        SimCore.EnterState("d5446c19-d25b-4495-863f-d0d9dce93774", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::OCCUPIED::POM_OK")

        RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_OK
        d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state occupied")
        d47out_Report_POM_Status.SetValue("Power supply OK")

    End Sub

    Private Sub RtsEnter_POM_NOK()

        If Not OperatedStates.Contains("df3572ac-cfa8-4681-809d-8ababd84ad8d|") Then OperatedStates &= "df3572ac-cfa8-4681-809d-8ababd84ad8d|"
        RtsNotify((Me), NotifyEnum.EnterState, "df3572ac-cfa8-4681-809d-8ababd84ad8d", 0, NullString)
        SimCore.EnterState("df3572ac-cfa8-4681-809d-8ababd84ad8d", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::OCCUPIED::POM_NOK")

        RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_NOK
        d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state occupied")
        d47out_Report_POM_Status.SetValue("Power supply NOK")

    End Sub

    ''' <summary>
    ''' Default entry chooses WITHOUT_POM when D50in_Con_POM_used is False, so the POM report
    ''' becomes "Not Applicable" whatever the failure input holds.
    ''' </summary>
    Private Sub RtsEnter_WITHOUT_POM()

        If Not OperatedStates.Contains("b4aad49b-6caa-41f3-9190-6afcbc54bf61|") Then OperatedStates &= "b4aad49b-6caa-41f3-9190-6afcbc54bf61|"
        RtsNotify((Me), NotifyEnum.EnterState, "b4aad49b-6caa-41f3-9190-6afcbc54bf61", 0, NullString)
        SimCore.EnterState("b4aad49b-6caa-41f3-9190-6afcbc54bf61", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::OCCUPIED::WITHOUT_POM")

        RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_WITHOUT_POM
        d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state occupied")
        d47out_Report_POM_Status.SetValue("Not Applicable")

    End Sub

    Private Sub RtsEnter_POM_NOK_1()

        If Not OperatedStates.Contains("e4a4b115-8208-4e20-ba1b-e251a9378ba8|") Then OperatedStates &= "e4a4b115-8208-4e20-ba1b-e251a9378ba8|"
        RtsNotify((Me), NotifyEnum.EnterState, "e4a4b115-8208-4e20-ba1b-e251a9378ba8", 0, NullString)
        SimCore.EnterState("e4a4b115-8208-4e20-ba1b-e251a9378ba8", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::VACANT::POM_NOK")

        RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_NOK_1
        d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state vacant")
        d47out_Report_POM_Status.SetValue("Power supply NOK")

    End Sub

    Private Sub RtsEnter_POM_OK_1()

        If Not OperatedStates.Contains("b3cc28df-3833-4170-b5ed-1d358eb0e030|") Then OperatedStates &= "b3cc28df-3833-4170-b5ed-1d358eb0e030|"
        RtsNotify((Me), NotifyEnum.EnterState, "b3cc28df-3833-4170-b5ed-1d358eb0e030", 0, NullString)
        SimCore.EnterState("b3cc28df-3833-4170-b5ed-1d358eb0e030", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::VACANT::POM_OK")

        RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_OK_1
        d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state vacant")
        d47out_Report_POM_Status.SetValue("Power supply OK")

    End Sub

    Private Sub RtsEnter_WITHOUT_POM_1()

        If Not OperatedStates.Contains("279fe379-37a5-4bb7-88ac-9ff6ce640eda|") Then OperatedStates &= "279fe379-37a5-4bb7-88ac-9ff6ce640eda|"
        RtsNotify((Me), NotifyEnum.EnterState, "279fe379-37a5-4bb7-88ac-9ff6ce640eda", 0, NullString)
        SimCore.EnterState("279fe379-37a5-4bb7-88ac-9ff6ce640eda", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::VACANT::WITHOUT_POM")

        RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_WITHOUT_POM_1
        d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state vacant")
        d47out_Report_POM_Status.SetValue("Not Applicable")

    End Sub

    Private Sub RtsEnter_POM_NOK_2()

        If Not OperatedStates.Contains("2a663d5e-237c-459e-8e14-5fead38365db|") Then OperatedStates &= "2a663d5e-237c-459e-8e14-5fead38365db|"
        RtsNotify((Me), NotifyEnum.EnterState, "2a663d5e-237c-459e-8e14-5fead38365db", 0, NullString)
        SimCore.EnterState("2a663d5e-237c-459e-8e14-5fead38365db", "REPORT_OCCUPANCY_STATUS::OPERATING::TECHNICALLY_DISTURBED::POM_NOK")

        RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_NOK_2
        d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state disturbed")
        d47out_Report_POM_Status.SetValue("Power supply NOK")

    End Sub

    Private Sub RtsEnter_POM_OK_2()

        If Not OperatedStates.Contains("845afb53-1bcc-4d47-b9ae-3a9671f5a26f|") Then OperatedStates &= "845afb53-1bcc-4d47-b9ae-3a9671f5a26f|"
        RtsNotify((Me), NotifyEnum.EnterState, "845afb53-1bcc-4d47-b9ae-3a9671f5a26f", 0, NullString)
        SimCore.EnterState("845afb53-1bcc-4d47-b9ae-3a9671f5a26f", "REPORT_OCCUPANCY_STATUS::OPERATING::TECHNICALLY_DISTURBED::POM_OK")

        RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_OK_2
        d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state disturbed")
        d47out_Report_POM_Status.SetValue("Power supply OK")

    End Sub

    Private Sub RtsEnter_WITHOUT_POM_2()

        If Not OperatedStates.Contains("288bf4bc-b394-4eff-8eb4-7383ed36eb8d|") Then OperatedStates &= "288bf4bc-b394-4eff-8eb4-7383ed36eb8d|"
        RtsNotify((Me), NotifyEnum.EnterState, "288bf4bc-b394-4eff-8eb4-7383ed36eb8d", 0, NullString)
        SimCore.EnterState("288bf4bc-b394-4eff-8eb4-7383ed36eb8d", "REPORT_OCCUPANCY_STATUS::OPERATING::TECHNICALLY_DISTURBED::WITHOUT_POM")

        RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_WITHOUT_POM_2
        d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state disturbed")
        d47out_Report_POM_Status.SetValue("Not Applicable")

    End Sub

    ''' <summary>
    ''' Each RtsExit method acts only if its state is the current child of its region, and does
    ''' nothing for an inactive state. It sends its own ExitState notice before its ExitSSOf exits
    ''' the children, so a parent's exit notice comes before its children's.
    ''' </summary>
    Private Sub RtsExit_FALLBACK_MODE()

        If (RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_FALLBACK_MODE) Then

            RtsNotify((Me), NotifyEnum.ExitState, "c9da880f-fdb0-4a61-97fe-bc6f8c80338a", 0, NullString)

            RtsExitSSOf_FALLBACK_MODE()

        End If

    End Sub

    Private Sub RtsExit_REPORT_OCCUPANCY_STATUS()

        If (RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_REPORT_OCCUPANCY_STATUS) Then

            RtsNotify((Me), NotifyEnum.ExitState, "4fd8ab57-069a-4d30-b269-efc4ab84e0e3", 0, NullString)

            RtsExitSSOf_REPORT_OCCUPANCY_STATUS()

        End If

    End Sub

    Private Sub RtsExit_WAITING_FOR_FINISHED_BOOTING()

        If (RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_WAITING_FOR_FINISHED_BOOTING) Then

            RtsNotify((Me), NotifyEnum.ExitState, "271328e9-c39f-4583-866a-96e42878240e", 0, NullString)

            RtsExitSSOf_WAITING_FOR_FINISHED_BOOTING()

        End If

    End Sub

    ''' <summary>
    ''' Leaving OPERATING through ChgFlg4 exits down to the active POM leaf before
    ''' WAITING_FOR_FINISHED_BOOTING is entered.
    ''' </summary>
    Private Sub RtsExit_OPERATING()

        If (RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_OPERATING) Then

            RtsNotify((Me), NotifyEnum.ExitState, "99bdb05e-5483-4bf1-800a-9753677aef15", 0, NullString)

            RtsExitSSOf_OPERATING()

        End If

    End Sub

    Private Sub RtsExit_OBSERVING()

        If (RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_OBSERVING) Then

            RtsNotify((Me), NotifyEnum.ExitState, "b6cd1970-76c2-45e0-a48d-f3da60143214", 0, NullString)

            RtsExitSSOf_OBSERVING()

        End If

    End Sub

    Private Sub RtsExit_TECHNICALLY_DISTURBED()

        If (RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_TECHNICALLY_DISTURBED) Then

            RtsNotify((Me), NotifyEnum.ExitState, "4287ce96-32d9-4732-8492-e12227b8b11e", 0, NullString)

            RtsExitSSOf_TECHNICALLY_DISTURBED()

        End If

    End Sub

    Private Sub RtsExit_OCCUPIED()

        If (RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_OCCUPIED) Then

            RtsNotify((Me), NotifyEnum.ExitState, "830c273b-b168-40ac-b613-ceaec0c98810", 0, NullString)

            RtsExitSSOf_OCCUPIED()

        End If

    End Sub

    Private Sub RtsExit_VACANT()

        If (RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_VACANT) Then

            RtsNotify((Me), NotifyEnum.ExitState, "ef1460f4-8092-4bdf-8b8b-20135f37e8f6", 0, NullString)

            RtsExitSSOf_VACANT()

        End If

    End Sub

    ''' <summary>
    ''' Exiting a leaf only notifies and records it. The region variable keeps the leaf until the
    ''' next Enter or the parent's ExitSSOf changes it.
    ''' </summary>
    Private Sub RtsExit_POM_OK()

        If (RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_OK) Then

            RtsNotify((Me), NotifyEnum.ExitState, "d5446c19-d25b-4495-863f-d0d9dce93774", 0, NullString)

            RtsExitSSOf_POM_OK()

        End If

    End Sub

    Private Sub RtsExit_POM_NOK()

        If (RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_NOK) Then

            RtsNotify((Me), NotifyEnum.ExitState, "df3572ac-cfa8-4681-809d-8ababd84ad8d", 0, NullString)

            RtsExitSSOf_POM_NOK()

        End If

    End Sub

    Private Sub RtsExit_WITHOUT_POM()

        If (RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_WITHOUT_POM) Then

            RtsNotify((Me), NotifyEnum.ExitState, "b4aad49b-6caa-41f3-9190-6afcbc54bf61", 0, NullString)

            RtsExitSSOf_WITHOUT_POM()

        End If

    End Sub

    Private Sub RtsExit_POM_NOK_1()

        If (RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_NOK_1) Then

            RtsNotify((Me), NotifyEnum.ExitState, "e4a4b115-8208-4e20-ba1b-e251a9378ba8", 0, NullString)

            RtsExitSSOf_POM_NOK_1()

        End If

    End Sub

    Private Sub RtsExit_POM_OK_1()

        If (RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_OK_1) Then

            RtsNotify((Me), NotifyEnum.ExitState, "b3cc28df-3833-4170-b5ed-1d358eb0e030", 0, NullString)

            RtsExitSSOf_POM_OK_1()

        End If

    End Sub

    Private Sub RtsExit_WITHOUT_POM_1()

        If (RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_WITHOUT_POM_1) Then

            RtsNotify((Me), NotifyEnum.ExitState, "279fe379-37a5-4bb7-88ac-9ff6ce640eda", 0, NullString)

            RtsExitSSOf_WITHOUT_POM_1()

        End If

    End Sub

    Private Sub RtsExit_POM_NOK_2()

        If (RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_NOK_2) Then

            RtsNotify((Me), NotifyEnum.ExitState, "2a663d5e-237c-459e-8e14-5fead38365db", 0, NullString)

            RtsExitSSOf_POM_NOK_2()

        End If

    End Sub

    Private Sub RtsExit_POM_OK_2()

        If (RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_OK_2) Then

            RtsNotify((Me), NotifyEnum.ExitState, "845afb53-1bcc-4d47-b9ae-3a9671f5a26f", 0, NullString)

            RtsExitSSOf_POM_OK_2()

        End If

    End Sub

    Private Sub RtsExit_WITHOUT_POM_2()

        If (RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_WITHOUT_POM_2) Then

            RtsNotify((Me), NotifyEnum.ExitState, "288bf4bc-b394-4eff-8eb4-7383ed36eb8d", 0, NullString)

            RtsExitSSOf_WITHOUT_POM_2()

        End If

    End Sub

    ''' <summary>
    ''' Default entry notifies enter and exit of a separate identifier that is not one of the
    ''' region's states. It then enters REPORT_OCCUPANCY_STATUS and enters
    ''' WAITING_FOR_FINISHED_BOOTING unconditionally.
    ''' </summary>
    Private Sub RtsDefault_REPORT_OCCUPANCY_STATUS()

        RtsNotify((Me), NotifyEnum.EnterState, "a1baf853-d0c8-4e2f-b526-9cf2461d0c96", 0, NullString)

        RtsNotify((Me), NotifyEnum.ExitState, "a1baf853-d0c8-4e2f-b526-9cf2461d0c96", 0, NullString)

        RtsEnter_REPORT_OCCUPANCY_STATUS()
        RtsNotify((Me), NotifyEnum.BeginTransition, "bc4dfc82-b5c5-4cf5-bdc3-b18f09ee7211", 0, NullString)

        RtsEnter_WAITING_FOR_FINISHED_BOOTING()

    End Sub

    ''' <summary>
    ''' Chooses OPERATING's child from the latched critical-failure input: True leads to
    ''' TECHNICALLY_DISTURBED and False to OBSERVING. Each goes through its own default method, so
    ''' the choice cascades to a leaf within the same call. Both branches send a shared
    ''' BeginTransition identifier first and then their own.
    ''' </summary>
    Private Sub RtsDefault_OPERATING()

        RtsNotify((Me), NotifyEnum.EnterState, "ebc1fe67-74aa-49fe-aa85-41e1b0204296", 0, NullString)

        RtsNotify((Me), NotifyEnum.ExitState, "ebc1fe67-74aa-49fe-aa85-41e1b0204296", 0, NullString)

        ' OPERATING is entered before the guard is read, so SimCore and the notices see OPERATING
        ' before any child.
        RtsEnter_OPERATING()
        If (D32in_Critical_Failure_TVPS.GetLatchedValue()) Then

            RtsNotify((Me), NotifyEnum.BeginTransition, "97d0cf1e-7a28-4c9d-b5ad-43f63b94ac5a", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "02857c56-9f14-4297-bffc-81a6d52206a6", 0, NullString)

            RtsDefault_TECHNICALLY_DISTURBED()

        Else

            RtsNotify((Me), NotifyEnum.BeginTransition, "97d0cf1e-7a28-4c9d-b5ad-43f63b94ac5a", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "6dff94e1-96c0-47fb-8b67-a0b297342541", 0, NullString)

            RtsDefault_OBSERVING()

        End If

    End Sub

    ''' <summary>
    ''' An example cascade: with D48 True, D49 False and D50 True, the machine enters OBSERVING,
    ''' then OCCUPIED, then POM_OK. The outputs read "TVPS is in state occupied" and "Power supply
    ''' OK".
    ''' </summary>
    Private Sub RtsDefault_OBSERVING()

        RtsNotify((Me), NotifyEnum.EnterState, "50e5166e-c41a-434f-a691-c6fb84015aaa", 0, NullString)

        RtsNotify((Me), NotifyEnum.ExitState, "50e5166e-c41a-434f-a691-c6fb84015aaa", 0, NullString)

        RtsEnter_OBSERVING()
        If (D48in_Occupancy_Detected.GetLatchedValue()) Then

            RtsNotify((Me), NotifyEnum.BeginTransition, "9f9878be-7e22-45f1-bd0e-43eea872d616", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "21699591-6242-4ea4-bad4-5e699dfb0c8a", 0, NullString)

            RtsDefault_OCCUPIED()

        Else

            RtsNotify((Me), NotifyEnum.BeginTransition, "9f9878be-7e22-45f1-bd0e-43eea872d616", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "32f81e61-ec42-46aa-ba54-3db0aba3eb94", 0, NullString)

            RtsDefault_VACANT()

        End If

    End Sub

    ''' <summary>
    ''' A three-way choice on two inputs. D50 True and D49 True gives POM_NOK; D50 True and D49
    ''' False gives POM_OK; D50 False gives WITHOUT_POM whatever D49 holds. Not binds tighter than
    ''' And in Visual Basic, so the second test reads (Not D49) And D50.
    ''' </summary>
    Private Sub RtsDefault_OCCUPIED()

        RtsNotify((Me), NotifyEnum.EnterState, "4f503686-42dd-4388-936c-6f7e7bfbb18b", 0, NullString)

        RtsNotify((Me), NotifyEnum.ExitState, "4f503686-42dd-4388-936c-6f7e7bfbb18b", 0, NullString)

        RtsEnter_OCCUPIED()
        If (D49in_Power_Monitoring_Failure.GetLatchedValue() And D50in_Con_POM_used.GetLatchedValue()) Then

            RtsNotify((Me), NotifyEnum.BeginTransition, "1288873f-ebe3-414f-acf6-7afd076282f1", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "54ba4a8e-4fac-40b4-be67-b94a66ceca5e", 0, NullString)

            RtsEnter_POM_NOK()

        ElseIf (Not (D49in_Power_Monitoring_Failure.GetLatchedValue()) And D50in_Con_POM_used.GetLatchedValue()) Then

            RtsNotify((Me), NotifyEnum.BeginTransition, "1288873f-ebe3-414f-acf6-7afd076282f1", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "a600a61f-c6ae-4afe-ac7e-9894e3012dd4", 0, NullString)

            RtsEnter_POM_OK()

        Else

            RtsNotify((Me), NotifyEnum.BeginTransition, "1288873f-ebe3-414f-acf6-7afd076282f1", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "677847bd-f0e4-403c-b168-308e3d104204", 0, NullString)

            RtsEnter_WITHOUT_POM()

        End If

    End Sub

    ''' <summary>
    ''' The same three-way choice as in RtsDefault_OCCUPIED, landing in the VACANT leaves.
    ''' </summary>
    Private Sub RtsDefault_VACANT()

        RtsNotify((Me), NotifyEnum.EnterState, "ae4c6bfe-48c1-468b-9e32-3b05989f48f3", 0, NullString)

        RtsNotify((Me), NotifyEnum.ExitState, "ae4c6bfe-48c1-468b-9e32-3b05989f48f3", 0, NullString)

        RtsEnter_VACANT()
        If (D49in_Power_Monitoring_Failure.GetLatchedValue() And D50in_Con_POM_used.GetLatchedValue()) Then

            RtsNotify((Me), NotifyEnum.BeginTransition, "cc26aa82-65ba-4d03-88b0-135d85761d53", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "e834a40e-a5eb-4969-a03e-7081c6db5b53", 0, NullString)

            RtsEnter_POM_NOK_1()

        ElseIf (Not (D49in_Power_Monitoring_Failure.GetLatchedValue()) And D50in_Con_POM_used.GetLatchedValue()) Then

            RtsNotify((Me), NotifyEnum.BeginTransition, "cc26aa82-65ba-4d03-88b0-135d85761d53", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "b14b43b3-6d0c-4c01-a1a2-1d52ea594982", 0, NullString)

            RtsEnter_POM_OK_1()

        Else

            RtsNotify((Me), NotifyEnum.BeginTransition, "cc26aa82-65ba-4d03-88b0-135d85761d53", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "355be845-45f5-4608-9ca2-36d8f70327c3", 0, NullString)

            RtsEnter_WITHOUT_POM_1()

        End If

    End Sub

    ''' <summary>
    ''' The same choice for the disturbed leaves. The occupancy input is not read, so while
    ''' disturbed the report is "TVPS is in state disturbed" whatever occupancy holds.
    ''' </summary>
    Private Sub RtsDefault_TECHNICALLY_DISTURBED()

        RtsNotify((Me), NotifyEnum.EnterState, "462007e4-6241-4ec0-b438-a52bd19f2134", 0, NullString)

        RtsNotify((Me), NotifyEnum.ExitState, "462007e4-6241-4ec0-b438-a52bd19f2134", 0, NullString)

        RtsEnter_TECHNICALLY_DISTURBED()
        If (D49in_Power_Monitoring_Failure.GetLatchedValue() And D50in_Con_POM_used.GetLatchedValue()) Then

            RtsNotify((Me), NotifyEnum.BeginTransition, "305017b5-009a-4a70-b2e5-bf0f4ba2cd3f", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "0d029d5e-e0e5-4279-9cd3-9fdba3904840", 0, NullString)

            RtsEnter_POM_NOK_2()

        ElseIf (Not (D49in_Power_Monitoring_Failure.GetLatchedValue()) And D50in_Con_POM_used.GetLatchedValue()) Then

            RtsNotify((Me), NotifyEnum.BeginTransition, "305017b5-009a-4a70-b2e5-bf0f4ba2cd3f", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "a6af5844-3506-400c-b995-f26a0e4da8a3", 0, NullString)

            RtsEnter_POM_OK_2()

        Else

            RtsNotify((Me), NotifyEnum.BeginTransition, "305017b5-009a-4a70-b2e5-bf0f4ba2cd3f", 0, NullString)
            RtsNotify((Me), NotifyEnum.BeginTransition, "936607ee-785c-4a04-a64d-d43f72bc5dc1", 0, NullString)

            RtsEnter_WITHOUT_POM_2()

        End If

    End Sub

    ''' <summary>
    ''' The event-injection callback registered in SMGInitialize. Its body is empty, so an injected
    ''' event changes no state here.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Observe_Track_Circuits)

    End Sub

    ''' <summary>
    ''' The attribute read callback. It matches Name against the region variables and RtsBusy,
    ''' converts the matching field to text with TypeConverter.ConvertToString, and returns that
    ''' call's result as RetValue. The names $ClassID, $Model and $AttributeNames return fixed text
    ''' and leave RetValue at 0. An unknown name also returns 0 and leaves Value unchanged.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Observe_Track_Circuits)

        ' Holds the result code handed back in RetValue; it stays 0 when no conversion runs.
        Dim mySetAttrRetVal As Integer = 0

        If (Name = "RtsCurrent_F_Observe_Track_Circuits") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Track_Circuits, "RtsF_Observe_Track_Circuits_States")

        End If

        If (Name = "RtsCurrent_REPORT_OCCUPANCY_STATUS") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_REPORT_OCCUPANCY_STATUS, "RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States")

        End If

        If (Name = "RtsCurrent_OPERATING") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_OPERATING, "RtsF_Observe_Track_CircuitsOPERATING_States")

        End If

        If (Name = "RtsCurrent_OBSERVING") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_OBSERVING, "RtsF_Observe_Track_CircuitsOBSERVING_States")

        End If

        If (Name = "RtsCurrent_OCCUPIED") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_OCCUPIED, "RtsF_Observe_Track_CircuitsOCCUPIED_States")

        End If

        If (Name = "RtsCurrent_VACANT") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_VACANT, "RtsF_Observe_Track_CircuitsVACANT_States")

        End If

        If (Name = "RtsCurrent_TECHNICALLY_DISTURBED") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_TECHNICALLY_DISTURBED, "RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States")

        End If

        If (Name = "RtsBusy") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")

        End If

        If (Name = "RtsCurrent_F_Observe_Track_Circuits") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Track_Circuits, "RtsF_Observe_Track_Circuits_States")

        End If

        If (Name = "RtsCurrent_REPORT_OCCUPANCY_STATUS") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_REPORT_OCCUPANCY_STATUS, "RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States")

        End If

        If (Name = "RtsCurrent_OPERATING") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_OPERATING, "RtsF_Observe_Track_CircuitsOPERATING_States")

        End If

        If (Name = "RtsCurrent_OBSERVING") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_OBSERVING, "RtsF_Observe_Track_CircuitsOBSERVING_States")

        End If

        If (Name = "RtsCurrent_OCCUPIED") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_OCCUPIED, "RtsF_Observe_Track_CircuitsOCCUPIED_States")

        End If

        If (Name = "RtsCurrent_VACANT") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_VACANT, "RtsF_Observe_Track_CircuitsVACANT_States")

        End If

        If (Name = "RtsCurrent_TECHNICALLY_DISTURBED") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_TECHNICALLY_DISTURBED, "RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States")

        End If

        If (Name = "RtsBusy") Then

            mySetAttrRetVal = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")

        End If

        If (Name = "$ClassID") Then

            Value = "5c93ee27-7cd8-4109-94a8-70601e0b7497"

        End If

        If (Name = "$Model") Then

            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"

        End If

        ' The reply is a count followed by pipe-separated names; the leading "16" matches the
        ' sixteen names appended below.
        If (Name = "$AttributeNames") Then

            Value = "16"
            Value = Value & "|" & "RtsCurrent_F_Observe_Track_Circuits"
            Value = Value & "|" & "RtsCurrent_REPORT_OCCUPANCY_STATUS"
            Value = Value & "|" & "RtsCurrent_OPERATING"
            Value = Value & "|" & "RtsCurrent_OBSERVING"
            Value = Value & "|" & "RtsCurrent_OCCUPIED"
            Value = Value & "|" & "RtsCurrent_VACANT"
            Value = Value & "|" & "RtsCurrent_TECHNICALLY_DISTURBED"
            Value = Value & "|" & "RtsBusy"
            Value = Value & "|" & "RtsCurrent_F_Observe_Track_Circuits"
            Value = Value & "|" & "RtsCurrent_REPORT_OCCUPANCY_STATUS"
            Value = Value & "|" & "RtsCurrent_OPERATING"
            Value = Value & "|" & "RtsCurrent_OBSERVING"
            Value = Value & "|" & "RtsCurrent_OCCUPIED"
            Value = Value & "|" & "RtsCurrent_VACANT"
            Value = Value & "|" & "RtsCurrent_TECHNICALLY_DISTURBED"
            Value = Value & "|" & "RtsBusy"

        End If

        RetValue = mySetAttrRetVal

    End Sub

    ''' <summary>
    ''' The attribute write callback. It parses Value with TypeConverter.ConvertFromString into the
    ''' named region variable or RtsBusy, and returns the conversion's result code. An unknown name
    ''' changes nothing and returns 0. No Enter or Exit method runs here, so this callback updates
    ''' no outputs, notices or SimCore paths.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_Track_Circuits)

        Dim mySetAttrRetVal As Integer = 0

        If (Name = "RtsCurrent_F_Observe_Track_Circuits") Then

            mySetAttrRetVal = TypeConverter.ConvertFromString(pInstance.RtsCurrent_F_Observe_Track_Circuits, Value, "RtsF_Observe_Track_Circuits_States", GetType(RtsF_Observe_Track_Circuits_States))

        End If

        If (Name = "RtsCurrent_REPORT_OCCUPANCY_STATUS") Then

            mySetAttrRetVal = TypeConverter.ConvertFromString(pInstance.RtsCurrent_REPORT_OCCUPANCY_STATUS, Value, "RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States", GetType(RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States))

        End If

        If (Name = "RtsCurrent_OPERATING") Then

            mySetAttrRetVal = TypeConverter.ConvertFromString(pInstance.RtsCurrent_OPERATING, Value, "RtsF_Observe_Track_CircuitsOPERATING_States", GetType(RtsF_Observe_Track_CircuitsOPERATING_States))

        End If

        If (Name = "RtsCurrent_OBSERVING") Then

            mySetAttrRetVal = TypeConverter.ConvertFromString(pInstance.RtsCurrent_OBSERVING, Value, "RtsF_Observe_Track_CircuitsOBSERVING_States", GetType(RtsF_Observe_Track_CircuitsOBSERVING_States))

        End If

        If (Name = "RtsCurrent_OCCUPIED") Then

            mySetAttrRetVal = TypeConverter.ConvertFromString(pInstance.RtsCurrent_OCCUPIED, Value, "RtsF_Observe_Track_CircuitsOCCUPIED_States", GetType(RtsF_Observe_Track_CircuitsOCCUPIED_States))

        End If

        If (Name = "RtsCurrent_VACANT") Then

            mySetAttrRetVal = TypeConverter.ConvertFromString(pInstance.RtsCurrent_VACANT, Value, "RtsF_Observe_Track_CircuitsVACANT_States", GetType(RtsF_Observe_Track_CircuitsVACANT_States))

        End If

        If (Name = "RtsCurrent_TECHNICALLY_DISTURBED") Then

            mySetAttrRetVal = TypeConverter.ConvertFromString(pInstance.RtsCurrent_TECHNICALLY_DISTURBED, Value, "RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States", GetType(RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States))

        End If

        If (Name = "RtsBusy") Then

            mySetAttrRetVal = TypeConverter.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))

        End If
        RetValue = mySetAttrRetVal

    End Sub

    ''' <summary>
    ''' The ExitSSOf methods do the work after an exit notice: they record the state in
    ''' OperatedStates, exit whichever child is active, then set the state's own sub-region to
    ''' NotIn. The leaf versions and the FALLBACK_MODE version only record the state.
    ''' </summary>
    Private Sub RtsExitSSOf_FALLBACK_MODE()

        If Not OperatedStates.Contains("c9da880f-fdb0-4a61-97fe-bc6f8c80338a|") Then OperatedStates &= "c9da880f-fdb0-4a61-97fe-bc6f8c80338a|"

    End Sub

    Private Sub RtsExitSSOf_REPORT_OCCUPANCY_STATUS()

        If Not OperatedStates.Contains("4fd8ab57-069a-4d30-b269-efc4ab84e0e3|") Then OperatedStates &= "4fd8ab57-069a-4d30-b269-efc4ab84e0e3|"

        ' Only the active child is exited. If the region is already NotIn, neither case matches.
        Select Case RtsCurrent_REPORT_OCCUPANCY_STATUS

            Case RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_WAITING_FOR_FINISHED_BOOTING

                RtsExit_WAITING_FOR_FINISHED_BOOTING()

            Case RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_OPERATING

                RtsExit_OPERATING()

        End Select

        ' This is set after the child exits, so the child's own exit guard still sees itself as
        ' current.
        RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_NotIn_REPORT_OCCUPANCY_STATUS

    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_FINISHED_BOOTING()

        If Not OperatedStates.Contains("271328e9-c39f-4583-866a-96e42878240e|") Then OperatedStates &= "271328e9-c39f-4583-866a-96e42878240e|"

    End Sub

    Private Sub RtsExitSSOf_OPERATING()

        If Not OperatedStates.Contains("99bdb05e-5483-4bf1-800a-9753677aef15|") Then OperatedStates &= "99bdb05e-5483-4bf1-800a-9753677aef15|"

        ' Exits whichever of OBSERVING or TECHNICALLY_DISTURBED is current; each of those recurses
        ' further down before OPERATING's region is set to NotIn.
        Select Case RtsCurrent_OPERATING

            Case RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_OBSERVING

                RtsExit_OBSERVING()

            Case RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_TECHNICALLY_DISTURBED

                RtsExit_TECHNICALLY_DISTURBED()

        End Select

        RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_NotIn_OPERATING

    End Sub

    Private Sub RtsExitSSOf_OBSERVING()

        If Not OperatedStates.Contains("b6cd1970-76c2-45e0-a48d-f3da60143214|") Then OperatedStates &= "b6cd1970-76c2-45e0-a48d-f3da60143214|"

        Select Case RtsCurrent_OBSERVING

            Case RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_OCCUPIED

                RtsExit_OCCUPIED()

            Case RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_VACANT

                RtsExit_VACANT()

        End Select

        RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_NotIn_OBSERVING

    End Sub

    Private Sub RtsExitSSOf_TECHNICALLY_DISTURBED()

        If Not OperatedStates.Contains("4287ce96-32d9-4732-8492-e12227b8b11e|") Then OperatedStates &= "4287ce96-32d9-4732-8492-e12227b8b11e|"

        Select Case RtsCurrent_TECHNICALLY_DISTURBED

            Case RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_NOK_2

                RtsExit_POM_NOK_2()

            Case RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_OK_2

                RtsExit_POM_OK_2()

            Case RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_WITHOUT_POM_2

                RtsExit_WITHOUT_POM_2()

        End Select

        RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_NotIn_TECHNICALLY_DISTURBED

    End Sub

    ''' <summary>
    ''' Exits whichever of the three occupied leaves is current. RtsCurrent_OCCUPIED then reads
    ''' NotIn, so the OCCUPIED leaf branches in RtsRunToCompletion are skipped until OCCUPIED is
    ''' entered again.
    ''' </summary>
    Private Sub RtsExitSSOf_OCCUPIED()

        If Not OperatedStates.Contains("830c273b-b168-40ac-b613-ceaec0c98810|") Then OperatedStates &= "830c273b-b168-40ac-b613-ceaec0c98810|"

        Select Case RtsCurrent_OCCUPIED

            Case RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_OK

                RtsExit_POM_OK()

            Case RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_NOK

                RtsExit_POM_NOK()

            Case RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_WITHOUT_POM

                RtsExit_WITHOUT_POM()

        End Select

        RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_NotIn_OCCUPIED

    End Sub

    Private Sub RtsExitSSOf_VACANT()

        If Not OperatedStates.Contains("ef1460f4-8092-4bdf-8b8b-20135f37e8f6|") Then OperatedStates &= "ef1460f4-8092-4bdf-8b8b-20135f37e8f6|"

        Select Case RtsCurrent_VACANT

            Case RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_NOK_1

                RtsExit_POM_NOK_1()

            Case RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_OK_1

                RtsExit_POM_OK_1()

            Case RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_WITHOUT_POM_1

                RtsExit_WITHOUT_POM_1()

        End Select

        RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_NotIn_VACANT

    End Sub

    Private Sub RtsExitSSOf_POM_OK()

        If Not OperatedStates.Contains("d5446c19-d25b-4495-863f-d0d9dce93774|") Then OperatedStates &= "d5446c19-d25b-4495-863f-d0d9dce93774|"

    End Sub

    Private Sub RtsExitSSOf_POM_NOK()

        If Not OperatedStates.Contains("df3572ac-cfa8-4681-809d-8ababd84ad8d|") Then OperatedStates &= "df3572ac-cfa8-4681-809d-8ababd84ad8d|"

    End Sub

    Private Sub RtsExitSSOf_WITHOUT_POM()

        If Not OperatedStates.Contains("b4aad49b-6caa-41f3-9190-6afcbc54bf61|") Then OperatedStates &= "b4aad49b-6caa-41f3-9190-6afcbc54bf61|"

    End Sub

    Private Sub RtsExitSSOf_POM_NOK_1()

        If Not OperatedStates.Contains("e4a4b115-8208-4e20-ba1b-e251a9378ba8|") Then OperatedStates &= "e4a4b115-8208-4e20-ba1b-e251a9378ba8|"

    End Sub

    Private Sub RtsExitSSOf_POM_OK_1()

        If Not OperatedStates.Contains("b3cc28df-3833-4170-b5ed-1d358eb0e030|") Then OperatedStates &= "b3cc28df-3833-4170-b5ed-1d358eb0e030|"

    End Sub

    Private Sub RtsExitSSOf_WITHOUT_POM_1()

        If Not OperatedStates.Contains("279fe379-37a5-4bb7-88ac-9ff6ce640eda|") Then OperatedStates &= "279fe379-37a5-4bb7-88ac-9ff6ce640eda|"

    End Sub

    Private Sub RtsExitSSOf_POM_NOK_2()

        If Not OperatedStates.Contains("2a663d5e-237c-459e-8e14-5fead38365db|") Then OperatedStates &= "2a663d5e-237c-459e-8e14-5fead38365db|"

    End Sub

    Private Sub RtsExitSSOf_POM_OK_2()

        If Not OperatedStates.Contains("845afb53-1bcc-4d47-b9ae-3a9671f5a26f|") Then OperatedStates &= "845afb53-1bcc-4d47-b9ae-3a9671f5a26f|"

    End Sub

    Private Sub RtsExitSSOf_WITHOUT_POM_2()

        If Not OperatedStates.Contains("288bf4bc-b394-4eff-8eb4-7383ed36eb8d|") Then OperatedStates &= "288bf4bc-b394-4eff-8eb4-7383ed36eb8d|"

    End Sub

    ''' <summary>
    ''' Stores the current time and hands back a fixed time-to-live of 10000. The machine has no
    ''' timed transitions, so nothing else here reads the time.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)

        Dim MaxTime As Duration = CType(10000.0, Duration)

        CurrentTime = NewCurrentTime

        TTL = MaxTime

    End Sub

    ''' <summary>
    ''' Runs one simulation step, and SMGInitialize must have run first. On the first call it loops
    ''' RtsRunToCompletion until no transition happens. With change events inactive only the
    ''' start-up branch can fire, so the loop runs twice: once to reach WAITING_FOR_FINISHED_BOOTING
    ''' and once to find nothing left to do.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)

        Dim ContinueLoop As Boolean

        If Not SMStarted Then

            ContinueLoop = True

            While ContinueLoop

                RtsRunToCompletion(ContinueLoop)

            End While

            SMStarted = True

        End If

        ' Messages are dispatched before SMStep and change evaluation, so a sender recorded by
        ' dispatch is in place when the change events run.
        GetQueue().DispatchAllExisting(Me)

        SMStep(CurrentTime, TTL)

        ' Input edges are evaluated last, against the values latched for this step.
        RunChangeEvents()

    End Sub

    ''' <summary>
    ''' Turns the latched inputs into edge flags and runs the machine. EvalTrigger compares each of
    ''' fourteen conditions with its last value. After OperatedStates is cleared, RtsRunToCompletion
    ''' is called fourteen times, and the current values then become the Last values. A second loop
    ''' re-examines edges by reading the ports masked and unmasked. At the end every flag is
    ''' cleared, so an edge acts in one step only.
    ''' </summary>
    Public Sub RunChangeEvents()

        Dim ThisVar As Boolean = False

        ' Several trigger numbers share one expression: 7, 11 and 14 read the failure input and 8,
        ' 10 and 13 its negation. Each drives the transition of a leaf under a different parent.
        Dim VarExpr_10 As Boolean = Not D49in_Power_Monitoring_Failure.GetLatchedValue()
        ChgFlg10 = EvalTrigger(VarExpr_10, ChgFlgLast10)
        Dim VarExpr_6 As Boolean = Not D48in_Occupancy_Detected.GetLatchedValue()
        ChgFlg6 = EvalTrigger(VarExpr_6, ChgFlgLast6)
        Dim VarExpr_12 As Boolean = Not D32in_Critical_Failure_TVPS.GetLatchedValue()
        ChgFlg12 = EvalTrigger(VarExpr_12, ChgFlgLast12)
        Dim VarExpr_11 As Boolean = D49in_Power_Monitoring_Failure.GetLatchedValue()
        ChgFlg11 = EvalTrigger(VarExpr_11, ChgFlgLast11)
        Dim VarExpr_5 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue()
        ChgFlg5 = EvalTrigger(VarExpr_5, ChgFlgLast5)
        Dim VarExpr_3 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
        ChgFlg3 = EvalTrigger(VarExpr_3, ChgFlgLast3)
        ' Or here is the non-short-circuit Boolean Or of Visual Basic over two string comparisons.
        ' For example, "BOOTING" gives True and "INITIALISING" gives False.
        Dim VarExpr_4 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE"
        ChgFlg4 = EvalTrigger(VarExpr_4, ChgFlgLast4)
        Dim VarExpr_9 As Boolean = D48in_Occupancy_Detected.GetLatchedValue()
        ChgFlg9 = EvalTrigger(VarExpr_9, ChgFlgLast9)
        Dim VarExpr_7 As Boolean = D49in_Power_Monitoring_Failure.GetLatchedValue()
        ChgFlg7 = EvalTrigger(VarExpr_7, ChgFlgLast7)
        Dim VarExpr_14 As Boolean = D49in_Power_Monitoring_Failure.GetLatchedValue()
        ChgFlg14 = EvalTrigger(VarExpr_14, ChgFlgLast14)
        Dim VarExpr_1 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
        ChgFlg1 = EvalTrigger(VarExpr_1, ChgFlgLast1)
        Dim VarExpr_13 As Boolean = Not D49in_Power_Monitoring_Failure.GetLatchedValue()
        ChgFlg13 = EvalTrigger(VarExpr_13, ChgFlgLast13)
        Dim VarExpr_8 As Boolean = Not D49in_Power_Monitoring_Failure.GetLatchedValue()
        ChgFlg8 = EvalTrigger(VarExpr_8, ChgFlgLast8)
        Dim VarExpr_2 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
        ChgFlg2 = EvalTrigger(VarExpr_2, ChgFlgLast2)
        ' Cleared so that states touched in an earlier pass do not block triggers in this one.
        OperatedStates = ""
        ' Each of the fourteen calls takes at most one transition, so a pass can chain
        ' transitions. Example with D50 True: occupancy drops while power fails in
        ' OCCUPIED::POM_OK. The first call moves POM_OK to POM_NOK. The second sees ChgFlg6 on
        ' OCCUPIED, which was not itself touched, and moves to VACANT, whose default reads the
        ' inputs and picks POM_NOK_1.
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        RtsRunToCompletion(ThisVar, True)
        ' The new values are recorded only after the pass, and the next RunChangeEvents compares
        ' against them.
        ChgFlgLast10 = VarExpr_10
        ChgFlgLast6 = VarExpr_6
        ChgFlgLast12 = VarExpr_12
        ChgFlgLast11 = VarExpr_11
        ChgFlgLast5 = VarExpr_5
        ChgFlgLast3 = VarExpr_3
        ChgFlgLast4 = VarExpr_4
        ChgFlgLast9 = VarExpr_9
        ChgFlgLast7 = VarExpr_7
        ChgFlgLast14 = VarExpr_14
        ChgFlgLast1 = VarExpr_1
        ChgFlgLast13 = VarExpr_13
        ChgFlgLast8 = VarExpr_8
        ChgFlgLast2 = VarExpr_2

        ' Repeats while DecrementInPorts reports that any input port's Decrement returned True.
        Do While DecrementInPorts()
            ' Each condition is read twice: with the ports masked into check_ and unmasked into
            ' value_. The flag_ copies snapshot the ChgFlg values before any block below changes
            ' them.
            MaskInPorts(True)
            Dim check_10 As Boolean = Not D49in_Power_Monitoring_Failure.GetLatchedValue()
            Dim check_6 As Boolean = Not D48in_Occupancy_Detected.GetLatchedValue()
            Dim check_12 As Boolean = Not D32in_Critical_Failure_TVPS.GetLatchedValue()
            Dim check_11 As Boolean = D49in_Power_Monitoring_Failure.GetLatchedValue()
            Dim check_5 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue()
            Dim check_3 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
            Dim check_4 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE"
            Dim check_9 As Boolean = D48in_Occupancy_Detected.GetLatchedValue()
            Dim check_7 As Boolean = D49in_Power_Monitoring_Failure.GetLatchedValue()
            Dim check_14 As Boolean = D49in_Power_Monitoring_Failure.GetLatchedValue()
            Dim check_1 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
            Dim check_13 As Boolean = Not D49in_Power_Monitoring_Failure.GetLatchedValue()
            Dim check_8 As Boolean = Not D49in_Power_Monitoring_Failure.GetLatchedValue()
            Dim check_2 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
            MaskInPorts(False)
            Dim value_10 As Boolean = Not D49in_Power_Monitoring_Failure.GetLatchedValue()
            Dim value_6 As Boolean = Not D48in_Occupancy_Detected.GetLatchedValue()
            Dim value_12 As Boolean = Not D32in_Critical_Failure_TVPS.GetLatchedValue()
            Dim value_11 As Boolean = D49in_Power_Monitoring_Failure.GetLatchedValue()
            Dim value_5 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue()
            Dim value_3 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
            Dim value_4 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE"
            Dim value_9 As Boolean = D48in_Occupancy_Detected.GetLatchedValue()
            Dim value_7 As Boolean = D49in_Power_Monitoring_Failure.GetLatchedValue()
            Dim value_14 As Boolean = D49in_Power_Monitoring_Failure.GetLatchedValue()
            Dim value_1 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
            Dim value_13 As Boolean = Not D49in_Power_Monitoring_Failure.GetLatchedValue()
            Dim value_8 As Boolean = Not D49in_Power_Monitoring_Failure.GetLatchedValue()
            Dim value_2 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
            Dim flag_10 As Boolean = ChgFlg10
            Dim flag_6 As Boolean = ChgFlg6
            Dim flag_12 As Boolean = ChgFlg12
            Dim flag_11 As Boolean = ChgFlg11
            Dim flag_5 As Boolean = ChgFlg5
            Dim flag_3 As Boolean = ChgFlg3
            Dim flag_4 As Boolean = ChgFlg4
            Dim flag_9 As Boolean = ChgFlg9
            Dim flag_7 As Boolean = ChgFlg7
            Dim flag_14 As Boolean = ChgFlg14
            Dim flag_1 As Boolean = ChgFlg1
            Dim flag_13 As Boolean = ChgFlg13
            Dim flag_8 As Boolean = ChgFlg8
            Dim flag_2 As Boolean = ChgFlg2

            ' A block runs when its flag was raised, its condition holds unmasked and it fails
            ' masked. It then raises only its own flag, clears OperatedStates and runs one more
            ' pass, so states from the earlier pass cannot block the retried transition. The flags
            ' it leaves become the next iteration's snapshot.
            If flag_10 = True And value_10 = True And check_10 = False Then
                ChgFlg10 = True
                ChgFlg6 = False
                ChgFlg12 = False
                ChgFlg11 = False
                ChgFlg5 = False
                ChgFlg3 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg14 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg8 = False
                ChgFlg2 = False
                OperatedStates = ""
                ' A single call, so each retry moves at most one transition.
                RtsRunToCompletion(ThisVar, True)
            End If

            ' Each later block repeats the pattern for its own trigger. Because flag_ was
            ' snapshotted, a block is still judged on the flags as they stood before earlier
            ' blocks in this iteration reset them.
            If flag_6 = True And value_6 = True And check_6 = False Then
                ChgFlg10 = False
                ChgFlg6 = True
                ChgFlg12 = False
                ChgFlg11 = False
                ChgFlg5 = False
                ChgFlg3 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg14 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg8 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

            If flag_12 = True And value_12 = True And check_12 = False Then
                ChgFlg10 = False
                ChgFlg6 = False
                ChgFlg12 = True
                ChgFlg11 = False
                ChgFlg5 = False
                ChgFlg3 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg14 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg8 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

            If flag_11 = True And value_11 = True And check_11 = False Then
                ChgFlg10 = False
                ChgFlg6 = False
                ChgFlg12 = False
                ChgFlg11 = True
                ChgFlg5 = False
                ChgFlg3 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg14 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg8 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

            If flag_5 = True And value_5 = True And check_5 = False Then
                ChgFlg10 = False
                ChgFlg6 = False
                ChgFlg12 = False
                ChgFlg11 = False
                ChgFlg5 = True
                ChgFlg3 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg14 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg8 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

            If flag_3 = True And value_3 = True And check_3 = False Then
                ChgFlg10 = False
                ChgFlg6 = False
                ChgFlg12 = False
                ChgFlg11 = False
                ChgFlg5 = False
                ChgFlg3 = True
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg14 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg8 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

            If flag_4 = True And value_4 = True And check_4 = False Then
                ChgFlg10 = False
                ChgFlg6 = False
                ChgFlg12 = False
                ChgFlg11 = False
                ChgFlg5 = False
                ChgFlg3 = False
                ChgFlg4 = True
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg14 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg8 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

            If flag_9 = True And value_9 = True And check_9 = False Then
                ChgFlg10 = False
                ChgFlg6 = False
                ChgFlg12 = False
                ChgFlg11 = False
                ChgFlg5 = False
                ChgFlg3 = False
                ChgFlg4 = False
                ChgFlg9 = True
                ChgFlg7 = False
                ChgFlg14 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg8 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

            If flag_7 = True And value_7 = True And check_7 = False Then
                ChgFlg10 = False
                ChgFlg6 = False
                ChgFlg12 = False
                ChgFlg11 = False
                ChgFlg5 = False
                ChgFlg3 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg7 = True
                ChgFlg14 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg8 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

            If flag_14 = True And value_14 = True And check_14 = False Then
                ChgFlg10 = False
                ChgFlg6 = False
                ChgFlg12 = False
                ChgFlg11 = False
                ChgFlg5 = False
                ChgFlg3 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg14 = True
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg8 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

            If flag_1 = True And value_1 = True And check_1 = False Then
                ChgFlg10 = False
                ChgFlg6 = False
                ChgFlg12 = False
                ChgFlg11 = False
                ChgFlg5 = False
                ChgFlg3 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg14 = False
                ChgFlg1 = True
                ChgFlg13 = False
                ChgFlg8 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

            If flag_13 = True And value_13 = True And check_13 = False Then
                ChgFlg10 = False
                ChgFlg6 = False
                ChgFlg12 = False
                ChgFlg11 = False
                ChgFlg5 = False
                ChgFlg3 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg14 = False
                ChgFlg1 = False
                ChgFlg13 = True
                ChgFlg8 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

            If flag_8 = True And value_8 = True And check_8 = False Then
                ChgFlg10 = False
                ChgFlg6 = False
                ChgFlg12 = False
                ChgFlg11 = False
                ChgFlg5 = False
                ChgFlg3 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg14 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg8 = True
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

            If flag_2 = True And value_2 = True And check_2 = False Then
                ChgFlg10 = False
                ChgFlg6 = False
                ChgFlg12 = False
                ChgFlg11 = False
                ChgFlg5 = False
                ChgFlg3 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg14 = False
                ChgFlg1 = False
                ChgFlg13 = False
                ChgFlg8 = False
                ChgFlg2 = True
                OperatedStates = ""
                RtsRunToCompletion(ThisVar, True)
            End If

        Loop
        ' Every edge flag ends the step False. The next RunChangeEvents recomputes them all
        ' through EvalTrigger.
        ChgFlg10 = False
        ChgFlg6 = False
        ChgFlg12 = False
        ChgFlg11 = False
        ChgFlg5 = False
        ChgFlg3 = False
        ChgFlg4 = False
        ChgFlg9 = False
        ChgFlg7 = False
        ChgFlg14 = False
        ChgFlg1 = False
        ChgFlg13 = False
        ChgFlg8 = False
        ChgFlg2 = False

    End Sub

    ''' <summary>
    ''' Decides whether a transition out of ThisState fires. It needs change events active,
    ''' ThisState not yet listed in OperatedStates, and its edge flag set. Example: ChgFlg7 is True
    ''' but POM_OK was already entered earlier in the same pass, so it returns False.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean

        Dim ThisVar As Boolean = False

        If ChangeEventActive Then

            ' The "|" suffix matches the form in which Enter and ExitSSOf store identifiers.
            If Not OperatedStates.Contains(ThisState & "|") Then

                If ExprValue Then

                    ThisVar = True

                End If

            End If

        End If

        Return ThisVar

    End Function

    ''' <summary>
    ''' A rising-edge test: True only when the condition is True now and was False last time.
    ''' True/False gives True; True/True and False with anything give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean

        Dim ThisVar As Boolean = False

        If ExprValue And Not LastExprValue Then

            ThisVar = True

        End If

        Return ThisVar

    End Function

    ''' <summary>
    ''' Calls Decrement on each of the five input ports and reports whether any returned True. Or
    ''' rather than OrElse matters here: every port's Decrement still runs after one has returned
    ''' True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean

        Dim ThisVar As Boolean = False

        ThisVar = ThisVar Or D32in_Critical_Failure_TVPS.Decrement()
        ThisVar = ThisVar Or D48in_Occupancy_Detected.Decrement()
        ThisVar = ThisVar Or D49in_Power_Monitoring_Failure.Decrement()
        ThisVar = ThisVar Or D50in_Con_POM_used.Decrement()
        ThisVar = ThisVar Or d51out_EST_EfeS_State.Decrement()
        Return ThisVar

    End Function

    ''' <summary>
    ''' Applies the same mask setting to all five input ports, including D50in_Con_POM_used, which
    ''' no trigger expression reads.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)

        D32in_Critical_Failure_TVPS.Mask(What)
        D48in_Occupancy_Detected.Mask(What)
        D49in_Power_Monitoring_Failure.Mask(What)
        D50in_Con_POM_used.Mask(What)
        d51out_EST_EfeS_State.Mask(What)

    End Sub

    ''' <summary>
    ''' Overridable, so a subclass may supply another queue; SMQueueStep drains whatever this
    ''' returns.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue

        Return TheQueue

    End Function

    ''' <summary>
    ''' A queue type whose dispatch records the message sender on the target. Transitions in this
    ''' class come from input edges, not from messages.
    ''' </summary>
    Protected Class F_Observe_Track_CircuitsSMQueue

        Inherits SMQueue

        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)

            ' DirectCast throws if the target is not an F_Observe_Track_Circuits.
            Dim IOSCInstance As F_Observe_Track_Circuits = DirectCast(Target, F_Observe_Track_Circuits)

            IOSCInstance.Sender = Msg.GetSender()

            Msg.GetId()

        End Sub

    End Class

    ''' <summary>
    ''' An empty subclass of TypeConverterBase. The attribute callbacks call it by its short name,
    ''' which resolves to this nested class.
    ''' </summary>
    Public Class TypeConverter
        Inherits TypeConverterBase

    End Class

End Class
End Namespace

' Simulates a reporting function as a hierarchical state machine that watches four latched input
' ports (connection state, observed signal aspect, intentionally-dark flag and luminosity) and
' sends aspect and luminosity report messages on P2out. After SMGInitialize puts every state
' variable in its NotIn value, the first SMQueueStep takes the initial transition into
' INTERFACE_CONNECTION_NOT_ESTABLISHED. A queued Start_Status_Report then sends initial reports
' and enters SENDING_LIGHT_SIGNAL_REPORTS with its two concurrent regions. Each later step
' recomputes 17 boolean input expressions, turns their rising edges into ChgFlg flags, and calls
' RtsRunToCompletion, which fires at most one transition per call and consumes its flag.
' OperatedStates, cleared each pass, stops a state entered or exited in that pass from reacting
' again, and a rising edge into one of three non-established connection states drops the machine
' back to INTERFACE_CONNECTION_NOT_ESTABLISHED.
Imports SMSupport
Imports SySimFWK
Imports SimSupport
Imports VBSimLibs
Namespace Simulation_Package
''' <summary>
''' Implementing SMSupport.SMQueued lets the framework queue deliver messages through GetQueue; the
''' nested F_SCI_LS_ReportSMQueue routes Start_Status_Report back into RtsStart_Status_Report on
''' this instance.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> Public Class F_SCI_LS_Report
    Implements SMSupport.SMQueued
    '--------- BEGIN RTS INTERNAL DESCRIPTION -----------
    'RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States
    '                       SENDING_LUMINOSITY_REPORTS
    '                       NotIn_REPORTING_LUMINOSITY
    'RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States
    '                       SENDING_SIGNAL_ASPECT_REPORTS
    '                       NotIn_REPORTING_SIGNAL_ASPECT
    'RtsF_SCI_LS_Report_States
    '                       INTERFACE_CONNECTION_NOT_ESTABLISHED
    '                       SENDING_LIGHT_SIGNAL_REPORTS
    '                       NotIn_F_SCI_LS_Report
    'Statemachine
    '  Name                 F_SCI_LS_Report
    '  Initialize operation SMGInitialize
    '  Initial State        F_SCI_LS_Report.F_SCI_LS_Report_States.NotIn_F_SCI_LS_Report
    '  State INTERFACE_CONNECTION_NOT_ESTABLISHED
    '    Name               INTERFACE_CONNECTION_NOT_ESTABLISHED
    '    Initial State      ?
    '    State SENDING_LIGHT_SIGNAL_REPORTS
    '      Name             SENDING_LIGHT_SIGNAL_REPORTS
    '      Initial State    ?
    '      State REPORTING_SIGNAL_ASPECT
    '        Name           REPORTING_SIGNAL_ASPECT
    '        Initial State  SENDING_SIGNAL_ASPECT_REPORTS
    '        State SENDING_SIGNAL_ASPECT_REPORTS
    '          Name         SENDING_SIGNAL_ASPECT_REPORTS
    '      State REPORTING_LUMINOSITY
    '        Name           REPORTING_LUMINOSITY
    '        Initial State  SENDING_LUMINOSITY_REPORTS
    '        State SENDING_LUMINOSITY_REPORTS
    '          Name         SENDING_LUMINOSITY_REPORTS
    '  exit State         INTERFACE_CONNECTION_NOT_ESTABLISHED
    '--------- END RTS INTERNAL DESCRIPTION -------------
    Private RtsCurrent_F_SCI_LS_Report As F_SCI_LS_Report.RtsF_SCI_LS_Report_States
    ''' <summary>
    ''' Active substate of the aspect region. It is SENDING_SIGNAL_ASPECT_REPORTS only while the top
    ''' state is SENDING_LIGHT_SIGNAL_REPORTS, and RtsExitSSOf_SENDING_LIGHT_SIGNAL_REPORTS puts it
    ''' back to NotIn when that state is left.
    ''' </summary>
    Private RtsCurrent_REPORTING_SIGNAL_ASPECT As F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States
    ''' <summary>
    ''' Active substate of the luminosity region, kept by the same rules as the aspect region
    ''' variable above.
    ''' </summary>
    Private RtsCurrent_REPORTING_LUMINOSITY As F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States

    ''' <summary>
    ''' Lock held by SMGInitialize while it sets the initial states, and by RtsStart_Status_Report
    ''' around the start transition and its run-to-completion loop.
    ''' </summary>
    Private RtsBusy As RtsSemaphore
    ''' <summary>
    ''' Each ChgFlgLastN keeps the value of change expression N from the end of the previous
    ''' RunChangeEvents, and ChgFlgN is True only when that expression has risen from False to True
    ''' since then. The pairs run from 1 to 17, and RtsRunToCompletion uses each ChgFlgN as the
    ''' trigger of exactly one transition.
    ''' </summary>
    Private ChgFlgLast17 As Boolean
    Private ChgFlg17 As Boolean
    Private ChgFlgLast13 As Boolean
    Private ChgFlg13 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast14 As Boolean
    Private ChgFlg14 As Boolean
    Private ChgFlgLast16 As Boolean
    Private ChgFlg16 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast10 As Boolean
    Private ChgFlg10 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast11 As Boolean
    Private ChgFlg11 As Boolean
    Private ChgFlgLast15 As Boolean
    Private ChgFlg15 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast12 As Boolean
    Private ChgFlg12 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private Const TickDivider As Single = 0.05
    ''' <summary>
    ''' Updated only by SMStep, with the time passed to SMQueueStep.
    ''' </summary>
    Private CurrentTime As Time

    ''' <summary>
    ''' Pipe-terminated list of state identifiers entered or exited since the last reset.
    ''' RunChangeEvents clears it before each run-to-completion pass, and SenseTrigger refuses any
    ''' transition whose source identifier is listed here.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' False until the first SMQueueStep has run the initial transitions; it stays True afterwards.
    ''' </summary>
    Private SMStarted As Boolean

    ''' <summary>
    ''' Set by DispatchOne to the sender of the message being dispatched, before the handler runs.
    ''' </summary>
    Protected Sender As Object

    ''' <summary>
    ''' The constructor sets no state. SMGInitialize must run before the first SMQueueStep, because
    ''' it creates RtsBusy and puts the state variables into their NotIn values.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Called from RtsStart_Status_Report_In_F_SCI_LS_Report before SENDING_LIGHT_SIGNAL_REPORTS is
    ''' entered. It sends one aspect report and one luminosity report from the current latched
    ''' inputs, so the receiver gets the present values without waiting for an input edge.
    ''' </summary>
    Public Sub cOp1_Initial_Report_Status()


        ' Only two aspect strings are matched here. For any other latched aspect, including Signal
        ' Aspect 1 and Signal Aspect 2, no aspect message is sent at this point. The dark flag is
        ' read at send time and travels with the aspect.
        If (d19in_Observed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect") Then
            P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.Most_Restrict_Aspect, d20in_Observed_Intentionally_Dark.GetLatchedValue))
        ElseIf (d19in_Observed_Signal_Aspect.GetLatchedValue = "No Signal Aspect") Then
            P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.No_Signal_Aspect, d20in_Observed_Intentionally_Dark.GetLatchedValue))
        End If

        ' Luminosity strings other than Day or Night send no luminosity message. The two If blocks
        ' are independent, so zero, one or two messages can go out.
        If (d21in_Observed_Luminosity.GetLatchedValue = "Day") Then
            P2out.SendEvent(New Msg_Set_Luminosity(LuminosityState.Day))
        ElseIf (d21in_Observed_Luminosity.GetLatchedValue = "Night") Then
            P2out.SendEvent(New Msg_Set_Luminosity(LuminosityState.Night))
        End If



    End Sub

    ''' <summary>
    ''' Fires at most one transition per call and reports through RetValue whether one fired;
    ''' callers either loop until it returns False or call it repeatedly. With ChangeEventsActive
    ''' False, SenseTrigger returns False for every guard, so only the initial transition out of
    ''' NotIn_F_SCI_LS_Report can fire.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        ' Holds the identifier of the transition's source state, which SenseTrigger looks up in
        ' OperatedStates.
        Dim NotifyThisState As String = Nothing
        ' The transitions in this block are internal to the two regions. They send a report and
        ' clear their flag but change no state variable, so the machine stays in
        ' SENDING_LIGHT_SIGNAL_REPORTS.
        If (RtsCurrent_F_SCI_LS_Report = F_SCI_LS_Report.RtsF_SCI_LS_Report_States.RtsF_SCI_LS_Report_States_SENDING_LIGHT_SIGNAL_REPORTS And (RtsCurrent_REPORTING_SIGNAL_ASPECT <> F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_NotIn_REPORTING_SIGNAL_ASPECT Or RtsCurrent_REPORTING_LUMINOSITY <> F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States_NotIn_REPORTING_LUMINOSITY)) Then
            ' Luminosity transitions are tested before aspect transitions, and each one returns
            ' after firing. So when several flags are set, one call fires only the first match;
            ' RunChangeEvents makes 17 calls so that every flag can be consumed.
            If (RtsCurrent_REPORTING_LUMINOSITY = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States_SENDING_LUMINOSITY_REPORTS) Then
                NotifyThisState = "8715c632-f802-489f-a658-5209fa1aa9ff"
                ' ChgFlg17 rises when the connection state becomes ESTABLISHED, so this reports
                ' Day right after the connection is established while the latched luminosity reads
                ' Day.
                If ((d21in_Observed_Luminosity.GetLatchedValue = "Day") And SenseTrigger(ChgFlg17, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "22127549-4abb-435c-991f-05c59563f52b", 0, NullString)
                    P2out.SendEvent(New Msg_Set_Luminosity(LuminosityState.Day))
                    ' Clearing the flag lets the next call skip this transition and move on to the
                    ' next set flag.
                    ChgFlg17 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_LUMINOSITY = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States_SENDING_LUMINOSITY_REPORTS) Then
                NotifyThisState = "8715c632-f802-489f-a658-5209fa1aa9ff"
                ' ChgFlg16 also rises on ESTABLISHED. Together with the Day case above, a newly
                ' established connection reports whichever of Day or Night is latched.
                If ((d21in_Observed_Luminosity.GetLatchedValue = "Night") And SenseTrigger(ChgFlg16, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "4fd5a01e-5ffa-4954-8375-4aeb57899483", 0, NullString)
                    P2out.SendEvent(New Msg_Set_Luminosity(LuminosityState.Night))
                    ChgFlg16 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_LUMINOSITY = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States_SENDING_LUMINOSITY_REPORTS) Then
                NotifyThisState = "8715c632-f802-489f-a658-5209fa1aa9ff"
                ' ChgFlg15 rises when luminosity becomes Night. The guard here is the connection
                ' being ESTABLISHED, and the message sent is Night.
                If ((d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") And SenseTrigger(ChgFlg15, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "9894ae6b-7ad6-4876-afb0-922223631c7c", 0, NullString)
                    P2out.SendEvent(New Msg_Set_Luminosity(LuminosityState.Night))
                    ChgFlg15 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_LUMINOSITY = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States_SENDING_LUMINOSITY_REPORTS) Then
                NotifyThisState = "8715c632-f802-489f-a658-5209fa1aa9ff"
                ' ChgFlg14 rises when luminosity becomes Day, and with the connection ESTABLISHED
                ' this sends Day. Example: luminosity Night in one step and Day in the next gives
                ' ChgFlg14 True, so Day is reported once.
                If ((d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") And SenseTrigger(ChgFlg14, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "3f1364c9-a728-4a2d-a9fc-c8d092374f6e", 0, NullString)
                    P2out.SendEvent(New Msg_Set_Luminosity(LuminosityState.Day))
                    ChgFlg14 = False
                    RetValue = True
                    Return
                End If
            End If
            ' Each aspect transition first checks that the aspect region is in its substate, then
            ' names that substate for SenseTrigger.
            If (RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS) Then
                NotifyThisState = "d744c273-5afb-4d75-bf5f-64e10423f1cd"
                ' ChgFlg13 rises when the intentionally dark input turns False. With the aspect
                ' latched as Most Restrict Aspect, this resends that aspect with the new dark
                ' value.
                If ((d19in_Observed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect") And SenseTrigger(ChgFlg13, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "26bdc4a8-dd87-4f38-bfb9-299667136305", 0, NullString)
                    ' Every aspect message carries the latched dark boolean as its second
                    ' argument.
                    P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.Most_Restrict_Aspect, d20in_Observed_Intentionally_Dark.GetLatchedValue))
                    ChgFlg13 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS) Then
                NotifyThisState = "d744c273-5afb-4d75-bf5f-64e10423f1cd"
                ' ChgFlg12 has the same dark-turned-False edge as ChgFlg13, here paired with
                ' Signal Aspect 2.
                If ((d19in_Observed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2") And SenseTrigger(ChgFlg12, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "e61ffc77-5d53-49d3-ba1f-e83ef24596f4", 0, NullString)
                    P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.Signal_Aspect_2, d20in_Observed_Intentionally_Dark.GetLatchedValue))
                    ChgFlg12 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS) Then
                NotifyThisState = "d744c273-5afb-4d75-bf5f-64e10423f1cd"
                ' ChgFlg11, the third dark-turned-False edge, pairs with Signal Aspect 1.
                If ((d19in_Observed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1") And SenseTrigger(ChgFlg11, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "87e27c39-f98c-46a5-92a4-858a916aadd5", 0, NullString)
                    P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.Signal_Aspect_1, d20in_Observed_Intentionally_Dark.GetLatchedValue))
                    ChgFlg11 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS) Then
                NotifyThisState = "d744c273-5afb-4d75-bf5f-64e10423f1cd"
                ' ChgFlg10 rises when the connection becomes ESTABLISHED; with the aspect at Most
                ' Restrict Aspect it reports that aspect.
                If ((d19in_Observed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect") And SenseTrigger(ChgFlg10, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "7df5610e-dbc3-41a8-9ee3-20039b70376b", 0, NullString)
                    P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.Most_Restrict_Aspect, d20in_Observed_Intentionally_Dark.GetLatchedValue))
                    ChgFlg10 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS) Then
                NotifyThisState = "d744c273-5afb-4d75-bf5f-64e10423f1cd"
                ' ChgFlg9 also rises on ESTABLISHED and covers the No Signal Aspect case.
                If ((d19in_Observed_Signal_Aspect.GetLatchedValue = "No Signal Aspect") And SenseTrigger(ChgFlg9, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "5207dd6b-dc88-4802-ae32-4299072d9249", 0, NullString)
                    P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.No_Signal_Aspect, d20in_Observed_Intentionally_Dark.GetLatchedValue))
                    ChgFlg9 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS) Then
                NotifyThisState = "d744c273-5afb-4d75-bf5f-64e10423f1cd"
                ' ChgFlg8 rises when the dark input turns True and is paired with Most Restrict
                ' Aspect.
                If ((d19in_Observed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect") And SenseTrigger(ChgFlg8, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "5dcdc0b0-8029-484d-b3a3-33298ec47e78", 0, NullString)
                    P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.Most_Restrict_Aspect, d20in_Observed_Intentionally_Dark.GetLatchedValue))
                    ChgFlg8 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS) Then
                NotifyThisState = "d744c273-5afb-4d75-bf5f-64e10423f1cd"
                ' ChgFlg7 rises when dark turns True and is paired with Signal Aspect 2.
                If ((d19in_Observed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2") And SenseTrigger(ChgFlg7, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "7f7e08aa-76c3-4926-97e4-3f6dd68784da", 0, NullString)
                    P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.Signal_Aspect_2, d20in_Observed_Intentionally_Dark.GetLatchedValue))
                    ChgFlg7 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS) Then
                NotifyThisState = "d744c273-5afb-4d75-bf5f-64e10423f1cd"
                ' ChgFlg6 rises when dark turns True and is paired with Signal Aspect 1.
                If ((d19in_Observed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1") And SenseTrigger(ChgFlg6, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "b5fe6801-6d20-4315-bc4f-caf9c1919a22", 0, NullString)
                    P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.Signal_Aspect_1, d20in_Observed_Intentionally_Dark.GetLatchedValue))
                    ChgFlg6 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS) Then
                NotifyThisState = "d744c273-5afb-4d75-bf5f-64e10423f1cd"
                ' From here on the roles swap. ChgFlg5 rises when the latched aspect becomes
                ' Signal Aspect 2, the guard is the connection being ESTABLISHED, and the message
                ' sent is Signal_Aspect_2.
                If ((d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") And SenseTrigger(ChgFlg5, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "395d357a-e43d-4f07-b121-57979663428b", 0, NullString)
                    P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.Signal_Aspect_2, d20in_Observed_Intentionally_Dark.GetLatchedValue))
                    ChgFlg5 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS) Then
                NotifyThisState = "d744c273-5afb-4d75-bf5f-64e10423f1cd"
                ' ChgFlg4 rises when the aspect becomes Signal Aspect 1, and reports
                ' Signal_Aspect_1 if the connection is ESTABLISHED.
                If ((d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") And SenseTrigger(ChgFlg4, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "c0f2f639-c136-4233-94cc-ae833127bf52", 0, NullString)
                    P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.Signal_Aspect_1, d20in_Observed_Intentionally_Dark.GetLatchedValue))
                    ChgFlg4 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS) Then
                NotifyThisState = "d744c273-5afb-4d75-bf5f-64e10423f1cd"
                ' ChgFlg3 rises when the aspect becomes No Signal Aspect.
                If ((d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") And SenseTrigger(ChgFlg3, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "cd9af5a3-caf4-4fe9-a7bf-012c5e123bf0", 0, NullString)
                    P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.No_Signal_Aspect, d20in_Observed_Intentionally_Dark.GetLatchedValue))
                    ChgFlg3 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS) Then
                NotifyThisState = "d744c273-5afb-4d75-bf5f-64e10423f1cd"
                ' ChgFlg2 rises when the aspect becomes Most Restrict Aspect. Example: with the
                ' aspect at Signal Aspect 1 last step, Most Restrict Aspect now, and the
                ' connection ESTABLISHED, ChgFlg2 is True, so this call sends Most_Restrict_Aspect
                ' with the dark flag and returns True.
                If ((d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") And SenseTrigger(ChgFlg2, ChangeEventsActive, NotifyThisState)) Then
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "eb8a50b8-28cc-4ef0-85b2-dd83745b47d8", 0, NullString)
                    P2out.SendEvent(New Msg_Indicated_Signal_Aspect(SignalAspectState.Most_Restrict_Aspect, d20in_Observed_Intentionally_Dark.GetLatchedValue))
                    ChgFlg2 = False
                    RetValue = True
                    Return
                End If
            End If
        End If
        ' Initial transition. While the top state is NotIn_F_SCI_LS_Report, it notifies the
        ' initial pseudo-state's entry and exit and the transition, then enters
        ' INTERFACE_CONNECTION_NOT_ESTABLISHED. It needs no flag, so the loops in SMQueueStep and
        ' RtsStart_Status_Report take it on their first call.
        If (RtsCurrent_F_SCI_LS_Report = F_SCI_LS_Report.RtsF_SCI_LS_Report_States.RtsF_SCI_LS_Report_States_NotIn_F_SCI_LS_Report) Then
            NotifyThisState = "b7c6b576-7428-4bbc-b092-1a9c92c04339"
            RtsNotify(Me, NotifyEnum.NotifyEntry, "b7c6b576-7428-4bbc-b092-1a9c92c04339", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyExit, "b7c6b576-7428-4bbc-b092-1a9c92c04339", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyTransition, "6d96b8cf-8ed6-4719-8a8f-e37cbe6d4d62", 0, NullString)
            RtsEnter_INTERFACE_CONNECTION_NOT_ESTABLISHED()
            ' No Return is needed here, because nothing after the If runs on this branch.
            RetValue = True
        Else
            ' The only change-event transition out of SENDING_LIGHT_SIGNAL_REPORTS. ChgFlg1 rises
            ' when the connection state becomes READY_FOR_PDI_NO_SCP, READY_FOR_PDI or SUSPENDED.
            ' Example: ESTABLISHED last step and SUSPENDED now gives ChgFlg1 True, and the machine
            ' returns to INTERFACE_CONNECTION_NOT_ESTABLISHED.
            If (RtsCurrent_F_SCI_LS_Report = F_SCI_LS_Report.RtsF_SCI_LS_Report_States.RtsF_SCI_LS_Report_States_SENDING_LIGHT_SIGNAL_REPORTS) Then
                NotifyThisState = "e351e298-f219-487a-a2f4-a4bf39c8bf62"
                If (SenseTrigger(ChgFlg1, ChangeEventsActive, NotifyThisState)) Then
                    ' The exit runs first so that the region exits happen and both regions are
                    ' reset to NotIn before the entry sets the new top state. This order also
                    ' keeps the exit notifications ahead of the entry notification.
                    RtsExit_SENDING_LIGHT_SIGNAL_REPORTS()
                    RtsNotify(Me, NotifyEnum.NotifyTransition, "64c18f90-adbf-49fd-a0ef-64784de77458", 0, NullString)
                    RtsEnter_INTERFACE_CONNECTION_NOT_ESTABLISHED()
                    RetValue = True
                    Return
                End If
            End If
            ' Reached in two cases: in INTERFACE_CONNECTION_NOT_ESTABLISHED, which has no
            ' change-event transition here, or in SENDING_LIGHT_SIGNAL_REPORTS when no guard held.
            ' False ends the callers' loops.
            RetValue = False
        End If
    End Sub
    ''' <summary>
    ''' Must run once before stepping. It registers the model and instance, creates the lock, and
    ''' sets all three state variables to NotIn, which the first RtsRunToCompletion relies on.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        CurrentTime = New Time()
        ' Registers this instance with three callbacks, so outside tooling can inject events and
        ' read or write the attributes handled in RtsGetAttributeValue and RtsSetAttributeValue.
        RtsNotifySynchronous(Me, NotifyEnum.NotifyCreate, "e106ceea-f712-4379-bc5b-053678161e54", 0, NullString, _
            AddressOf RtsInjectEvent, _
            AddressOf RtsGetAttributeValue, _
            AddressOf RtsSetAttributeValue)
        ' The semaphore must exist before it is locked, both here and in RtsStart_Status_Report.
        RtsCreateSemaphore(RtsBusy)
        RtsLock(RtsBusy)
        ' Every state variable starts at NotIn. The top one being NotIn_F_SCI_LS_Report is what
        ' lets RtsRunToCompletion take the initial transition.
        RtsCurrent_F_SCI_LS_Report = F_SCI_LS_Report.RtsF_SCI_LS_Report_States.RtsF_SCI_LS_Report_States_NotIn_F_SCI_LS_Report
        RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_NotIn_REPORTING_SIGNAL_ASPECT
        RtsCurrent_REPORTING_LUMINOSITY = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States_NotIn_REPORTING_LUMINOSITY
        ' The state variables are written while RtsBusy is held, and it is released before
        ' returning.
        RtsUnlock(RtsBusy)
    End Sub
    Public Sub SMGTerminate()
        ' Undoes the registration made by SMGInitialize.
        RtsUnregister(Me)
    End Sub
    ''' <summary>
    ''' Entry routines follow one order: record the identifier in OperatedStates once, notify entry,
    ''' tell SimCore, then set the state variable. Because the identifier is recorded, SenseTrigger
    ''' blocks change-event transitions out of a state entered in the current pass.
    ''' </summary>
    Private Sub RtsEnter_INTERFACE_CONNECTION_NOT_ESTABLISHED()
        If InStr(OperatedStates, "050575db-238a-408b-961b-c5bd5fa35d9a|") = 0 Then _
        OperatedStates = OperatedStates + "050575db-238a-408b-961b-c5bd5fa35d9a|"
        RtsNotify(Me, NotifyEnum.NotifyEntry, "050575db-238a-408b-961b-c5bd5fa35d9a", 0, NullString)
        ' SimCore receives both the identifier and a readable name for the state.
        SimCore.EnterState("050575db-238a-408b-961b-c5bd5fa35d9a", "INTERFACE_CONNECTION_NOT_ESTABLISHED")
        ' Set last, after the notifications, so the entry steps run while the variable still shows
        ' the state being left.
        RtsCurrent_F_SCI_LS_Report = F_SCI_LS_Report.RtsF_SCI_LS_Report_States.RtsF_SCI_LS_Report_States_INTERFACE_CONNECTION_NOT_ESTABLISHED
    End Sub
    ''' <summary>
    ''' Besides the usual entry steps, entering this state sends Status_Report_Completed on p3inout
    ''' after the state variable is set. RtsRunToCompletion never enters this state, so this happens
    ''' only through RtsStart_Status_Report.
    ''' </summary>
    Private Sub RtsEnter_SENDING_LIGHT_SIGNAL_REPORTS()
        If InStr(OperatedStates, "e351e298-f219-487a-a2f4-a4bf39c8bf62|") = 0 Then _
        OperatedStates = OperatedStates + "e351e298-f219-487a-a2f4-a4bf39c8bf62|"
        RtsNotify(Me, NotifyEnum.NotifyEntry, "e351e298-f219-487a-a2f4-a4bf39c8bf62", 0, NullString)
        SimCore.EnterState("e351e298-f219-487a-a2f4-a4bf39c8bf62", "SENDING_LIGHT_SIGNAL_REPORTS")
        RtsCurrent_F_SCI_LS_Report = F_SCI_LS_Report.RtsF_SCI_LS_Report_States.RtsF_SCI_LS_Report_States_SENDING_LIGHT_SIGNAL_REPORTS
        p3inout.SendEvent(New Status_Report_Completed())
    End Sub
    ''' <summary>
    ''' Sets only the aspect region's variable. The top state must already be
    ''' SENDING_LIGHT_SIGNAL_REPORTS, which RtsDefault_SENDING_LIGHT_SIGNAL_REPORTS guarantees by
    ''' entering it first.
    ''' </summary>
    Private Sub RtsEnter_SENDING_SIGNAL_ASPECT_REPORTS()
        If InStr(OperatedStates, "d744c273-5afb-4d75-bf5f-64e10423f1cd|") = 0 Then _
        OperatedStates = OperatedStates + "d744c273-5afb-4d75-bf5f-64e10423f1cd|"
        RtsNotify(Me, NotifyEnum.NotifyEntry, "d744c273-5afb-4d75-bf5f-64e10423f1cd", 0, NullString)
        SimCore.EnterState("d744c273-5afb-4d75-bf5f-64e10423f1cd", "SENDING_LIGHT_SIGNAL_REPORTS::REPORTING SIGNAL ASPECT::SENDING_SIGNAL_ASPECT_REPORTS")
        RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS
    End Sub
    ''' <summary>
    ''' Luminosity region counterpart of RtsEnter_SENDING_SIGNAL_ASPECT_REPORTS, with the same order
    ''' of steps.
    ''' </summary>
    Private Sub RtsEnter_SENDING_LUMINOSITY_REPORTS()
        If InStr(OperatedStates, "8715c632-f802-489f-a658-5209fa1aa9ff|") = 0 Then _
        OperatedStates = OperatedStates + "8715c632-f802-489f-a658-5209fa1aa9ff|"
        RtsNotify(Me, NotifyEnum.NotifyEntry, "8715c632-f802-489f-a658-5209fa1aa9ff", 0, NullString)
        SimCore.EnterState("8715c632-f802-489f-a658-5209fa1aa9ff", "SENDING_LIGHT_SIGNAL_REPORTS::REPORTING LUMINOSITY::SENDING_LUMINOSITY_REPORTS")
        RtsCurrent_REPORTING_LUMINOSITY = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States_SENDING_LUMINOSITY_REPORTS
    End Sub

    ''' <summary>
    ''' Exit routines act only when the machine is in that state, so a call from the wrong state
    ''' does nothing. They do not change the state variable; the entry that follows overwrites it.
    ''' </summary>
    Private Sub RtsExit_INTERFACE_CONNECTION_NOT_ESTABLISHED()
        If RtsCurrent_F_SCI_LS_Report = F_SCI_LS_Report.RtsF_SCI_LS_Report_States.RtsF_SCI_LS_Report_States_INTERFACE_CONNECTION_NOT_ESTABLISHED Then
            RtsNotify(Me, NotifyEnum.NotifyExit, "050575db-238a-408b-961b-c5bd5fa35d9a", 0, NullString)
            RtsExitSSOf_INTERFACE_CONNECTION_NOT_ESTABLISHED()
        End If
    End Sub
    ''' <summary>
    ''' Leaving the top state also exits whichever region substates are active, through
    ''' RtsExitSSOf_SENDING_LIGHT_SIGNAL_REPORTS.
    ''' </summary>
    Private Sub RtsExit_SENDING_LIGHT_SIGNAL_REPORTS()
        If RtsCurrent_F_SCI_LS_Report = F_SCI_LS_Report.RtsF_SCI_LS_Report_States.RtsF_SCI_LS_Report_States_SENDING_LIGHT_SIGNAL_REPORTS Then
            RtsNotify(Me, NotifyEnum.NotifyExit, "e351e298-f219-487a-a2f4-a4bf39c8bf62", 0, NullString)
            RtsExitSSOf_SENDING_LIGHT_SIGNAL_REPORTS()
        End If
    End Sub
    ''' <summary>
    ''' Called from RtsExitSSOf_SENDING_LIGHT_SIGNAL_REPORTS, which resets the region variable
    ''' afterwards.
    ''' </summary>
    Private Sub RtsExit_SENDING_SIGNAL_ASPECT_REPORTS()
        If RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS Then
            RtsNotify(Me, NotifyEnum.NotifyExit, "d744c273-5afb-4d75-bf5f-64e10423f1cd", 0, NullString)
            RtsExitSSOf_SENDING_SIGNAL_ASPECT_REPORTS()
        End If
    End Sub
    Private Sub RtsExit_SENDING_LUMINOSITY_REPORTS()
        If RtsCurrent_REPORTING_LUMINOSITY = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States_SENDING_LUMINOSITY_REPORTS Then
            RtsNotify(Me, NotifyEnum.NotifyExit, "8715c632-f802-489f-a658-5209fa1aa9ff", 0, NullString)
            RtsExitSSOf_SENDING_LUMINOSITY_REPORTS()
        End If
    End Sub

    ''' <summary>
    ''' Default transition of the aspect region. It notifies the region's initial pseudo-state entry
    ''' and exit and the transition, then enters its single substate.
    ''' </summary>
    Private Sub RtsDefault_REPORTING_SIGNAL_ASPECT()
        RtsNotify(Me, NotifyEnum.NotifyEntry, "d32eb783-a26d-49be-a5f9-0bc82789af97", 0, NullString)
        RtsNotify(Me, NotifyEnum.NotifyExit, "d32eb783-a26d-49be-a5f9-0bc82789af97", 0, NullString)
        RtsNotify(Me, NotifyEnum.NotifyTransition, "69cf2a4c-c1a0-4bd0-95f4-657e13a09ac0", 0, NullString)
        RtsEnter_SENDING_SIGNAL_ASPECT_REPORTS()
    End Sub
    ''' <summary>
    ''' Enters the parent before its regions, so Status_Report_Completed goes out and the top state
    ''' reads SENDING_LIGHT_SIGNAL_REPORTS before either region becomes active. The aspect region is
    ''' entered before the luminosity region.
    ''' </summary>
    Private Sub RtsDefault_SENDING_LIGHT_SIGNAL_REPORTS()
        RtsEnter_SENDING_LIGHT_SIGNAL_REPORTS()
        RtsDefault_REPORTING_SIGNAL_ASPECT()
        RtsDefault_REPORTING_LUMINOSITY()
    End Sub
    ''' <summary>
    ''' Luminosity counterpart of RtsDefault_REPORTING_SIGNAL_ASPECT.
    ''' </summary>
    Private Sub RtsDefault_REPORTING_LUMINOSITY()
        RtsNotify(Me, NotifyEnum.NotifyEntry, "b4927c2a-c31a-4e6a-aa16-cfa079cd66c0", 0, NullString)
        RtsNotify(Me, NotifyEnum.NotifyExit, "b4927c2a-c31a-4e6a-aa16-cfa079cd66c0", 0, NullString)
        RtsNotify(Me, NotifyEnum.NotifyTransition, "e1fc7fc9-abb6-4c20-86de-9253dc4bd347", 0, NullString)
        RtsEnter_SENDING_LUMINOSITY_REPORTS()
    End Sub

    '-----------------------------------------------------------------------------
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_SCI_LS_Report)
    End Sub
    '-------------------------------------------------------------------------------
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_LS_Report)
        ' Callback for reading an attribute by name. A matched field name passes the field and its
        ' type name to TypeConverterBase.ConvertToString, and that return code becomes the result.
        ' Unmatched names and the three $ names leave the result at 0.
        Dim Res As Integer = 0
        If Name = "RtsCurrent_F_SCI_LS_Report" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_LS_Report, "RtsF_SCI_LS_Report_States")
        End If
        If Name = "RtsCurrent_REPORTING_SIGNAL_ASPECT" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_SIGNAL_ASPECT, "RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States")
        End If
        If Name = "RtsCurrent_REPORTING_LUMINOSITY" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_LUMINOSITY, "RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States")
        End If
        If Name = "RtsBusy" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "RtsCurrent_F_SCI_LS_Report" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_LS_Report, "RtsF_SCI_LS_Report_States")
        End If
        If Name = "RtsCurrent_REPORTING_SIGNAL_ASPECT" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_SIGNAL_ASPECT, "RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States")
        End If
        If Name = "RtsCurrent_REPORTING_LUMINOSITY" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_LUMINOSITY, "RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States")
        End If
        If Name = "RtsBusy" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        ' $ClassID and $Model answer with the same identifiers that SMGInitialize passes to
        ' RtsNotifySynchronous and SimSetModelId.
        If Name = "$ClassID" Then
            Value = "e106ceea-f712-4379-bc5b-053678161e54"
        End If
        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' The answer starts with a count string, followed by each name with a pipe in front of it.
        If Name = "$AttributeNames" Then
            Value = "8"
            Value = Value + "|RtsCurrent_F_SCI_LS_Report"
            Value = Value + "|RtsCurrent_REPORTING_SIGNAL_ASPECT"
            Value = Value + "|RtsCurrent_REPORTING_LUMINOSITY"
            Value = Value + "|RtsBusy"
            Value = Value + "|RtsCurrent_F_SCI_LS_Report"
            Value = Value + "|RtsCurrent_REPORTING_SIGNAL_ASPECT"
            Value = Value + "|RtsCurrent_REPORTING_LUMINOSITY"
            Value = Value + "|RtsBusy"
        End If
        ' The callback's return code is the last conversion result, or 0 when nothing was
        ' converted.
        RetValue = Res
    End Sub
    '-------------------------------------------------------------------------------
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_LS_Report)
        ' Callback for writing an attribute by name. The text goes to
        ' TypeConverterBase.ConvertFromString together with the field and its enum or semaphore
        ' type. No entry or exit routine runs, so a written state value takes effect without
        ' notifications or SimCore.EnterState. Unmatched names leave the result at 0.
        Dim Res As Integer = 0
        If Name = "RtsCurrent_F_SCI_LS_Report" Then
            Res = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_LS_Report, Value, "RtsF_SCI_LS_Report_States", GetType(F_SCI_LS_Report.RtsF_SCI_LS_Report_States))
        End If
        If Name = "RtsCurrent_REPORTING_SIGNAL_ASPECT" Then
            Res = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_REPORTING_SIGNAL_ASPECT, Value, "RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States", GetType(F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States))
        End If
        If Name = "RtsCurrent_REPORTING_LUMINOSITY" Then
            Res = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_REPORTING_LUMINOSITY, Value, "RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States", GetType(F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States))
        End If
        If Name = "RtsBusy" Then
            Res = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
        RetValue = Res
    End Sub
    ''' <summary>
    ''' Public entry for a start request, normally reached through DispatchOne. It holds RtsBusy for
    ''' the start transition and the run-to-completion loop that follows, and releases it at the
    ''' end.
    ''' </summary>
    Public Sub RtsStart_Status_Report()
        Dim Res As Boolean = False
        RtsLock(RtsBusy)
        RtsStart_Status_Report_In_F_SCI_LS_Report(Res)
        ' Forcing Res to True guarantees at least one RtsRunToCompletion call, whether or not the
        ' start transition fired. Because the loop passes no ChangeEventsActive, only the initial
        ' transition out of NotIn_F_SCI_LS_Report can fire there.
        Res = True
        Do While Res
            RtsRunToCompletion(Res)
        Loop
        RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' The start transition exists only from INTERFACE_CONNECTION_NOT_ESTABLISHED; in any other
    ''' state RetValue is False and nothing changes here. The order is: exit the old state, notify,
    ''' send the initial reports, then enter SENDING_LIGHT_SIGNAL_REPORTS with both region defaults.
    ''' So the initial reports go out before Status_Report_Completed.
    ''' </summary>
    Private Sub RtsStart_Status_Report_In_F_SCI_LS_Report(ByRef RetValue As Boolean)
        If (RtsCurrent_F_SCI_LS_Report = F_SCI_LS_Report.RtsF_SCI_LS_Report_States.RtsF_SCI_LS_Report_States_INTERFACE_CONNECTION_NOT_ESTABLISHED) Then
            RtsExit_INTERFACE_CONNECTION_NOT_ESTABLISHED()
            RtsNotify(Me, NotifyEnum.NotifyTransition, "fc9723b2-8b12-4460-9cd7-e163f420d7f5", 0, NullString)
            cOp1_Initial_Report_Status()
            RtsDefault_SENDING_LIGHT_SIGNAL_REPORTS()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub
    ''' <summary>
    ''' Exit bookkeeping only: it records the state identifier so SenseTrigger ignores this state
    ''' for the rest of the pass.
    ''' </summary>
    Private Sub RtsExitSSOf_INTERFACE_CONNECTION_NOT_ESTABLISHED()
        If InStr(OperatedStates, "050575db-238a-408b-961b-c5bd5fa35d9a|") = 0 Then _
        OperatedStates = OperatedStates + "050575db-238a-408b-961b-c5bd5fa35d9a|"
    End Sub
    ''' <summary>
    ''' Records the parent, exits each active region substate, and sets both region variables to
    ''' NotIn even if they already were. As a result, the region block at the top of
    ''' RtsRunToCompletion is skipped until the state is entered again.
    ''' </summary>
    Private Sub RtsExitSSOf_SENDING_LIGHT_SIGNAL_REPORTS()
        If InStr(OperatedStates, "e351e298-f219-487a-a2f4-a4bf39c8bf62|") = 0 Then _
        OperatedStates = OperatedStates + "e351e298-f219-487a-a2f4-a4bf39c8bf62|"
        Select Case RtsCurrent_REPORTING_SIGNAL_ASPECT
            Case F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS
                RtsExit_SENDING_SIGNAL_ASPECT_REPORTS()
            Case Else
        End Select
        RtsCurrent_REPORTING_SIGNAL_ASPECT = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_NotIn_REPORTING_SIGNAL_ASPECT
        Select Case RtsCurrent_REPORTING_LUMINOSITY
            Case F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States_SENDING_LUMINOSITY_REPORTS
                RtsExit_SENDING_LUMINOSITY_REPORTS()
            Case Else
        End Select
        RtsCurrent_REPORTING_LUMINOSITY = F_SCI_LS_Report.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States.RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States_NotIn_REPORTING_LUMINOSITY
    End Sub
    ''' <summary>
    ''' Records the aspect substate as operated in this pass.
    ''' </summary>
    Private Sub RtsExitSSOf_SENDING_SIGNAL_ASPECT_REPORTS()
        If InStr(OperatedStates, "d744c273-5afb-4d75-bf5f-64e10423f1cd|") = 0 Then _
        OperatedStates = OperatedStates + "d744c273-5afb-4d75-bf5f-64e10423f1cd|"
    End Sub
    ''' <summary>
    ''' Records the luminosity substate as operated in this pass.
    ''' </summary>
    Private Sub RtsExitSSOf_SENDING_LUMINOSITY_REPORTS()
        If InStr(OperatedStates, "8715c632-f802-489f-a658-5209fa1aa9ff|") = 0 Then _
        OperatedStates = OperatedStates + "8715c632-f802-489f-a658-5209fa1aa9ff|"
    End Sub

    '--- public operation to step internal time ---
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        ' The returned TTL is the same 10000 on every step; only CurrentTime follows the caller.
        Dim NewTTL As Duration = 10000
        CurrentTime = NewCurrentTime
        TTL = NewTTL
    End Sub
    ''' <summary>
    ''' Per-step driver, where order matters. The initial transition runs before any message is
    ''' dispatched, messages before time is advanced, and change events last, so they see any state
    ''' a Start_Status_Report has just entered.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        ' On the first step only, it runs RtsRunToCompletion until it returns False. That takes
        ' the initial transition into INTERFACE_CONNECTION_NOT_ESTABLISHED and stops on the next
        ' call. A Start_Status_Report dispatched before this would find the machine in
        ' NotIn_F_SCI_LS_Report, where the start transition does not exist.
        If Not SMStarted Then
            Dim Res As Boolean = True
            Do While Res
                RtsRunToCompletion(Res)
            Loop
            ' Set after the loop, so later steps go straight to dispatch.
            SMStarted = True
        End If
        ' Handles every message already in the queue through DispatchOne.
        GetQueue().DispatchAllExisting(Me)
        ' Advances CurrentTime and returns TTL before the change events are examined.
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    ''' <summary>
    ''' Turns input changes into transitions. First it derives rising-edge flags against the
    ''' previous step's values and gives RtsRunToCompletion 17 chances to consume them. Then, while
    ''' DecrementInPorts returns True, it compares masked and unmasked readings and replays each
    ''' newly risen expression on its own. All flags are cleared at the end, so an edge that no
    ''' active transition used in this step is dropped.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim Res As Boolean = False

        ' Several expressions read the same input: four test for ESTABLISHED, three for dark True
        ' and three for dark False. Each keeps its own last value, so one input change can set
        ' several flags at once, each feeding a different transition.
        Dim ChangeEventValue17 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")
        ChgFlg17 = EvalTrigger(ChangeEventValue17, ChgFlgLast17)
        Dim ChangeEventValue13 As Boolean = (Not d20in_Observed_Intentionally_Dark.GetLatchedValue)
        ChgFlg13 = EvalTrigger(ChangeEventValue13, ChgFlgLast13)
        Dim ChangeEventValue5 As Boolean = (d19in_Observed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")
        ChgFlg5 = EvalTrigger(ChangeEventValue5, ChgFlgLast5)
        Dim ChangeEventValue14 As Boolean = (d21in_Observed_Luminosity.GetLatchedValue = "Day")
        ChgFlg14 = EvalTrigger(ChangeEventValue14, ChgFlgLast14)
        Dim ChangeEventValue16 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")
        ChgFlg16 = EvalTrigger(ChangeEventValue16, ChgFlgLast16)
        Dim ChangeEventValue9 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")
        ChgFlg9 = EvalTrigger(ChangeEventValue9, ChgFlgLast9)
        Dim ChangeEventValue8 As Boolean = (d20in_Observed_Intentionally_Dark.GetLatchedValue)
        ChgFlg8 = EvalTrigger(ChangeEventValue8, ChgFlgLast8)
        Dim ChangeEventValue10 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")
        ChgFlg10 = EvalTrigger(ChangeEventValue10, ChgFlgLast10)
        Dim ChangeEventValue7 As Boolean = (d20in_Observed_Intentionally_Dark.GetLatchedValue)
        ChgFlg7 = EvalTrigger(ChangeEventValue7, ChgFlgLast7)
        Dim ChangeEventValue11 As Boolean = (Not d20in_Observed_Intentionally_Dark.GetLatchedValue)
        ChgFlg11 = EvalTrigger(ChangeEventValue11, ChgFlgLast11)
        Dim ChangeEventValue15 As Boolean = (d21in_Observed_Luminosity.GetLatchedValue = "Night")
        ChgFlg15 = EvalTrigger(ChangeEventValue15, ChgFlgLast15)
        Dim ChangeEventValue6 As Boolean = (d20in_Observed_Intentionally_Dark.GetLatchedValue)
        ChgFlg6 = EvalTrigger(ChangeEventValue6, ChgFlgLast6)
        Dim ChangeEventValue4 As Boolean = (d19in_Observed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")
        ChgFlg4 = EvalTrigger(ChangeEventValue4, ChgFlgLast4)
        ' True for any of three connection strings. Moving from one of them to another, such as
        ' READY_FOR_PDI to SUSPENDED, therefore gives no rising edge and no exit.
        Dim ChangeEventValue1 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue = "SUSPENDED")
        ChgFlg1 = EvalTrigger(ChangeEventValue1, ChgFlgLast1)
        Dim ChangeEventValue3 As Boolean = (d19in_Observed_Signal_Aspect.GetLatchedValue = "No Signal Aspect")
        ChgFlg3 = EvalTrigger(ChangeEventValue3, ChgFlgLast3)
        Dim ChangeEventValue12 As Boolean = (Not d20in_Observed_Intentionally_Dark.GetLatchedValue)
        ChgFlg12 = EvalTrigger(ChangeEventValue12, ChgFlgLast12)
        Dim ChangeEventValue2 As Boolean = (d19in_Observed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
        ChgFlg2 = EvalTrigger(ChangeEventValue2, ChgFlgLast2)

        ' Cleared so that states entered during message dispatch or earlier steps do not block
        ' change-event transitions in this pass.
        OperatedStates = ""

        ' One call per flag. Each call fires at most one transition and clears its flag, so 17
        ' calls can consume all 17 flags. Res is overwritten by every call and is not checked.
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)
        RtsRunToCompletion(Res, True)

        ' Saved after the run, so the next step detects edges against this step's values. Example:
        ' luminosity Night now and Day next step gives ChangeEventValue14 True with ChgFlgLast14
        ' False, so ChgFlg14 is True for that step only.
        ChgFlgLast17 = ChangeEventValue17
        ChgFlgLast13 = ChangeEventValue13
        ChgFlgLast5 = ChangeEventValue5
        ChgFlgLast14 = ChangeEventValue14
        ChgFlgLast16 = ChangeEventValue16
        ChgFlgLast9 = ChangeEventValue9
        ChgFlgLast8 = ChangeEventValue8
        ChgFlgLast10 = ChangeEventValue10
        ChgFlgLast7 = ChangeEventValue7
        ChgFlgLast11 = ChangeEventValue11
        ChgFlgLast15 = ChangeEventValue15
        ChgFlgLast6 = ChangeEventValue6
        ChgFlgLast4 = ChangeEventValue4
        ChgFlgLast1 = ChangeEventValue1
        ChgFlgLast3 = ChangeEventValue3
        ChgFlgLast12 = ChangeEventValue12
        ChgFlgLast2 = ChangeEventValue2

        ' DecrementInPorts uses Or, so every port is decremented on each test; the loop runs while
        ' any of them returns True.
        While DecrementInPorts()
            ' Each expression is read once with the ports masked and once unmasked. A False masked
            ' reading together with a True unmasked reading counts as a rising edge inside this
            ' step.
            MaskInPorts(True)

            'examine changeevents
            Dim ChangeEventExpr17 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")
            Dim ChangeEventExpr13 As Boolean = (Not d20in_Observed_Intentionally_Dark.GetLatchedValue)
            Dim ChangeEventExpr5 As Boolean = (d19in_Observed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")
            Dim ChangeEventExpr14 As Boolean = (d21in_Observed_Luminosity.GetLatchedValue = "Day")
            Dim ChangeEventExpr16 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")
            Dim ChangeEventExpr9 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")
            Dim ChangeEventExpr8 As Boolean = (d20in_Observed_Intentionally_Dark.GetLatchedValue)
            Dim ChangeEventExpr10 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")
            Dim ChangeEventExpr7 As Boolean = (d20in_Observed_Intentionally_Dark.GetLatchedValue)
            Dim ChangeEventExpr11 As Boolean = (Not d20in_Observed_Intentionally_Dark.GetLatchedValue)
            Dim ChangeEventExpr15 As Boolean = (d21in_Observed_Luminosity.GetLatchedValue = "Night")
            Dim ChangeEventExpr6 As Boolean = (d20in_Observed_Intentionally_Dark.GetLatchedValue)
            Dim ChangeEventExpr4 As Boolean = (d19in_Observed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")
            Dim ChangeEventExpr1 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue = "SUSPENDED")
            Dim ChangeEventExpr3 As Boolean = (d19in_Observed_Signal_Aspect.GetLatchedValue = "No Signal Aspect")
            Dim ChangeEventExpr12 As Boolean = (Not d20in_Observed_Intentionally_Dark.GetLatchedValue)
            Dim ChangeEventExpr2 As Boolean = (d19in_Observed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")
            ' After unmasking, the same seventeen expressions are read again as the current view
            ' for that comparison.
            MaskInPorts(False)

            Dim ChangeEventExprNow17 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")
            Dim ChangeEventExprNow13 As Boolean = (Not d20in_Observed_Intentionally_Dark.GetLatchedValue)
            Dim ChangeEventExprNow5 As Boolean = (d19in_Observed_Signal_Aspect.GetLatchedValue = "Signal Aspect 2")
            Dim ChangeEventExprNow14 As Boolean = (d21in_Observed_Luminosity.GetLatchedValue = "Day")
            Dim ChangeEventExprNow16 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")
            Dim ChangeEventExprNow9 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")
            Dim ChangeEventExprNow8 As Boolean = (d20in_Observed_Intentionally_Dark.GetLatchedValue)
            Dim ChangeEventExprNow10 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED")
            Dim ChangeEventExprNow7 As Boolean = (d20in_Observed_Intentionally_Dark.GetLatchedValue)
            Dim ChangeEventExprNow11 As Boolean = (Not d20in_Observed_Intentionally_Dark.GetLatchedValue)
            Dim ChangeEventExprNow15 As Boolean = (d21in_Observed_Luminosity.GetLatchedValue = "Night")
            Dim ChangeEventExprNow6 As Boolean = (d20in_Observed_Intentionally_Dark.GetLatchedValue)
            Dim ChangeEventExprNow4 As Boolean = (d19in_Observed_Signal_Aspect.GetLatchedValue = "Signal Aspect 1")
            Dim ChangeEventExprNow1 As Boolean = (d50in_PDI_Connection_State.GetLatchedValue = "READY_FOR_PDI_NO_SCP" Or d50in_PDI_Connection_State.GetLatchedValue = "READY_FOR_PDI" Or d50in_PDI_Connection_State.GetLatchedValue = "SUSPENDED")
            Dim ChangeEventExprNow3 As Boolean = (d19in_Observed_Signal_Aspect.GetLatchedValue = "No Signal Aspect")
            Dim ChangeEventExprNow12 As Boolean = (Not d20in_Observed_Intentionally_Dark.GetLatchedValue)
            Dim ChangeEventExprNow2 As Boolean = (d19in_Observed_Signal_Aspect.GetLatchedValue = "Most Restrict Aspect")

            ' Snapshots of the flags as they stand at loop entry. Each branch below rewrites every
            ' flag, so later branches test these copies rather than whatever an earlier branch
            ' left.
            Dim ChgFlgSaved17 As Boolean = ChgFlg17
            Dim ChgFlgSaved13 As Boolean = ChgFlg13
            Dim ChgFlgSaved5 As Boolean = ChgFlg5
            Dim ChgFlgSaved14 As Boolean = ChgFlg14
            Dim ChgFlgSaved16 As Boolean = ChgFlg16
            Dim ChgFlgSaved9 As Boolean = ChgFlg9
            Dim ChgFlgSaved8 As Boolean = ChgFlg8
            Dim ChgFlgSaved10 As Boolean = ChgFlg10
            Dim ChgFlgSaved7 As Boolean = ChgFlg7
            Dim ChgFlgSaved11 As Boolean = ChgFlg11
            Dim ChgFlgSaved15 As Boolean = ChgFlg15
            Dim ChgFlgSaved6 As Boolean = ChgFlg6
            Dim ChgFlgSaved4 As Boolean = ChgFlg4
            Dim ChgFlgSaved1 As Boolean = ChgFlg1
            Dim ChgFlgSaved3 As Boolean = ChgFlg3
            Dim ChgFlgSaved12 As Boolean = ChgFlg12
            Dim ChgFlgSaved2 As Boolean = ChgFlg2

            ' Each branch replays one edge on its own: it sets only its own flag, clears
            ' OperatedStates and makes one RtsRunToCompletion call, so only the transition keyed
            ' on that flag can fire. This branch needs ChgFlg17 still set from the first pass, and
            ' ESTABLISHED read unmasked but not masked.
            If ChgFlgSaved17 And ChangeEventExprNow17 And Not ChangeEventExpr17 Then
                ChgFlg17 = True
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved13 And ChangeEventExprNow13 And Not ChangeEventExpr13 Then
                ChgFlg17 = False
                ChgFlg13 = True
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved5 And ChangeEventExprNow5 And Not ChangeEventExpr5 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = True
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved14 And ChangeEventExprNow14 And Not ChangeEventExpr14 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = True
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved16 And ChangeEventExprNow16 And Not ChangeEventExpr16 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = True
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved9 And ChangeEventExprNow9 And Not ChangeEventExpr9 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = True
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved8 And ChangeEventExprNow8 And Not ChangeEventExpr8 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = True
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved10 And ChangeEventExprNow10 And Not ChangeEventExpr10 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = True
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved7 And ChangeEventExprNow7 And Not ChangeEventExpr7 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = True
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved11 And ChangeEventExprNow11 And Not ChangeEventExpr11 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = True
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved15 And ChangeEventExprNow15 And Not ChangeEventExpr15 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = True
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved6 And ChangeEventExprNow6 And Not ChangeEventExpr6 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = True
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved4 And ChangeEventExprNow4 And Not ChangeEventExpr4 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = True
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            ' Replaying flag 1 can take the machine back to INTERFACE_CONNECTION_NOT_ESTABLISHED.
            ' The branches after it then find both regions NotIn and fire nothing.
            If ChgFlgSaved1 And ChangeEventExprNow1 And Not ChangeEventExpr1 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = True
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved3 And ChangeEventExprNow3 And Not ChangeEventExpr3 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = True
                ChgFlg12 = False
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved12 And ChangeEventExprNow12 And Not ChangeEventExpr12 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = True
                ChgFlg2 = False
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

            If ChgFlgSaved2 And ChangeEventExprNow2 And Not ChangeEventExpr2 Then
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg5 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg9 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg11 = False
                ChgFlg15 = False
                ChgFlg6 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg12 = False
                ChgFlg2 = True
                OperatedStates = ""
                RtsRunToCompletion(Res, True)
            End If

        End While
        ' No flag survives the step; the next RunChangeEvents recomputes them all from the
        ' ChgFlgLast values.
        ChgFlg17 = False
        ChgFlg13 = False
        ChgFlg5 = False
        ChgFlg14 = False
        ChgFlg16 = False
        ChgFlg9 = False
        ChgFlg8 = False
        ChgFlg10 = False
        ChgFlg7 = False
        ChgFlg11 = False
        ChgFlg15 = False
        ChgFlg6 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg3 = False
        ChgFlg12 = False
        ChgFlg2 = False

    End Sub


    ''' <summary>
    ''' A transition may fire only during a change-event pass, only if its source state has not been
    ''' entered or exited in the current pass, and only if its flag is set. Example: flag True and
    ''' OperatedStates empty gives True; the same flag after RtsEnter_SENDING_LUMINOSITY_REPORTS has
    ''' recorded that state's identifier gives False.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim Result As Boolean = False
        If ChangeEventActive Then
            ' The appended pipe matches the terminator that every recording routine writes after
            ' an identifier.
            If InStr(OperatedStates, ThisState + "|") = 0 Then
                If ExprValue Then
                    Result = True
                End If
            End If
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Rising-edge test, True only for a False-to-True change. Example: last False and now True
    ''' gives True; True then True, or True then False, gives False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim Res As Boolean = False
        If ExprValue And Not LastExprValue Then
            Res = True
        End If
        Return Res
    End Function

    ''' <summary>
    ''' Or evaluates every operand, unlike OrElse, so all four ports are decremented even after one
    ''' has returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim Res As Boolean = False
        Res = Res Or d19in_Observed_Signal_Aspect.Decrement
        Res = Res Or d20in_Observed_Intentionally_Dark.Decrement
        Res = Res Or d21in_Observed_Luminosity.Decrement
        Res = Res Or d50in_PDI_Connection_State.Decrement
        Return Res
    End Function

    ''' <summary>
    ''' Applies the same mask setting to all four input ports, so the expressions read in
    ''' RunChangeEvents all see one view.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        d19in_Observed_Signal_Aspect.Mask(What)
        d20in_Observed_Intentionally_Dark.Mask(What)
        d21in_Observed_Luminosity.Mask(What)
        d50in_PDI_Connection_State.Mask(What)
    End Sub
    ''' <summary>
    ''' Overridable, so a subclass can supply another queue; SMQueueStep dispatches through whatever
    ''' this returns.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMSupport.SMQueued.GetQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' Each instance owns its own queue, created with the object.
    ''' </summary>
    Private TheQueue As New F_SCI_LS_ReportSMQueue

    ''' <summary>
    ''' Queue subclass whose only job is translating message ids into calls on the target instance.
    ''' </summary>
    Protected Class F_SCI_LS_ReportSMQueue
        Inherits SMQueue

        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            ' The target must be an F_SCI_LS_Report; otherwise CType throws InvalidCastException.
            Dim TargetInstance As F_SCI_LS_Report = CType(Target, F_SCI_LS_Report)
            ' Sender is stored before the handler runs, so code reached from the handler can read
            ' it.
            TargetInstance.Sender = Msg.GetSender()
            Dim MsgId As Integer = Msg.GetId

            Select Case MsgId
                ' Only Start_Status_Report is handled. It is cast to Start_Status_Report and starts
                ' reporting, and every other id is ignored.
                Case Start_Status_Report.Id
                    Dim StartMessage As Start_Status_Report = CType(Msg, Start_Status_Report)
                    ' Runs the start transition under the instance lock; the cast message supplies
                    ' no data to it.
                    TargetInstance.RtsStart_Status_Report()
            End Select
        End Sub

    End Class

    '----------------------------------------- input and output ports ----------------------
    Private WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Connection state as text. ESTABLISHED feeds several report transitions, while
    ''' READY_FOR_PDI_NO_SCP, READY_FOR_PDI or SUSPENDED drive the exit to
    ''' INTERFACE_CONNECTION_NOT_ESTABLISHED.
    ''' </summary>
    Protected d50in_PDI_Connection_State As OInputPort(Of String)
    ''' <summary>
    ''' Intentionally dark flag. Its rising and falling edges resend the aspect, and its value rides
    ''' along in every aspect message.
    ''' </summary>
    Protected d20in_Observed_Intentionally_Dark As OInputPort(Of Boolean)
    ''' <summary>
    ''' Observed aspect as text, compared against Most Restrict Aspect, Signal Aspect 1, Signal
    ''' Aspect 2 and No Signal Aspect.
    ''' </summary>
    Protected d19in_Observed_Signal_Aspect As OInputPort(Of String)
    ''' <summary>
    ''' Luminosity as text; only Day and Night are recognised.
    ''' </summary>
    Protected d21in_Observed_Luminosity As OInputPort(Of String)
    ''' <summary>
    ''' Destination of every aspect and luminosity report.
    ''' </summary>
    Protected P2out As OInputOutputPort(Of SCI_LS_1)
    ''' <summary>
    ''' Receives Status_Report_Completed each time SENDING_LIGHT_SIGNAL_REPORTS is entered.
    ''' </summary>
    Protected p3inout As OInputOutputPort(Of F_SCI_Specific)

    '------------------------------------------------------------------------------
    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class

    ''' <summary>
    ''' NotIn means the region is inactive. It is the value after SMGInitialize and after leaving
    ''' SENDING_LIGHT_SIGNAL_REPORTS.
    ''' </summary>
    Public Enum RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States As Integer
        RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States_SENDING_LUMINOSITY_REPORTS = 0
        RtsF_SCI_LS_ReportREPORTING_LUMINOSITY_States_NotIn_REPORTING_LUMINOSITY = 1
    End Enum

    ''' <summary>
    ''' Same shape for the aspect region: one active substate and NotIn.
    ''' </summary>
    Public Enum RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States As Integer
        RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_SENDING_SIGNAL_ASPECT_REPORTS = 0
        RtsF_SCI_LS_ReportREPORTING_SIGNAL_ASPECT_States_NotIn_REPORTING_SIGNAL_ASPECT = 1
    End Enum

    ''' <summary>
    ''' NotIn_F_SCI_LS_Report holds only from SMGInitialize until the first RtsRunToCompletion takes
    ''' the initial transition; no transition returns to it.
    ''' </summary>
    Public Enum RtsF_SCI_LS_Report_States As Integer
        RtsF_SCI_LS_Report_States_INTERFACE_CONNECTION_NOT_ESTABLISHED = 0
        RtsF_SCI_LS_Report_States_SENDING_LIGHT_SIGNAL_REPORTS = 1
        RtsF_SCI_LS_Report_States_NotIn_F_SCI_LS_Report = 2
    End Enum

#Region "VB Sim File"
'''''VB Simulation Function Block File - please leave this text in this file

'''''You may perform the following function editing operations from the DAL
'''''as long as you save the function before exit.
'''''	DELETE ANY OF THE FOLLOWING FUNCTIONS (AS UNITS)
'''''		CONSTRUCTOR/ DESTRUCTOR/ INITIALIZE/ SLOT FUNCTION/ NOTIFY FUNCTION

'''''Slot Function Definitions
''''' SF 1  Initialize_Status_Report()
'''''    Name: cOp1_Initial_Report_Status
'''''    Parameters: 
'''''    Access: Public
'''''    ID: cb4bbe9b_42e8_41a9_b0fe_e4726543f8d5
'''''    Comments: Performs the initial sending of reports when the DPS is turned on.

'''''Driver Function Defintions
'''''End Driver Functions

#Region "simulation code"

#End Region

#End Region

End Class
End Namespace

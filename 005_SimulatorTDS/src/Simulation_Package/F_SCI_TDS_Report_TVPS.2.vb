' Simulates a component that reports an occupancy status through a hierarchical state machine.
' Entering certain states sends a Msg_TVPS_Occupancy_Status or a related message on P2out. Control
' arrives two ways: queued messages, which DispatchOne routes to the public Rts* handlers, and
' latched input values, whose rising edges RunChangeEvents turns into change flags for
' RtsRunToCompletion to consume. SMGInitialize must run first to put every region in its NotIn
' value and create RtsBusy. The first SMQueueStep then enters WAITING, and each later step
' dispatches queued messages before it evaluates change events. The RtsCurrent_* fields,
' OperatedStates and the ChgFlg/ChgFlgLast pairs are the state these paths share.
Option Strict Off
Imports SMSupport
Namespace Simulation_Package
''' <summary>
''' The machine has a top region (WAITING or REPORT_TVPS_MESSAGES). REPORT_TVPS_MESSAGES holds two
''' parallel regions, OCCUPANCY_STATUS and REPORT_ADDITIONAL_MESSAGES, which are defaulted and
''' exited together. OCCUPANCY_STATUS nests OPERATING, which nests DISTURBED and OCCUPIED, and it
''' also holds PERFORM_FC_P_OR_FC_P_A. Each region has its own RtsCurrent_* field, and a region that
''' is not active holds its NotIn value.
''' </summary>
<System.ComponentModel.ToolboxItem(False)>
Public Class F_SCI_TDS_Report_TVPS : Implements SMSupport.SMQueued
  ''' <summary>
  ''' Last trigger received by RtsChange_Trigger in WAITING or REPORT_TVPS_MESSAGES. It is copied
  ''' into every occupancy status message sent afterwards, so a trigger that arrives while WAITING
  ''' still shows up in the first report.
  ''' </summary>
  Private mem_Last_Change_Trigger As ChangeTrigger
  ''' <summary>
  ''' One field per region. An Exit routine does not reset its own region's field; the Enter or
  ''' Default call that follows it overwrites the field, so an Exit must always be paired with an
  ''' entry into the same region. ExitSSOf routines reset child regions to NotIn.
  ''' </summary>
  Private RtsCurrent_F_SCI_TDS_Report_TVPS As RtsF_SCI_TDS_Report_TVPS_States
  Private RtsCurrent_OCCUPANCY_STATUS As RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States
  Private RtsCurrent_OPERATING As RtsF_SCI_TDS_Report_TVPSOPERATING_States
  Private RtsCurrent_DISTURBED As RtsF_SCI_TDS_Report_TVPSDISTURBED_States
  Private RtsCurrent_OCCUPIED As RtsF_SCI_TDS_Report_TVPSOCCUPIED_States
  Private RtsCurrent_PERFORM_FC_P_OR_FC_P_A As RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States
  Private RtsCurrent_REPORT_ADDITIONAL_MESSAGES As RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States
  ''' <summary>
  ''' Guards each public event handler and SMGInitialize. It is created in SMGInitialize, so no
  ''' handler may run before that call.
  ''' </summary>
  Private RtsBusy As RtsSemaphore
  ''' <summary>
  ''' Each ChgFlgN is the rising edge of one input condition computed in RunChangeEvents, and
  ''' ChgFlgLastN is that condition's value from the previous step. Several flags share the same
  ''' condition (5 and 9, 6 and 10, 7 and 11, 8 and 12, 16 and 17) so that each transition in a
  ''' different region keeps its own edge.
  ''' </summary>
  Private ChgFlgLast2 As Boolean
  Private ChgFlg2 As Boolean
  Private ChgFlgLast15 As Boolean
  Private ChgFlg15 As Boolean
  Private ChgFlgLast4 As Boolean
  Private ChgFlg4 As Boolean
  Private ChgFlgLast3 As Boolean
  Private ChgFlg3 As Boolean
  Private ChgFlgLast12 As Boolean
  Private ChgFlg12 As Boolean
  Private ChgFlgLast9 As Boolean
  Private ChgFlg9 As Boolean
  Private ChgFlgLast13 As Boolean
  Private ChgFlg13 As Boolean
  Private ChgFlgLast17 As Boolean
  Private ChgFlg17 As Boolean
  Private ChgFlgLast14 As Boolean
  Private ChgFlg14 As Boolean
  Private ChgFlgLast16 As Boolean
  Private ChgFlg16 As Boolean
  Private ChgFlgLast8 As Boolean
  Private ChgFlg8 As Boolean
  Private ChgFlgLast7 As Boolean
  Private ChgFlg7 As Boolean
  Private ChgFlgLast6 As Boolean
  Private ChgFlg6 As Boolean
  Private ChgFlgLast5 As Boolean
  Private ChgFlg5 As Boolean
  Private ChgFlgLast11 As Boolean
  Private ChgFlg11 As Boolean
  Private ChgFlgLast1 As Boolean
  Private ChgFlg1 As Boolean
  Private ChgFlgLast10 As Boolean
  Private ChgFlg10 As Boolean
  Private Const TickDivider As Single = 0.05F
  ''' <summary>
  ''' Set only by SMStep from the time passed to SMQueueStep. It is reset to Nothing by
  ''' SMGInitialize.
  ''' </summary>
  Private CurrentTime As Time
  ''' <summary>
  ''' Pipe-terminated list of state ids that were entered or exited during the current change pass.
  ''' For example "8abd87c4-...|" is added on entering or leaving VACANT. SenseTrigger refuses a
  ''' transition whose source id is in this list. RunChangeEvents clears the list before each pass.
  ''' </summary>
  Private OperatedStates As String = ""
  ''' <summary>
  ''' False until the first SMQueueStep has run the initial transition into WAITING.
  ''' </summary>
  Private SMStarted As Boolean
  ''' <summary>
  ''' Sender of the message currently being dispatched, set by DispatchOne before the handler runs.
  ''' </summary>
  Protected Sender As Object
  ''' <summary>
  ''' Created in the constructor and returned by GetQueue. Queued messages are drained from it at
  ''' the start of each SMQueueStep.
  ''' </summary>
  Private TheQueue As F_SCI_TDS_Report_TVPSSMQueue
  ''' <summary>
  ''' Receives EnterState calls from every RtsEnter_* routine, with the state id and its full path
  ''' name.
  ''' </summary>
  Private WithEvents SimCore As SySimFWK.OSimDeviceCore
  ''' <summary>
  ''' Output for every message this class sends: occupancy status on state entry, plus the FC_P /
  ''' FC_P_A failure and command-rejected reports.
  ''' </summary>
  Protected P2out As SySimFWK.OOutputPort(Of SCI_TDS_Report_TVPS)
  ''' <summary>
  ''' These four message ports are only decremented and masked here; the events they carry reach the
  ''' handlers through the queue and DispatchOne.
  ''' </summary>
  Protected p7in As SySimFWK.OInputPort(Of Request_Command_Rejected_ILS)
  Protected p6in As SySimFWK.OInputPort(Of Perform_UFL)
  ''' <summary>
  ''' The d-ports are read with GetLatchedValue in guards and change conditions. d50 decides the
  ''' return to WAITING, d9 the occupancy substates, d13 able or unable, d18 entry into
  ''' PERFORM_FC_P_OR_FC_P_A and d19 its substate. d10 is read only by cOp2_Fillinglevel.
  ''' </summary>
  Protected d50in_PDI_Connection_State As SySimFWK.OInputPort(Of String)
  Protected d9in_Occupancy_Status As SySimFWK.OInputPort(Of String)
  Protected d13in_Able_To_Be_Forced_To_Clear As SySimFWK.OInputPort(Of Boolean)
  Protected d10in_Fillinglevel As SySimFWK.OInputPort(Of Integer)
  Protected d19in_Process_State As SySimFWK.OInputPort(Of String)
  Protected d18in_Perform_FC_P_Or_FC_P_A As SySimFWK.OInputPort(Of Boolean)
  ''' <summary>
  ''' One-shot flag set by the Execute_UFL paths just before they enter a state that reports. The
  ''' next cOp2_Fillinglevel call consumes it.
  ''' </summary>
  Private mem_UFL As Boolean
  Protected p86in As SySimFWK.OInputPort(Of Report_Change_Trigger)
  Protected p87in As SySimFWK.OInputPort(Of ReportReasonForFailure)
  Protected p3inout As SySimFWK.OInputOutputPort(Of F_SCI_Specific)

  ''' <summary>
  ''' Only the queue is created here. The RtsCurrent_* fields stay at enum value 0 (for example
  ''' REPORT_TVPS_MESSAGES for the top region) until SMGInitialize sets them to NotIn.
  ''' </summary>
  Sub New()
    TheQueue = New F_SCI_TDS_Report_TVPSSMQueue
  End Sub

  Public Class TypeConverter : Inherits TypeConverterBase
  End Class
  
  ''' <summary>
  ''' Fill level put into each occupancy status message. The first message after an Execute_UFL
  ''' carries the latched d10 value and clears mem_UFL; every other message carries 65535. If the
  ''' UFL path enters no reporting state, for example because d19 matches none of its strings, the
  ''' flag stays set and the next report of any kind takes the level.
  ''' </summary>
  Public Function cOp2_Fillinglevel() As Integer
    If (Me.mem_UFL) Then
      Me.mem_UFL = false
      cOp2_Fillinglevel = Me.d10in_Fillinglevel.GetLatchedValue
      Exit Function
    Else
      If (Not Me.mem_UFL) Then
        ' Reached on every call after the first since an Execute_UFL, so a VACANT report followed
        ' by an OCCUPIED report gives the level and then 65535.
        cOp2_Fillinglevel = 65535
        Exit Function
      End If
    End If
  End Function

  ''' <summary>
  ''' Fires at most one transition per call and reports it through RetValue. The checks are tried in
  ''' source order, so an earlier check wins when several flags are set. Apart from the initial
  ''' entry into WAITING, every transition is gated by SenseTrigger, which returns False unless
  ''' ChangeEventsActive is True. Called with the default False, only the initial entry can fire.
  ''' </summary>
  Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
    Dim ThisState As String = Nothing
    ' The OCCUPANCY_STATUS transitions apply only while REPORT_TVPS_MESSAGES is active and at
    ' least one of its parallel regions has been entered.
    If (RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES) And (Not (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_NotIn_OCCUPANCY_STATUS) Or Not (RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_NotIn_REPORT_ADDITIONAL_MESSAGES)) Then
      ' ChgFlg2 (rising d18) leaves OPERATING for PERFORM_FC_P_OR_FC_P_A. The exit runs first, so
      ' the VACANT, DISTURBED or OCCUPIED child and its own child are exited and recorded in
      ' OperatedStates before the new region is defaulted.
      If (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING) Then
        ThisState = "4bbc4879-a880-4788-8fd7-026e105efa43"
        If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then
          Me.RtsExit_OPERATING()
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "2e295714-0946-4569-9479-4e6bc19f7445", 0, SimSupport.SimPrimitives.NullString)
          Me.RtsDefault_PERFORM_FC_P_OR_FC_P_A()
          RetValue = True
          Exit Sub
        End If
      End If
      ' Checked after ChgFlg2. If d18 and "technical disturbed" rise in the same pass,
      ' PERFORM_FC_P_OR_FC_P_A is entered. Leaving OPERATING then records its id, so this ChgFlg3
      ' transition is refused for the rest of the pass.
      If (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING) Then
        ThisState = "4bbc4879-a880-4788-8fd7-026e105efa43"
        If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then
          Me.RtsExit_OPERATING()
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "f59e105c-1531-4c9f-8bae-292bfe561f5d", 0, SimSupport.SimPrimitives.NullString)
          Me.RtsEnter_TECHNICAL_DISTRUBED()
          RetValue = True
          Exit Sub
        End If
      End If
      ' ChgFlg13 rises when d9 stops being "technical disturbed". RtsDefault_OPERATING then
      ' chooses the child from the new d9 value.
      If (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_TECHNICAL_DISTRUBED) Then
        ThisState = "f5a0ff60-2090-4a4d-ba1a-eec97b854ee7"
        If SenseTrigger(ChgFlg13, ChangeEventsActive, ThisState) Then
          Me.RtsExit_TECHNICAL_DISTRUBED()
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "1b8268f9-8fe6-49fb-85dd-07fe7f2efbc2", 0, SimSupport.SimPrimitives.NullString)
          Me.RtsDefault_OPERATING()
          RetValue = True
          Exit Sub
        End If
      End If
      ' Three transitions share ChgFlg14 (d18 falling) and are told apart by guards tried in this
      ' order: d18 true re-defaults PERFORM_FC_P_OR_FC_P_A, "technical disturbed" enters
      ' TECHNICAL_DISTRUBED, and otherwise OPERATING is defaulted. The last has no guard, so it
      ' catches every remaining case.
      If (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A) Then
        ThisState = "4775a59a-d4ac-444c-9bd5-f93efd8c05f6"
        If (SenseTrigger(ChgFlg14, ChangeEventsActive, ThisState) And Me.d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue) Then
          Me.RtsExit_PERFORM_FC_P_OR_FC_P_A()
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "aebcd2e5-fe85-49e5-ab10-9ae5d0fba25e", 0, SimSupport.SimPrimitives.NullString)
          ' The second id is the same branch id that RtsDefault_OCCUPANCY_STATUS and the UFL path
          ' notify when they choose PERFORM_FC_P_OR_FC_P_A.
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "08afd9da-014c-422b-8c80-f2976936f99f", 0, SimSupport.SimPrimitives.NullString)
          Me.RtsDefault_PERFORM_FC_P_OR_FC_P_A()
          RetValue = True
          Exit Sub
        End If
      End If
      If (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A) Then
        ThisState = "4775a59a-d4ac-444c-9bd5-f93efd8c05f6"
        If (SenseTrigger(ChgFlg14, ChangeEventsActive, ThisState) And Me.d9in_Occupancy_Status.GetLatchedValue = "technical disturbed") Then
          Me.RtsExit_PERFORM_FC_P_OR_FC_P_A()
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "aebcd2e5-fe85-49e5-ab10-9ae5d0fba25e", 0, SimSupport.SimPrimitives.NullString)
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "3d5704c7-4561-4219-8a8d-1511f3b8285f", 0, SimSupport.SimPrimitives.NullString)
          Me.RtsEnter_TECHNICAL_DISTRUBED()
          RetValue = True
          Exit Sub
        End If
      End If
      If (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A) Then
        ThisState = "4775a59a-d4ac-444c-9bd5-f93efd8c05f6"
        If SenseTrigger(ChgFlg14, ChangeEventsActive, ThisState) Then
          Me.RtsExit_PERFORM_FC_P_OR_FC_P_A()
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "aebcd2e5-fe85-49e5-ab10-9ae5d0fba25e", 0, SimSupport.SimPrimitives.NullString)
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "815036dd-b636-460c-bada-3085e3944323", 0, SimSupport.SimPrimitives.NullString)
          Me.RtsDefault_OPERATING()
          RetValue = True
          Exit Sub
        End If
      End If
    End If
    ' DISTURBED and OCCUPIED each have an able/unable pair toggled by d13 edges: ChgFlg7 and
    ' ChgFlg11 fire on d13 falling, ChgFlg8 and ChgFlg12 on d13 rising. Only the pair whose region
    ' is active can match, because the other region's field is NotIn.
    If (RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_ABLE_TO_BE_FORCED_TO_CLEAR) Then
      ThisState = "16272b28-1209-4144-9882-bd8ff0b16e6b"
      If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) Then
        Me.RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "84725e78-206d-4297-af2d-692bfd224a3a", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_UNABLE_TO_BE_FOCDED_TO_CLEAR()
        RetValue = True
        Exit Sub
      End If
    End If
    If (RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_UNABLE_TO_BE_FOCDED_TO_CLEAR) Then
      ThisState = "451b4ef1-a4a5-41c5-b6a8-819fb7329b79"
      If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState) Then
        Me.RtsExit_UNABLE_TO_BE_FOCDED_TO_CLEAR()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "ea993594-0335-4606-b1b9-2427679cb1c2", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
        RetValue = True
        Exit Sub
      End If
    End If
    ' Same toggling as the DISTURBED pair, but for the OCCUPIED children, with separate flags so
    ' the edges do not interfere.
    If (RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_ABLE_TO_BE_FORCED_TO_CLEAR_1) Then
      ThisState = "8524b480-de2c-4761-b424-369fa7375257"
      If SenseTrigger(ChgFlg11, ChangeEventsActive, ThisState) Then
        Me.RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR_1()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "fde5983d-e549-4e82-9fc9-6f6f1fc67810", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_UNABLE_TO_BE_FORCED_TO_CLEAR()
        RetValue = True
        Exit Sub
      End If
    End If
    If (RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_UNABLE_TO_BE_FORCED_TO_CLEAR) Then
      ThisState = "64bdefc9-360d-4e0b-aad5-73731b439fa3"
      If SenseTrigger(ChgFlg12, ChangeEventsActive, ThisState) Then
        Me.RtsExit_UNABLE_TO_BE_FORCED_TO_CLEAR()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "4d6297f3-cec7-4b67-a95d-b93d2b13ce6b", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR_1()
        RetValue = True
        Exit Sub
      End If
    End If
    ' From VACANT, only a rising "occupied in" fires. RtsDefault_OCCUPIED then enters OCCUPIED and
    ' picks its child from d13. The default path in RtsDefault_OPERATING also accepts "occupied
    ' out", but this edge check does not.
    If (RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_VACANT) Then
      ThisState = "8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c"
      If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then
        Me.RtsExit_VACANT()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "c60710ed-1ea8-443c-a2e8-2978895b7ad8", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsDefault_OCCUPIED()
        RetValue = True
        Exit Sub
      End If
    End If
    ' ChgFlg5 (d9 rising to "unreliable in" or "unreliable out") moves VACANT to DISTURBED, whose
    ' child is chosen from d13.
    If (RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_VACANT) Then
      ThisState = "8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c"
      If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then
        Me.RtsExit_VACANT()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "148ed1b8-dec7-4456-a40c-407bba929c71", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsDefault_DISTURBED()
        RetValue = True
        Exit Sub
      End If
    End If
    ' ChgFlg6 rises when d9 becomes "vacant". Entering VACANT sends a Vacant status message.
    If (RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_DISTURBED) Then
      ThisState = "97e35b4d-c1fb-4f27-bfa5-9bab37f6e117"
      If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) Then
        Me.RtsExit_DISTURBED()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "883d1c75-7724-4c30-b877-daa1bda19944", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_VACANT()
        RetValue = True
        Exit Sub
      End If
    End If
    ' From OCCUPIED, the unreliable condition (ChgFlg9) is tried before "vacant" (ChgFlg10). Both
    ' conditions test d9, so at most one of them can be true at a time.
    If (RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_OCCUPIED) Then
      ThisState = "65f05337-c6c1-49a9-a1da-55349df8dbd3"
      If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState) Then
        Me.RtsExit_OCCUPIED()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "b4214ba6-9c72-4499-97e6-9dcd66b1804b", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsDefault_DISTURBED()
        RetValue = True
        Exit Sub
      End If
    End If
    If (RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_OCCUPIED) Then
      ThisState = "65f05337-c6c1-49a9-a1da-55349df8dbd3"
      If SenseTrigger(ChgFlg10, ChangeEventsActive, ThisState) Then
        Me.RtsExit_OCCUPIED()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "af8e86a1-0b14-4f9c-83a9-b182fe55c965", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_VACANT()
        RetValue = True
        Exit Sub
      End If
    End If
    ' Inside PERFORM_FC_P_OR_FC_P_A, d19 moves WAITING_FOR_SWEEPING_TRAIN to
    ' SWEEPING_TRAIN_DETECTED. It can also move it straight to WAITING_FOR_ACKNOWLEDGEMENT when
    ' the acknowledgment text rises first.
    If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN) Then
      ThisState = "948e2407-55ed-4371-8709-809c0dcfaa87"
      If SenseTrigger(ChgFlg15, ChangeEventsActive, ThisState) Then
        Me.RtsExit_WAITING_FOR_SWEEPING_TRAIN()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "bda1fbf5-a45e-483d-8177-e8f42d6e1265", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_SWEEPING_TRAIN_DETECTED()
        RetValue = True
        Exit Sub
      End If
    End If
    If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN) Then
      ThisState = "948e2407-55ed-4371-8709-809c0dcfaa87"
      If SenseTrigger(ChgFlg16, ChangeEventsActive, ThisState) Then
        Me.RtsExit_WAITING_FOR_SWEEPING_TRAIN()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "b065679f-e725-4ab7-ae71-76ea93b48cd4", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_WAITING_FOR_ACKNOWLEDGEMENT()
        RetValue = True
        Exit Sub
      End If
    End If
    ' ChgFlg17 has the same condition as ChgFlg16 but applies to SWEEPING_TRAIN_DETECTED. Each
    ' entry into WAITING_FOR_ACKNOWLEDGEMENT sends its own status message.
    If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED) Then
      ThisState = "e5b7bded-c776-42c9-add3-f76ac18d3f8c"
      If SenseTrigger(ChgFlg17, ChangeEventsActive, ThisState) Then
        Me.RtsExit_SWEEPING_TRAIN_DETECTED()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "55ffcb5c-e6a9-4f14-bfde-630cd2706abf", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_WAITING_FOR_ACKNOWLEDGEMENT()
        RetValue = True
        Exit Sub
      End If
    End If
    ' Initial transition, the only one not gated by SenseTrigger. It fires exactly once, on the
    ' first call after SMGInitialize left the top region NotIn. The paired enter and exit
    ' notifications mark the initial pseudo-state before WAITING is entered.
    If (RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_NotIn_F_SCI_TDS_Report_TVPS) Then
      ThisState = "fa93eebb-c0f5-4923-a5a2-f45f2558a9e1"
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "fa93eebb-c0f5-4923-a5a2-f45f2558a9e1", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "fa93eebb-c0f5-4923-a5a2-f45f2558a9e1", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "a9ac4311-1f26-46e9-bc21-4972f1e5c43d", 0, SimSupport.SimPrimitives.NullString)
      Me.RtsEnter_WAITING()
      RetValue = True
      Exit Sub
    End If
    ' ChgFlg1 rises when d50 becomes one of the three listed connection states. Exiting
    ' REPORT_TVPS_MESSAGES tears down both parallel regions and all nested children, and WAITING
    ' is re-entered.
    If (RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES) Then
      ThisState = "ec2c5c6b-5a48-43fc-82ca-bc073b314993"
      If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then
        Me.RtsExit_REPORT_TVPS_MESSAGES()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "bf7c79b7-5ddf-4f10-9be6-b30b0dfca9f8", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_WAITING()
        RetValue = True
        Exit Sub
      End If
    End If
    ' No check matched. The state is unchanged, so a repeat call with the same flags and
    ' OperatedStates also returns False.
    RetValue = False
  End Sub

  ''' <summary>
  ''' Must run before any handler or SMQueueStep. It registers the instance, creates RtsBusy, and
  ''' sets every region to NotIn so the first run-to-completion takes the initial transition.
  ''' </summary>
  Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
    SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
    SimSupport.SimPrimitives.SimInitialize()
    CurrentTime = Nothing
    ' Registers the three shared callbacks with this class id. The same id is returned for
    ' "$ClassID" by RtsGetAttributeValue.
    SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.DoRegister, "2410ff00-fdcc-4d7a-8598-e13fe24db1c2", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
    RtsBase.RtsCreateSemaphore(RtsBusy)
    ' The region resets are done under the lock so that no handler sees a partly reset machine.
    RtsBase.RtsLock(RtsBusy)
    RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_NotIn_F_SCI_TDS_Report_TVPS
    RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_NotIn_OCCUPANCY_STATUS
    RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_NotIn_OPERATING
    RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_NotIn_DISTURBED
    RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_NotIn_OCCUPIED
    RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_NotIn_PERFORM_FC_P_OR_FC_P_A
    RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_NotIn_REPORT_ADDITIONAL_MESSAGES
    RtsBase.RtsUnlock(RtsBusy)
  End Sub

  ''' <summary>
  ''' Undoes the registration made in SMGInitialize. The region fields keep their current values.
  ''' </summary>
  Public Sub SMGTerminate()
    SimSupport.SimPrimitives.RtsUnregister(Me)
  End Sub

  ''' <summary>
  ''' Every RtsEnter_* routine follows one pattern: record the id in OperatedStates, notify the
  ''' enter, tell SimCore, then set the region field. Some then send a status message, and the field
  ''' is already updated when that message is built.
  ''' </summary>
  Private Sub RtsEnter_REPORT_TVPS_MESSAGES()
    If Not (OperatedStates.Contains("ec2c5c6b-5a48-43fc-82ca-bc073b314993|")) Then
      OperatedStates &= "ec2c5c6b-5a48-43fc-82ca-bc073b314993|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "ec2c5c6b-5a48-43fc-82ca-bc073b314993", 0, SimSupport.SimPrimitives.NullString)
    ' The second argument is the state's path, with nested states written as parent::child.
    Me.SimCore.EnterState("ec2c5c6b-5a48-43fc-82ca-bc073b314993", "REPORT_TVPS_MESSAGES")
    RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES
  End Sub

  Private Sub RtsEnter_WAITING()
    If Not (OperatedStates.Contains("61919504-e982-40f9-9b8e-b9ae6e77b796|")) Then
      OperatedStates &= "61919504-e982-40f9-9b8e-b9ae6e77b796|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "61919504-e982-40f9-9b8e-b9ae6e77b796", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("61919504-e982-40f9-9b8e-b9ae6e77b796", "WAITING")
    RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_WAITING
  End Sub

  Private Sub RtsEnter_OPERATING()
    If Not (OperatedStates.Contains("4bbc4879-a880-4788-8fd7-026e105efa43|")) Then
      OperatedStates &= "4bbc4879-a880-4788-8fd7-026e105efa43|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "4bbc4879-a880-4788-8fd7-026e105efa43", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("4bbc4879-a880-4788-8fd7-026e105efa43", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING")
    RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING
  End Sub

  ''' <summary>
  ''' Both the TECHNICAL_DISTRUBED entry and its message include a fill level from
  ''' cOp2_Fillinglevel, which may consume mem_UFL.
  ''' </summary>
  Private Sub RtsEnter_TECHNICAL_DISTRUBED()
    If Not (OperatedStates.Contains("f5a0ff60-2090-4a4d-ba1a-eec97b854ee7|")) Then
      OperatedStates &= "f5a0ff60-2090-4a4d-ba1a-eec97b854ee7|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "f5a0ff60-2090-4a4d-ba1a-eec97b854ee7", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("f5a0ff60-2090-4a4d-ba1a-eec97b854ee7", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::TECHNICAL_DISTRUBED")
    RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_TECHNICAL_DISTRUBED
    ' A technical disturbance is reported as Disturbed, not able to be forced to clear, with
    ' DisturbanceStatus.Technical.
    Me.P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Disturbed, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, Me.cOp2_Fillinglevel, DisturbanceStatus.Technical, Me.mem_Last_Change_Trigger))
  End Sub

  ''' <summary>
  ''' No message is sent here. The report comes from whichever child
  ''' RtsDefault_PERFORM_FC_P_OR_FC_P_A enters next, if any.
  ''' </summary>
  Private Sub RtsEnter_PERFORM_FC_P_OR_FC_P_A()
    If Not (OperatedStates.Contains("4775a59a-d4ac-444c-9bd5-f93efd8c05f6|")) Then
      OperatedStates &= "4775a59a-d4ac-444c-9bd5-f93efd8c05f6|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "4775a59a-d4ac-444c-9bd5-f93efd8c05f6", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("4775a59a-d4ac-444c-9bd5-f93efd8c05f6", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::PERFORM_FC_P_OR_FC_P_A")
    RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A
  End Sub

  ''' <summary>
  ''' Both the VACANT entry and its report always state NotAble and no disturbance, whatever d13
  ''' holds.
  ''' </summary>
  Private Sub RtsEnter_VACANT()
    If Not (OperatedStates.Contains("8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c|")) Then
      OperatedStates &= "8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::VACANT")
    RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_VACANT
    Me.P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Vacant, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, Me.cOp2_Fillinglevel, DisturbanceStatus.NotApplicable, Me.mem_Last_Change_Trigger))
  End Sub

  ''' <summary>
  ''' As with OPERATING, entering DISTURBED sends nothing itself. The able or unable child entered
  ''' right after sends the Disturbed/Operational report.
  ''' </summary>
  Private Sub RtsEnter_DISTURBED()
    If Not (OperatedStates.Contains("97e35b4d-c1fb-4f27-bfa5-9bab37f6e117|")) Then
      OperatedStates &= "97e35b4d-c1fb-4f27-bfa5-9bab37f6e117|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "97e35b4d-c1fb-4f27-bfa5-9bab37f6e117", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("97e35b4d-c1fb-4f27-bfa5-9bab37f6e117", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::DISTURBED")
    RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_DISTURBED
  End Sub

  Private Sub RtsEnter_OCCUPIED()
    If Not (OperatedStates.Contains("65f05337-c6c1-49a9-a1da-55349df8dbd3|")) Then
      OperatedStates &= "65f05337-c6c1-49a9-a1da-55349df8dbd3|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "65f05337-c6c1-49a9-a1da-55349df8dbd3", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("65f05337-c6c1-49a9-a1da-55349df8dbd3", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::OCCUPIED")
    RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_OCCUPIED
  End Sub

  ''' <summary>
  ''' Reports Disturbed, Able, Operational. The unable sibling below differs only in NotAble.
  ''' </summary>
  Private Sub RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
    If Not (OperatedStates.Contains("16272b28-1209-4144-9882-bd8ff0b16e6b|")) Then
      OperatedStates &= "16272b28-1209-4144-9882-bd8ff0b16e6b|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "16272b28-1209-4144-9882-bd8ff0b16e6b", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("16272b28-1209-4144-9882-bd8ff0b16e6b", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::DISTURBED::ABLE_TO_BE_FORCED_TO_CLEAR")
    RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_ABLE_TO_BE_FORCED_TO_CLEAR
    Me.P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Disturbed, AbilityToBeForcedToClear.Able, POM_Status.NotApplicable, Me.cOp2_Fillinglevel, DisturbanceStatus.Operational, Me.mem_Last_Change_Trigger))
  End Sub

  Private Sub RtsEnter_UNABLE_TO_BE_FOCDED_TO_CLEAR()
    If Not (OperatedStates.Contains("451b4ef1-a4a5-41c5-b6a8-819fb7329b79|")) Then
      OperatedStates &= "451b4ef1-a4a5-41c5-b6a8-819fb7329b79|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "451b4ef1-a4a5-41c5-b6a8-819fb7329b79", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("451b4ef1-a4a5-41c5-b6a8-819fb7329b79", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::DISTURBED::UNABLE_TO_BE_FOCDED_TO_CLEAR")
    RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_UNABLE_TO_BE_FOCDED_TO_CLEAR
    Me.P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Disturbed, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, Me.cOp2_Fillinglevel, DisturbanceStatus.Operational, Me.mem_Last_Change_Trigger))
  End Sub

  ''' <summary>
  ''' Occupied children report Occupied with Able or NotAble and no disturbance status.
  ''' </summary>
  Private Sub RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR_1()
    If Not (OperatedStates.Contains("8524b480-de2c-4761-b424-369fa7375257|")) Then
      OperatedStates &= "8524b480-de2c-4761-b424-369fa7375257|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "8524b480-de2c-4761-b424-369fa7375257", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("8524b480-de2c-4761-b424-369fa7375257", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::OCCUPIED::ABLE_TO_BE_FORCED_TO_CLEAR")
    RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_ABLE_TO_BE_FORCED_TO_CLEAR_1
    Me.P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Occupied, AbilityToBeForcedToClear.Able, POM_Status.NotApplicable, Me.cOp2_Fillinglevel, DisturbanceStatus.NotApplicable, Me.mem_Last_Change_Trigger))
  End Sub

  Private Sub RtsEnter_UNABLE_TO_BE_FORCED_TO_CLEAR()
    If Not (OperatedStates.Contains("64bdefc9-360d-4e0b-aad5-73731b439fa3|")) Then
      OperatedStates &= "64bdefc9-360d-4e0b-aad5-73731b439fa3|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "64bdefc9-360d-4e0b-aad5-73731b439fa3", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("64bdefc9-360d-4e0b-aad5-73731b439fa3", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::OPERATING::OCCUPIED::UNABLE_TO_BE_FORCED_TO_CLEAR")
    RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_UNABLE_TO_BE_FORCED_TO_CLEAR
    Me.P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Occupied, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, Me.cOp2_Fillinglevel, DisturbanceStatus.NotApplicable, Me.mem_Last_Change_Trigger))
  End Sub

  ''' <summary>
  ''' Each PERFORM_FC_P_OR_FC_P_A child sends a status whose OccupancyStatus names the child, always
  ''' NotAble.
  ''' </summary>
  Private Sub RtsEnter_WAITING_FOR_SWEEPING_TRAIN()
    If Not (OperatedStates.Contains("948e2407-55ed-4371-8709-809c0dcfaa87|")) Then
      OperatedStates &= "948e2407-55ed-4371-8709-809c0dcfaa87|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "948e2407-55ed-4371-8709-809c0dcfaa87", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("948e2407-55ed-4371-8709-809c0dcfaa87", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_SWEEPING_TRAIN")
    RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN
    Me.P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.WaitingForASweepingTrain, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, Me.cOp2_Fillinglevel, DisturbanceStatus.NotApplicable, Me.mem_Last_Change_Trigger))
  End Sub

  Private Sub RtsEnter_SWEEPING_TRAIN_DETECTED()
    If Not (OperatedStates.Contains("e5b7bded-c776-42c9-add3-f76ac18d3f8c|")) Then
      OperatedStates &= "e5b7bded-c776-42c9-add3-f76ac18d3f8c|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "e5b7bded-c776-42c9-add3-f76ac18d3f8c", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("e5b7bded-c776-42c9-add3-f76ac18d3f8c", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED")
    RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED
    Me.P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.SweepingTrainDetected, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, Me.cOp2_Fillinglevel, DisturbanceStatus.NotApplicable, Me.mem_Last_Change_Trigger))
  End Sub

  Private Sub RtsEnter_WAITING_FOR_ACKNOWLEDGEMENT()
    If Not (OperatedStates.Contains("b0951b09-9939-4e6e-a97d-9701563bc662|")) Then
      OperatedStates &= "b0951b09-9939-4e6e-a97d-9701563bc662|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "b0951b09-9939-4e6e-a97d-9701563bc662", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("b0951b09-9939-4e6e-a97d-9701563bc662", "REPORT_TVPS_MESSAGES::OCCUPANCY_STATUS::PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_ACKNOWLEDGEMENT")
    RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT
    Me.P2out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.WaitingForAnAcknowledgment, AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, Me.cOp2_Fillinglevel, DisturbanceStatus.NotApplicable, Me.mem_Last_Change_Trigger))
  End Sub

  ''' <summary>
  ''' REPORTING is the only state of REPORT_ADDITIONAL_MESSAGES. While it is active, the failure and
  ''' rejection handlers forward their messages on P2out.
  ''' </summary>
  Private Sub RtsEnter_REPORTING()
    If Not (OperatedStates.Contains("68ab86e5-db71-458f-987e-9fbe88b622e3|")) Then
      OperatedStates &= "68ab86e5-db71-458f-987e-9fbe88b622e3|"
    End If
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "68ab86e5-db71-458f-987e-9fbe88b622e3", 0, SimSupport.SimPrimitives.NullString)
    Me.SimCore.EnterState("68ab86e5-db71-458f-987e-9fbe88b622e3", "REPORT_TVPS_MESSAGES::REPORT_ADDITIONAL_MESSAGES::REPORTING")
    RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING
  End Sub

  ''' <summary>
  ''' Every RtsExit_* routine acts only if its state is the active one in its region. It notifies
  ''' the exit before RtsExitSSOf_* exits any children, so a parent's exit notification comes before
  ''' its children's.
  ''' </summary>
  Private Sub RtsExit_REPORT_TVPS_MESSAGES()
    If (RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "ec2c5c6b-5a48-43fc-82ca-bc073b314993", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_REPORT_TVPS_MESSAGES()
    End If
  End Sub

  Private Sub RtsExit_WAITING()
    If (RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_WAITING) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "61919504-e982-40f9-9b8e-b9ae6e77b796", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_WAITING()
    End If
  End Sub

  ''' <summary>
  ''' The guard makes a second call harmless: once the Enter that follows has changed
  ''' RtsCurrent_OCCUPANCY_STATUS, this routine does nothing.
  ''' </summary>
  Private Sub RtsExit_OPERATING()
    If (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "4bbc4879-a880-4788-8fd7-026e105efa43", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_OPERATING()
    End If
  End Sub

  Private Sub RtsExit_TECHNICAL_DISTRUBED()
    If (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_TECHNICAL_DISTRUBED) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "f5a0ff60-2090-4a4d-ba1a-eec97b854ee7", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_TECHNICAL_DISTRUBED()
    End If
  End Sub

  Private Sub RtsExit_PERFORM_FC_P_OR_FC_P_A()
    If (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "4775a59a-d4ac-444c-9bd5-f93efd8c05f6", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_PERFORM_FC_P_OR_FC_P_A()
    End If
  End Sub

  Private Sub RtsExit_VACANT()
    If (RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_VACANT) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_VACANT()
    End If
  End Sub

  Private Sub RtsExit_DISTURBED()
    If (RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_DISTURBED) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "97e35b4d-c1fb-4f27-bfa5-9bab37f6e117", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_DISTURBED()
    End If
  End Sub

  Private Sub RtsExit_OCCUPIED()
    If (RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_OCCUPIED) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "65f05337-c6c1-49a9-a1da-55349df8dbd3", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_OCCUPIED()
    End If
  End Sub

  Private Sub RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
    If (RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_ABLE_TO_BE_FORCED_TO_CLEAR) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "16272b28-1209-4144-9882-bd8ff0b16e6b", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_ABLE_TO_BE_FORCED_TO_CLEAR()
    End If
  End Sub

  Private Sub RtsExit_UNABLE_TO_BE_FOCDED_TO_CLEAR()
    If (RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_UNABLE_TO_BE_FOCDED_TO_CLEAR) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "451b4ef1-a4a5-41c5-b6a8-819fb7329b79", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_UNABLE_TO_BE_FOCDED_TO_CLEAR()
    End If
  End Sub

  Private Sub RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR_1()
    If (RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_ABLE_TO_BE_FORCED_TO_CLEAR_1) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "8524b480-de2c-4761-b424-369fa7375257", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_ABLE_TO_BE_FORCED_TO_CLEAR_1()
    End If
  End Sub

  Private Sub RtsExit_UNABLE_TO_BE_FORCED_TO_CLEAR()
    If (RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_UNABLE_TO_BE_FORCED_TO_CLEAR) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "64bdefc9-360d-4e0b-aad5-73731b439fa3", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_UNABLE_TO_BE_FORCED_TO_CLEAR()
    End If
  End Sub

  Private Sub RtsExit_WAITING_FOR_SWEEPING_TRAIN()
    If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "948e2407-55ed-4371-8709-809c0dcfaa87", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_WAITING_FOR_SWEEPING_TRAIN()
    End If
  End Sub

  Private Sub RtsExit_SWEEPING_TRAIN_DETECTED()
    If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "e5b7bded-c776-42c9-add3-f76ac18d3f8c", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_SWEEPING_TRAIN_DETECTED()
    End If
  End Sub

  Private Sub RtsExit_WAITING_FOR_ACKNOWLEDGEMENT()
    If (RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "b0951b09-9939-4e6e-a97d-9701563bc662", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_WAITING_FOR_ACKNOWLEDGEMENT()
    End If
  End Sub

  Private Sub RtsExit_REPORTING()
    If (RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "68ab86e5-db71-458f-987e-9fbe88b622e3", 0, SimSupport.SimPrimitives.NullString)
      RtsExitSSOf_REPORTING()
    End If
  End Sub

  ''' <summary>
  ''' Chooses the OCCUPANCY_STATUS child when REPORT_TVPS_MESSAGES is entered, by priority: d18 true
  ''' gives PERFORM_FC_P_OR_FC_P_A, d9 "technical disturbed" gives TECHNICAL_DISTRUBED, and anything
  ''' else gives OPERATING. A region always gets a child here because the last branch is
  ''' unconditional.
  ''' </summary>
  Private Sub RtsDefault_OCCUPANCY_STATUS()
    ' The enter and exit of the region's initial pseudo-state are notified back to back; that
    ' pseudo-state holds no state of its own.
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "6aa7b0d1-9846-415c-a54b-9978b7528359", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "6aa7b0d1-9846-415c-a54b-9978b7528359", 0, SimSupport.SimPrimitives.NullString)
    If Me.d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "b18c07be-6fba-4678-b1a1-00c22f7dee37", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "08afd9da-014c-422b-8c80-f2976936f99f", 0, SimSupport.SimPrimitives.NullString)
      Me.RtsDefault_PERFORM_FC_P_OR_FC_P_A()
    Else
      If (Me.d9in_Occupancy_Status.GetLatchedValue = "technical disturbed") Then
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "b18c07be-6fba-4678-b1a1-00c22f7dee37", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "3d5704c7-4561-4219-8a8d-1511f3b8285f", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_TECHNICAL_DISTRUBED()
      Else
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "b18c07be-6fba-4678-b1a1-00c22f7dee37", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "815036dd-b636-460c-bada-3085e3944323", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsDefault_OPERATING()
      End If
    End If
  End Sub

  ''' <summary>
  ''' REPORT_TVPS_MESSAGES is entered before its regions are defaulted, so its id is recorded and
  ''' its field set first. OCCUPANCY_STATUS is defaulted before REPORT_ADDITIONAL_MESSAGES, so
  ''' occupancy reports go out before REPORTING is active.
  ''' </summary>
  Private Sub RtsDefault_REPORT_TVPS_MESSAGES()
    Me.RtsEnter_REPORT_TVPS_MESSAGES()
    Me.RtsDefault_OCCUPANCY_STATUS()
    Me.RtsDefault_REPORT_ADDITIONAL_MESSAGES()
  End Sub

  ''' <summary>
  ''' OPERATING is entered before its child is chosen from d9. "unreliable in/out" gives DISTURBED,
  ''' "occupied in/out" gives OCCUPIED and "vacant" gives VACANT.
  ''' </summary>
  Private Sub RtsDefault_OPERATING()
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "38a9bc3a-a90f-43a7-98bd-0d4ce504995d", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "38a9bc3a-a90f-43a7-98bd-0d4ce504995d", 0, SimSupport.SimPrimitives.NullString)
    Me.RtsEnter_OPERATING()
    If (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable in") Or (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable out") Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "d15cf288-6cd4-48dc-9997-dc7f9ec224af", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "01b5c7ac-35de-4ac0-8755-2c964012b0c2", 0, SimSupport.SimPrimitives.NullString)
      Me.RtsDefault_DISTURBED()
    Else
      If (Me.d9in_Occupancy_Status.GetLatchedValue = "occupied in") Or (Me.d9in_Occupancy_Status.GetLatchedValue = "occupied out") Then
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "d15cf288-6cd4-48dc-9997-dc7f9ec224af", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "65b09294-c5e8-4c8b-a9d3-150bbf55a64f", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsDefault_OCCUPIED()
      Else
        ' Any other d9 value, including an empty string, enters no child and sends no report.
        ' RtsCurrent_OPERATING then keeps its NotIn value, and later OPERATING-region transitions
        ' cannot match until OPERATING is re-defaulted.
        If (Me.d9in_Occupancy_Status.GetLatchedValue = "vacant") Then
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "d15cf288-6cd4-48dc-9997-dc7f9ec224af", 0, SimSupport.SimPrimitives.NullString)
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "bb825d48-d852-4f91-a0ee-fe1729c74c56", 0, SimSupport.SimPrimitives.NullString)
          Me.RtsEnter_VACANT()
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' DISTURBED is entered first, then d13 picks the child. True gives ABLE_TO_BE_FORCED_TO_CLEAR
  ''' and False gives UNABLE_TO_BE_FOCDED_TO_CLEAR, so exactly one child and one report always
  ''' follow.
  ''' </summary>
  Private Sub RtsDefault_DISTURBED()
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "e2fbe046-dd67-4d9a-a585-229b52be73cf", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "e2fbe046-dd67-4d9a-a585-229b52be73cf", 0, SimSupport.SimPrimitives.NullString)
    Me.RtsEnter_DISTURBED()
    If Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "629b816c-f339-44d8-b85f-9720b5635e55", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "87d24d02-cd03-4d29-bedb-fb9929e672a9", 0, SimSupport.SimPrimitives.NullString)
      Me.RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
    Else
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "629b816c-f339-44d8-b85f-9720b5635e55", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "f52d5dcc-ea22-4248-a613-56b278cc8761", 0, SimSupport.SimPrimitives.NullString)
      Me.RtsEnter_UNABLE_TO_BE_FOCDED_TO_CLEAR()
    End If
  End Sub

  ''' <summary>
  ''' Same shape as RtsDefault_DISTURBED, for OCCUPIED's children. Exactly one Occupied report is
  ''' sent, with Able when d13 is True.
  ''' </summary>
  Private Sub RtsDefault_OCCUPIED()
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "0cff8f5c-f551-4ac5-958a-aea271aeafd6", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "0cff8f5c-f551-4ac5-958a-aea271aeafd6", 0, SimSupport.SimPrimitives.NullString)
    Me.RtsEnter_OCCUPIED()
    If Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "96d71afc-c8e7-4fa9-854a-863f1029d0b1", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "00b290d5-b593-44cf-8797-d65298c77143", 0, SimSupport.SimPrimitives.NullString)
      Me.RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR_1()
    Else
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "96d71afc-c8e7-4fa9-854a-863f1029d0b1", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "7b6c0d03-6936-4d3f-a1b2-c119fae07104", 0, SimSupport.SimPrimitives.NullString)
      Me.RtsEnter_UNABLE_TO_BE_FORCED_TO_CLEAR()
    End If
  End Sub

  ''' <summary>
  ''' After entering PERFORM_FC_P_OR_FC_P_A, d19 picks the child by exact, case-sensitive text:
  ''' "Sweeping train detected", "Waiting for an acknowledgment" or "Waiting for sweeping train".
  ''' </summary>
  Private Sub RtsDefault_PERFORM_FC_P_OR_FC_P_A()
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "4b2af330-da32-4e19-ad27-0a7f1fa75cf7", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "4b2af330-da32-4e19-ad27-0a7f1fa75cf7", 0, SimSupport.SimPrimitives.NullString)
    Me.RtsEnter_PERFORM_FC_P_OR_FC_P_A()
    If (Me.d19in_Process_State.GetLatchedValue = "Sweeping train detected") Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "4f9a9884-1d5f-4266-b889-5f30e78db665", 0, SimSupport.SimPrimitives.NullString)
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "bbebe1c4-3e3c-4e29-ad44-5e4a9d04222e", 0, SimSupport.SimPrimitives.NullString)
      Me.RtsEnter_SWEEPING_TRAIN_DETECTED()
    Else
      If (Me.d19in_Process_State.GetLatchedValue = "Waiting for an acknowledgment") Then
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "4f9a9884-1d5f-4266-b889-5f30e78db665", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "32b5029c-08c0-471f-bf26-0c57019988de", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_WAITING_FOR_ACKNOWLEDGEMENT()
      Else
        ' Any other d19 text leaves the region NotIn with no report sent. Any pending mem_UFL
        ' stays set until the next report.
        If (Me.d19in_Process_State.GetLatchedValue = "Waiting for sweeping train") Then
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "4f9a9884-1d5f-4266-b889-5f30e78db665", 0, SimSupport.SimPrimitives.NullString)
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "933a281f-9d3e-4aa0-81d4-2b420c159daf", 0, SimSupport.SimPrimitives.NullString)
          Me.RtsEnter_WAITING_FOR_SWEEPING_TRAIN()
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' REPORTING is entered unconditionally, so the failure and rejection handlers work whenever
  ''' REPORT_TVPS_MESSAGES is active.
  ''' </summary>
  Private Sub RtsDefault_REPORT_ADDITIONAL_MESSAGES()
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoEnter, "5c5492d0-7e18-426e-ab84-fee03714772b", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoExit, "5c5492d0-7e18-426e-ab84-fee03714772b", 0, SimSupport.SimPrimitives.NullString)
    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "8a03ae5d-40af-434f-abbf-56dc4ac7b074", 0, SimSupport.SimPrimitives.NullString)
    Me.RtsEnter_REPORTING()
  End Sub

  Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_SCI_TDS_Report_TVPS)
  End Sub

  ''' <summary>
  ''' Called through the registration made in SMGInitialize to read a field by name. Enum fields are
  ''' converted through their Integer value and the enum type name. An unknown name leaves Value
  ''' unchanged and returns 0.
  ''' </summary>
  Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_TDS_Report_TVPS)
    Dim RetVal As Integer = 0
    If (Name = "mem_Last_Change_Trigger") Then
      ' RetVal takes the converter's result for the last matching name, and that result is what
      ' the caller receives.
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.mem_Last_Change_Trigger, Integer), "ChangeTrigger")
    End If
    If (Name = "RtsCurrent_F_SCI_TDS_Report_TVPS") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_F_SCI_TDS_Report_TVPS, Integer), "RtsF_SCI_TDS_Report_TVPS_States")
    End If
    If (Name = "RtsCurrent_OCCUPANCY_STATUS") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_OCCUPANCY_STATUS, Integer), "RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States")
    End If
    If (Name = "RtsCurrent_OPERATING") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_OPERATING, Integer), "RtsF_SCI_TDS_Report_TVPSOPERATING_States")
    End If
    If (Name = "RtsCurrent_DISTURBED") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_DISTURBED, Integer), "RtsF_SCI_TDS_Report_TVPSDISTURBED_States")
    End If
    If (Name = "RtsCurrent_OCCUPIED") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_OCCUPIED, Integer), "RtsF_SCI_TDS_Report_TVPSOCCUPIED_States")
    End If
    If (Name = "RtsCurrent_PERFORM_FC_P_OR_FC_P_A") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_PERFORM_FC_P_OR_FC_P_A, Integer), "RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States")
    End If
    If (Name = "RtsCurrent_REPORT_ADDITIONAL_MESSAGES") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_REPORT_ADDITIONAL_MESSAGES, Integer), "RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States")
    End If
    If (Name = "RtsBusy") Then
      ' RtsBusy is passed without a cast and converted under the type name
      ' "SMSupport.RtsSemaphore".
      RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
    End If
    If (Name = "RtsCurrent_F_SCI_TDS_Report_TVPS") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_F_SCI_TDS_Report_TVPS, Integer), "RtsF_SCI_TDS_Report_TVPS_States")
    End If
    If (Name = "RtsCurrent_OCCUPANCY_STATUS") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_OCCUPANCY_STATUS, Integer), "RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States")
    End If
    If (Name = "RtsCurrent_OPERATING") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_OPERATING, Integer), "RtsF_SCI_TDS_Report_TVPSOPERATING_States")
    End If
    If (Name = "RtsCurrent_DISTURBED") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_DISTURBED, Integer), "RtsF_SCI_TDS_Report_TVPSDISTURBED_States")
    End If
    If (Name = "RtsCurrent_OCCUPIED") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_OCCUPIED, Integer), "RtsF_SCI_TDS_Report_TVPSOCCUPIED_States")
    End If
    If (Name = "RtsCurrent_PERFORM_FC_P_OR_FC_P_A") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_PERFORM_FC_P_OR_FC_P_A, Integer), "RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States")
    End If
    If (Name = "RtsCurrent_REPORT_ADDITIONAL_MESSAGES") Then
      RetVal = TypeConverterBase.ConvertToString(Value, CType(pInstance.RtsCurrent_REPORT_ADDITIONAL_MESSAGES, Integer), "RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States")
    End If
    If (Name = "RtsBusy") Then
      RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
    End If
    ' The fixed ids match the ones given to RtsNotifySynchronous and SimSetModelId in
    ' SMGInitialize.
    If (Name = "$ClassID") Then
      Value = "2410ff00-fdcc-4d7a-8598-e13fe24db1c2"
    End If
    If (Name = "$Model") Then
      Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
    End If
    ' The result starts with the count of names and then appends each name after a "|", giving
    ' "17|mem_Last_Change_Trigger|RtsCurrent_F_SCI_TDS_Report_TVPS|...". The count must be kept
    ' equal to the number of appended names.
    If (Name = "$AttributeNames") Then
      Value = "17"
      Value += "|" + "mem_Last_Change_Trigger"
      Value += "|" + "RtsCurrent_F_SCI_TDS_Report_TVPS"
      Value += "|" + "RtsCurrent_OCCUPANCY_STATUS"
      Value += "|" + "RtsCurrent_OPERATING"
      Value += "|" + "RtsCurrent_DISTURBED"
      Value += "|" + "RtsCurrent_OCCUPIED"
      Value += "|" + "RtsCurrent_PERFORM_FC_P_OR_FC_P_A"
      Value += "|" + "RtsCurrent_REPORT_ADDITIONAL_MESSAGES"
      Value += "|" + "RtsBusy"
      Value += "|" + "RtsCurrent_F_SCI_TDS_Report_TVPS"
      Value += "|" + "RtsCurrent_OCCUPANCY_STATUS"
      Value += "|" + "RtsCurrent_OPERATING"
      Value += "|" + "RtsCurrent_DISTURBED"
      Value += "|" + "RtsCurrent_OCCUPIED"
      Value += "|" + "RtsCurrent_PERFORM_FC_P_OR_FC_P_A"
      Value += "|" + "RtsCurrent_REPORT_ADDITIONAL_MESSAGES"
      Value += "|" + "RtsBusy"
    End If
    RetValue = RetVal
  End Sub

  ''' <summary>
  ''' Writes a field from its string form. The field is set directly, so no Enter or Exit routine,
  ''' notification or message results. The caller must keep the region fields consistent with each
  ''' other.
  ''' </summary>
  Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_TDS_Report_TVPS)
    Dim RetVal As Integer = 0
    If (Name = "mem_Last_Change_Trigger") Then
      Dim A_1 As ChangeTrigger = Nothing
      RetVal = TypeConverterBase.ConvertFromString(A_1, Value, "ChangeTrigger", GetType(ChangeTrigger))
      pInstance.mem_Last_Change_Trigger = CType(A_1, ChangeTrigger)
    End If
    If (Name = "RtsCurrent_F_SCI_TDS_Report_TVPS") Then
      Dim A_1 As RtsF_SCI_TDS_Report_TVPS_States = Nothing
      RetVal = TypeConverterBase.ConvertFromString(A_1, Value, "RtsF_SCI_TDS_Report_TVPS_States", GetType(RtsF_SCI_TDS_Report_TVPS_States))
      pInstance.RtsCurrent_F_SCI_TDS_Report_TVPS = CType(A_1, RtsF_SCI_TDS_Report_TVPS_States)
    End If
    If (Name = "RtsCurrent_OCCUPANCY_STATUS") Then
      Dim A_1 As RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States = Nothing
      RetVal = TypeConverterBase.ConvertFromString(A_1, Value, "RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States", GetType(RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States))
      pInstance.RtsCurrent_OCCUPANCY_STATUS = CType(A_1, RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States)
    End If
    If (Name = "RtsCurrent_OPERATING") Then
      Dim A_1 As RtsF_SCI_TDS_Report_TVPSOPERATING_States = Nothing
      RetVal = TypeConverterBase.ConvertFromString(A_1, Value, "RtsF_SCI_TDS_Report_TVPSOPERATING_States", GetType(RtsF_SCI_TDS_Report_TVPSOPERATING_States))
      pInstance.RtsCurrent_OPERATING = CType(A_1, RtsF_SCI_TDS_Report_TVPSOPERATING_States)
    End If
    If (Name = "RtsCurrent_DISTURBED") Then
      Dim A_1 As RtsF_SCI_TDS_Report_TVPSDISTURBED_States = Nothing
      RetVal = TypeConverterBase.ConvertFromString(A_1, Value, "RtsF_SCI_TDS_Report_TVPSDISTURBED_States", GetType(RtsF_SCI_TDS_Report_TVPSDISTURBED_States))
      pInstance.RtsCurrent_DISTURBED = CType(A_1, RtsF_SCI_TDS_Report_TVPSDISTURBED_States)
    End If
    If (Name = "RtsCurrent_OCCUPIED") Then
      Dim A_1 As RtsF_SCI_TDS_Report_TVPSOCCUPIED_States = Nothing
      RetVal = TypeConverterBase.ConvertFromString(A_1, Value, "RtsF_SCI_TDS_Report_TVPSOCCUPIED_States", GetType(RtsF_SCI_TDS_Report_TVPSOCCUPIED_States))
      pInstance.RtsCurrent_OCCUPIED = CType(A_1, RtsF_SCI_TDS_Report_TVPSOCCUPIED_States)
    End If
    If (Name = "RtsCurrent_PERFORM_FC_P_OR_FC_P_A") Then
      Dim A_1 As RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States = Nothing
      RetVal = TypeConverterBase.ConvertFromString(A_1, Value, "RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States", GetType(RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States))
      pInstance.RtsCurrent_PERFORM_FC_P_OR_FC_P_A = CType(A_1, RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States)
    End If
    If (Name = "RtsCurrent_REPORT_ADDITIONAL_MESSAGES") Then
      Dim A_1 As RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States = Nothing
      RetVal = TypeConverterBase.ConvertFromString(A_1, Value, "RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States", GetType(RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States))
      pInstance.RtsCurrent_REPORT_ADDITIONAL_MESSAGES = CType(A_1, RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States)
    End If
    ' Overwrites the semaphore reference itself with whatever the converter produces.
    If (Name = "RtsBusy") Then
      Dim A_1 As RtsSemaphore = Nothing
      RetVal = TypeConverterBase.ConvertFromString(A_1, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
      pInstance.RtsBusy = CType(A_1, RtsSemaphore)
    End If
    RetValue = RetVal
  End Sub

  ''' <summary>
  ''' Each public handler runs under RtsBusy: it offers the event to the active states, then runs to
  ''' completion. With change events inactive, that loop can only perform the initial entry into
  ''' WAITING, so it ends after one or two calls.
  ''' </summary>
  Public Sub RtsChange_Trigger(ByVal ReportedChangeTrigger As ChangeTrigger)
    Dim RetFlag As Boolean = False
    RtsBase.RtsLock(Me.RtsBusy)
    Me.RtsChange_Trigger_In_F_SCI_TDS_Report_TVPS(RetFlag, ReportedChangeTrigger)
    ' The event's own result is discarded. The loop always runs at least once, so an event that
    ' arrives before the initial entry still triggers it, after the event itself was ignored in
    ' the NotIn state.
    RetFlag = True
    Do While RetFlag
      RtsRunToCompletion(RetFlag)
    Loop
    RtsBase.RtsUnlock(Me.RtsBusy)
  End Sub

  Public Sub RtsExecute_UFL()
    Dim RetFlag As Boolean = False
    RtsBase.RtsLock(Me.RtsBusy)
    Me.RtsExecute_UFL_In_F_SCI_TDS_Report_TVPS(RetFlag)
    RetFlag = True
    Do While RetFlag
      RtsRunToCompletion(RetFlag)
    Loop
    RtsBase.RtsUnlock(Me.RtsBusy)
  End Sub

  ''' <summary>
  ''' FC_P_A failures are forwarded only while REPORTING is active; otherwise the event is dropped.
  ''' </summary>
  Public Sub RtsReason_FC_P_A_failed(ByVal ReportedReasonForFailure As ReasonForFailure)
    Dim RetFlag As Boolean = False
    RtsBase.RtsLock(Me.RtsBusy)
    Me.RtsReason_FC_P_A_failed_In_F_SCI_TDS_Report_TVPS(RetFlag, ReportedReasonForFailure)
    RetFlag = True
    Do While RetFlag
      RtsRunToCompletion(RetFlag)
    Loop
    RtsBase.RtsUnlock(Me.RtsBusy)
  End Sub

  Public Sub RtsReason_FC_P_failed(ByVal ReportedReasonForFailure As ReasonForFailure)
    Dim RetFlag As Boolean = False
    RtsBase.RtsLock(Me.RtsBusy)
    Me.RtsReason_FC_P_failed_In_F_SCI_TDS_Report_TVPS(RetFlag, ReportedReasonForFailure)
    RetFlag = True
    Do While RetFlag
      RtsRunToCompletion(RetFlag)
    Loop
    RtsBase.RtsUnlock(Me.RtsBusy)
  End Sub

  ''' <summary>
  ''' Only Operational and Technical rejection reasons are forwarded. Any other value is dropped.
  ''' </summary>
  Public Sub RtsReport_Command_Rejected(ByVal ReportedReasonForRejection As ReasonForRejection)
    Dim RetFlag As Boolean = False
    RtsBase.RtsLock(Me.RtsBusy)
    Me.RtsReport_Command_Rejected_In_F_SCI_TDS_Report_TVPS(RetFlag, ReportedReasonForRejection)
    RetFlag = True
    Do While RetFlag
      RtsRunToCompletion(RetFlag)
    Loop
    RtsBase.RtsUnlock(Me.RtsBusy)
  End Sub

  ''' <summary>
  ''' Accepted only in WAITING. It starts reporting by entering REPORT_TVPS_MESSAGES and both of its
  ''' regions.
  ''' </summary>
  Public Sub RtsStart_Status_Report()
    Dim RetFlag As Boolean = False
    RtsBase.RtsLock(Me.RtsBusy)
    Me.RtsStart_Status_Report_In_F_SCI_TDS_Report_TVPS(RetFlag)
    RetFlag = True
    Do While RetFlag
      RtsRunToCompletion(RetFlag)
    Loop
    RtsBase.RtsUnlock(Me.RtsBusy)
  End Sub

  ''' <summary>
  ''' The trigger is stored, with no state change, whether the top state is REPORT_TVPS_MESSAGES or
  ''' WAITING. In the NotIn state it is dropped.
  ''' </summary>
  Private Sub RtsChange_Trigger_In_F_SCI_TDS_Report_TVPS(ByRef RetValue As Boolean, ByVal ReportedChangeTrigger As ChangeTrigger)
    If (RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "bfe40af4-6af0-47d5-b767-2040bd2a571b", 0, SimSupport.SimPrimitives.NullString)
      Me.mem_Last_Change_Trigger = ReportedChangeTrigger
      RetValue = True
      Exit Sub
    Else
      If (RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_WAITING) Then
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "f2db5015-9fd7-4602-974c-18cf79b4d70f", 0, SimSupport.SimPrimitives.NullString)
        Me.mem_Last_Change_Trigger = ReportedChangeTrigger
        RetValue = True
        Exit Sub
      End If
    End If
    RetValue = False
  End Sub

  ''' <summary>
  ''' Execute_UFL is ignored unless REPORT_TVPS_MESSAGES is active.
  ''' </summary>
  Private Sub RtsExecute_UFL_In_F_SCI_TDS_Report_TVPS(ByRef RetValue As Boolean)
    If (RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES) Then
      Me.RtsExecute_UFL_In_REPORT_TVPS_MESSAGES(RetValue)
      If RetValue Then
        RetValue = True
        Exit Sub
      End If
    End If
    RetValue = False
  End Sub

  ''' <summary>
  ''' Only the OCCUPANCY_STATUS region handles this event. SubResult is OR-ed into RetValue, so the
  ''' event counts as handled if that region took it.
  ''' </summary>
  Private Sub RtsExecute_UFL_In_REPORT_TVPS_MESSAGES(ByRef RetValue As Boolean)
    Dim SubResult As Boolean = False
    RtsExecute_UFL_In_OCCUPANCY_STATUS(SubResult)
    RetValue = RetValue Or SubResult
    If RetValue = False Then
      RetValue = False
    End If
  End Sub

  ''' <summary>
  ''' From OPERATING, the target follows the same priority as RtsDefault_OCCUPANCY_STATUS: d18, then
  ''' "technical disturbed", then OPERATING again. From PERFORM_FC_P_OR_FC_P_A the region is
  ''' re-defaulted. From TECHNICAL_DISTRUBED the event is not handled. Each branch exits first, so a
  ''' fresh report is sent on re-entry.
  ''' </summary>
  Private Sub RtsExecute_UFL_In_OCCUPANCY_STATUS(ByRef RetValue As Boolean)
    If (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING) Then
      If Me.d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue Then
        Me.RtsExit_OPERATING()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "f5874081-46fe-4445-a740-0a7b2d7b41c9", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "08afd9da-014c-422b-8c80-f2976936f99f", 0, SimSupport.SimPrimitives.NullString)
        ' Set after the exit and before the entry. cOp2_Fillinglevel therefore adds the d10 level
        ' to the first report that this entry sends, for example the VACANT report when d9 is
        ' "vacant".
        Me.mem_UFL = True
        Me.RtsDefault_PERFORM_FC_P_OR_FC_P_A()
        RetValue = True
        Exit Sub
      Else
        If (Me.d9in_Occupancy_Status.GetLatchedValue = "technical disturbed") Then
          Me.RtsExit_OPERATING()
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "f5874081-46fe-4445-a740-0a7b2d7b41c9", 0, SimSupport.SimPrimitives.NullString)
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "3d5704c7-4561-4219-8a8d-1511f3b8285f", 0, SimSupport.SimPrimitives.NullString)
          Me.mem_UFL = True
          Me.RtsEnter_TECHNICAL_DISTRUBED()
          RetValue = True
          Exit Sub
        Else
          Me.RtsExit_OPERATING()
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "f5874081-46fe-4445-a740-0a7b2d7b41c9", 0, SimSupport.SimPrimitives.NullString)
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "815036dd-b636-460c-bada-3085e3944323", 0, SimSupport.SimPrimitives.NullString)
          Me.mem_UFL = True
          Me.RtsDefault_OPERATING()
          RetValue = True
          Exit Sub
        End If
      End If
    Else
      ' Re-entering the same region through its default forces a new child report, even when d19
      ' has not changed.
      If (RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A) Then
        Me.RtsExit_PERFORM_FC_P_OR_FC_P_A()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "a87896d7-bf3c-43c3-8ec2-0107873bd3da", 0, SimSupport.SimPrimitives.NullString)
        Me.mem_UFL = True
        Me.RtsDefault_PERFORM_FC_P_OR_FC_P_A()
        RetValue = True
        Exit Sub
      End If
    End If
    RetValue = False
  End Sub

  ''' <summary>
  ''' Failure reports route down through REPORT_TVPS_MESSAGES to REPORT_ADDITIONAL_MESSAGES. Every
  ''' level returns False when its state is not active.
  ''' </summary>
  Private Sub RtsReason_FC_P_A_failed_In_F_SCI_TDS_Report_TVPS(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)
    If (RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES) Then
      Me.RtsReason_FC_P_A_failed_In_REPORT_TVPS_MESSAGES(RetValue, ReportedReasonForFailure)
      If RetValue Then
        RetValue = True
        Exit Sub
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsReason_FC_P_A_failed_In_REPORT_TVPS_MESSAGES(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)
    Dim SubResult As Boolean = False
    RtsReason_FC_P_A_failed_In_REPORT_ADDITIONAL_MESSAGES(SubResult, ReportedReasonForFailure)
    RetValue = RetValue Or SubResult
    If RetValue = False Then
      RetValue = False
    End If
  End Sub

  ''' <summary>
  ''' Forwards the reason unchanged in a Msg_TVPS_FC_P_A_failed and leaves the state as it is.
  ''' </summary>
  Private Sub RtsReason_FC_P_A_failed_In_REPORT_ADDITIONAL_MESSAGES(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)
    If (RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "e916534f-b362-44b5-b29a-e7172d3cf4fd", 0, SimSupport.SimPrimitives.NullString)
      Me.P2out.SendEvent(New Msg_TVPS_FC_P_A_failed(ReportedReasonForFailure))
      RetValue = True
      Exit Sub
    End If
    RetValue = False
  End Sub

  Private Sub RtsReason_FC_P_failed_In_F_SCI_TDS_Report_TVPS(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)
    If (RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES) Then
      Me.RtsReason_FC_P_failed_In_REPORT_TVPS_MESSAGES(RetValue, ReportedReasonForFailure)
      If RetValue Then
        RetValue = True
        Exit Sub
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsReason_FC_P_failed_In_REPORT_TVPS_MESSAGES(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)
    Dim SubResult As Boolean = False
    RtsReason_FC_P_failed_In_REPORT_ADDITIONAL_MESSAGES(SubResult, ReportedReasonForFailure)
    RetValue = RetValue Or SubResult
    If RetValue = False Then
      RetValue = False
    End If
  End Sub

  ''' <summary>
  ''' Same as the FC_P_A path but builds a Msg_TVPS_FC_P_failed.
  ''' </summary>
  Private Sub RtsReason_FC_P_failed_In_REPORT_ADDITIONAL_MESSAGES(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)
    If (RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING) Then
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "df18490c-77c4-4472-830d-421e27c52a30", 0, SimSupport.SimPrimitives.NullString)
      Me.P2out.SendEvent(New Msg_TVPS_FC_P_failed(ReportedReasonForFailure))
      RetValue = True
      Exit Sub
    End If
    RetValue = False
  End Sub

  Private Sub RtsReport_Command_Rejected_In_F_SCI_TDS_Report_TVPS(ByRef RetValue As Boolean, ByVal ReportedReasonForRejection As ReasonForRejection)
    If (RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES) Then
      Me.RtsReport_Command_Rejected_In_REPORT_TVPS_MESSAGES(RetValue, ReportedReasonForRejection)
      If RetValue Then
        RetValue = True
        Exit Sub
      End If
    End If
    RetValue = False
  End Sub

  Private Sub RtsReport_Command_Rejected_In_REPORT_TVPS_MESSAGES(ByRef RetValue As Boolean, ByVal ReportedReasonForRejection As ReasonForRejection)
    Dim SubResult As Boolean = False
    RtsReport_Command_Rejected_In_REPORT_ADDITIONAL_MESSAGES(SubResult, ReportedReasonForRejection)
    RetValue = RetValue Or SubResult
    If RetValue = False Then
      RetValue = False
    End If
  End Sub

  ''' <summary>
  ''' Each accepted reason is sent as a new Msg_Command_Rejected carrying that same reason value. No
  ''' state changes.
  ''' </summary>
  Private Sub RtsReport_Command_Rejected_In_REPORT_ADDITIONAL_MESSAGES(ByRef RetValue As Boolean, ByVal ReportedReasonForRejection As ReasonForRejection)
    If (RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING) Then
      If (ReportedReasonForRejection = ReasonForRejection.Operational) Then
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "ae8bde11-9e73-43e7-80ec-ad18ae01d36b", 0, SimSupport.SimPrimitives.NullString)
        Me.P2out.SendEvent(New Msg_Command_Rejected(ReasonForRejection.Operational))
        RetValue = True
        Exit Sub
      Else
        If (ReportedReasonForRejection = ReasonForRejection.Technical) Then
          SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "20ba8ffd-bcdf-41ff-b9cb-4dc08f924030", 0, SimSupport.SimPrimitives.NullString)
          Me.P2out.SendEvent(New Msg_Command_Rejected(ReasonForRejection.Technical))
          RetValue = True
          Exit Sub
        End If
      End If
    End If
    RetValue = False
  End Sub

  ''' <summary>
  ''' Leaving WAITING records its id, then RtsDefault_REPORT_TVPS_MESSAGES enters the reporting
  ''' hierarchy. Each state entered sends its initial status report.
  ''' </summary>
  Private Sub RtsStart_Status_Report_In_F_SCI_TDS_Report_TVPS(ByRef RetValue As Boolean)
    If (RtsCurrent_F_SCI_TDS_Report_TVPS = RtsF_SCI_TDS_Report_TVPS_States.RtsF_SCI_TDS_Report_TVPS_States_WAITING) Then
      Me.RtsExit_WAITING()
      SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.DoTransition, "0b58b91c-9da4-4d52-ba02-67784676fb2c", 0, SimSupport.SimPrimitives.NullString)
      Me.RtsDefault_REPORT_TVPS_MESSAGES()
      RetValue = True
      Exit Sub
    End If
    RetValue = False
  End Sub

  ''' <summary>
  ''' Marks REPORT_TVPS_MESSAGES as operated, exits the active child of each parallel region, and
  ''' resets both regions to NotIn. Nested regions are reset by their own ExitSSOf routines during
  ''' the child exits.
  ''' </summary>
  Private Sub RtsExitSSOf_REPORT_TVPS_MESSAGES()
    If Not (OperatedStates.Contains("ec2c5c6b-5a48-43fc-82ca-bc073b314993|")) Then
      OperatedStates &= "ec2c5c6b-5a48-43fc-82ca-bc073b314993|"
    End If
    Select Case RtsCurrent_OCCUPANCY_STATUS
      Case RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING
        Me.RtsExit_OPERATING()
      Case RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_TECHNICAL_DISTRUBED
        Me.RtsExit_TECHNICAL_DISTRUBED()
      Case RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A
        Me.RtsExit_PERFORM_FC_P_OR_FC_P_A()
    End Select
    ' Reset only after the child exit, because RtsExit_* routines check the current value before
    ' acting.
    RtsCurrent_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_NotIn_OCCUPANCY_STATUS
    Select Case RtsCurrent_REPORT_ADDITIONAL_MESSAGES
      Case RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING
        Me.RtsExit_REPORTING()
    End Select
    RtsCurrent_REPORT_ADDITIONAL_MESSAGES = RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States.RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_NotIn_REPORT_ADDITIONAL_MESSAGES
  End Sub

  ''' <summary>
  ''' Leaf states have no children, so their ExitSSOf routines only record the id. That is enough
  ''' for SenseTrigger to refuse further transitions out of that state in the same pass.
  ''' </summary>
  Private Sub RtsExitSSOf_WAITING()
    If Not (OperatedStates.Contains("61919504-e982-40f9-9b8e-b9ae6e77b796|")) Then
      OperatedStates &= "61919504-e982-40f9-9b8e-b9ae6e77b796|"
    End If
  End Sub

  ''' <summary>
  ''' Exits whichever of VACANT, DISTURBED or OCCUPIED is active. DISTURBED and OCCUPIED in turn
  ''' exit their able/unable child, so one exit of OPERATING records up to three ids.
  ''' </summary>
  Private Sub RtsExitSSOf_OPERATING()
    If Not (OperatedStates.Contains("4bbc4879-a880-4788-8fd7-026e105efa43|")) Then
      OperatedStates &= "4bbc4879-a880-4788-8fd7-026e105efa43|"
    End If
    Select Case RtsCurrent_OPERATING
      Case RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_VACANT
        Me.RtsExit_VACANT()
      Case RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_DISTURBED
        Me.RtsExit_DISTURBED()
      Case RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_OCCUPIED
        Me.RtsExit_OCCUPIED()
    End Select
    RtsCurrent_OPERATING = RtsF_SCI_TDS_Report_TVPSOPERATING_States.RtsF_SCI_TDS_Report_TVPSOPERATING_States_NotIn_OPERATING
  End Sub

  Private Sub RtsExitSSOf_TECHNICAL_DISTRUBED()
    If Not (OperatedStates.Contains("f5a0ff60-2090-4a4d-ba1a-eec97b854ee7|")) Then
      OperatedStates &= "f5a0ff60-2090-4a4d-ba1a-eec97b854ee7|"
    End If
  End Sub

  ''' <summary>
  ''' Exits the active PERFORM_FC_P_OR_FC_P_A child and resets the region. A later
  ''' RtsDefault_PERFORM_FC_P_OR_FC_P_A can then enter a fresh child.
  ''' </summary>
  Private Sub RtsExitSSOf_PERFORM_FC_P_OR_FC_P_A()
    If Not (OperatedStates.Contains("4775a59a-d4ac-444c-9bd5-f93efd8c05f6|")) Then
      OperatedStates &= "4775a59a-d4ac-444c-9bd5-f93efd8c05f6|"
    End If
    Select Case RtsCurrent_PERFORM_FC_P_OR_FC_P_A
      Case RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN
        Me.RtsExit_WAITING_FOR_SWEEPING_TRAIN()
      Case RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED
        Me.RtsExit_SWEEPING_TRAIN_DETECTED()
      Case RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT
        Me.RtsExit_WAITING_FOR_ACKNOWLEDGEMENT()
    End Select
    RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States.RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_NotIn_PERFORM_FC_P_OR_FC_P_A
  End Sub

  Private Sub RtsExitSSOf_VACANT()
    If Not (OperatedStates.Contains("8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c|")) Then
      OperatedStates &= "8abd87c4-a5be-4542-b7d8-8e3eeaf8eb6c|"
    End If
  End Sub

  Private Sub RtsExitSSOf_DISTURBED()
    If Not (OperatedStates.Contains("97e35b4d-c1fb-4f27-bfa5-9bab37f6e117|")) Then
      OperatedStates &= "97e35b4d-c1fb-4f27-bfa5-9bab37f6e117|"
    End If
    Select Case RtsCurrent_DISTURBED
      Case RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_ABLE_TO_BE_FORCED_TO_CLEAR
        Me.RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
      Case RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_UNABLE_TO_BE_FOCDED_TO_CLEAR
        Me.RtsExit_UNABLE_TO_BE_FOCDED_TO_CLEAR()
    End Select
    RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_TVPSDISTURBED_States.RtsF_SCI_TDS_Report_TVPSDISTURBED_States_NotIn_DISTURBED
  End Sub

  Private Sub RtsExitSSOf_OCCUPIED()
    If Not (OperatedStates.Contains("65f05337-c6c1-49a9-a1da-55349df8dbd3|")) Then
      OperatedStates &= "65f05337-c6c1-49a9-a1da-55349df8dbd3|"
    End If
    Select Case RtsCurrent_OCCUPIED
      Case RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_ABLE_TO_BE_FORCED_TO_CLEAR_1
        Me.RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR_1()
      Case RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_UNABLE_TO_BE_FORCED_TO_CLEAR
        Me.RtsExit_UNABLE_TO_BE_FORCED_TO_CLEAR()
    End Select
    RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_TVPSOCCUPIED_States.RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_NotIn_OCCUPIED
  End Sub

  Private Sub RtsExitSSOf_ABLE_TO_BE_FORCED_TO_CLEAR()
    If Not (OperatedStates.Contains("16272b28-1209-4144-9882-bd8ff0b16e6b|")) Then
      OperatedStates &= "16272b28-1209-4144-9882-bd8ff0b16e6b|"
    End If
  End Sub

  Private Sub RtsExitSSOf_UNABLE_TO_BE_FOCDED_TO_CLEAR()
    If Not (OperatedStates.Contains("451b4ef1-a4a5-41c5-b6a8-819fb7329b79|")) Then
      OperatedStates &= "451b4ef1-a4a5-41c5-b6a8-819fb7329b79|"
    End If
  End Sub

  Private Sub RtsExitSSOf_ABLE_TO_BE_FORCED_TO_CLEAR_1()
    If Not (OperatedStates.Contains("8524b480-de2c-4761-b424-369fa7375257|")) Then
      OperatedStates &= "8524b480-de2c-4761-b424-369fa7375257|"
    End If
  End Sub

  Private Sub RtsExitSSOf_UNABLE_TO_BE_FORCED_TO_CLEAR()
    If Not (OperatedStates.Contains("64bdefc9-360d-4e0b-aad5-73731b439fa3|")) Then
      OperatedStates &= "64bdefc9-360d-4e0b-aad5-73731b439fa3|"
    End If
  End Sub

  Private Sub RtsExitSSOf_WAITING_FOR_SWEEPING_TRAIN()
    If Not (OperatedStates.Contains("948e2407-55ed-4371-8709-809c0dcfaa87|")) Then
      OperatedStates &= "948e2407-55ed-4371-8709-809c0dcfaa87|"
    End If
  End Sub

  Private Sub RtsExitSSOf_SWEEPING_TRAIN_DETECTED()
    If Not (OperatedStates.Contains("e5b7bded-c776-42c9-add3-f76ac18d3f8c|")) Then
      OperatedStates &= "e5b7bded-c776-42c9-add3-f76ac18d3f8c|"
    End If
  End Sub

  Private Sub RtsExitSSOf_WAITING_FOR_ACKNOWLEDGEMENT()
    If Not (OperatedStates.Contains("b0951b09-9939-4e6e-a97d-9701563bc662|")) Then
      OperatedStates &= "b0951b09-9939-4e6e-a97d-9701563bc662|"
    End If
  End Sub

  Private Sub RtsExitSSOf_REPORTING()
    If Not (OperatedStates.Contains("68ab86e5-db71-458f-987e-9fbe88b622e3|")) Then
      OperatedStates &= "68ab86e5-db71-458f-987e-9fbe88b622e3|"
    End If
  End Sub

  ''' <summary>
  ''' Only stores the time. It always returns 10000.0 in TTL, since nothing in the state machine
  ''' changes that value.
  ''' </summary>
  Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
    Dim DeltaTime As Duration = 10000.0
    CurrentTime = NewCurrentTime
    TTL = DeltaTime
  End Sub

  ''' <summary>
  ''' The CurrentTime parameter shadows the field of the same name; SMStep is what copies it into
  ''' the field. The initial loop runs until no transition fires, which after SMGInitialize means
  ''' entering WAITING and stopping.
  ''' </summary>
  Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
    If (Not SMStarted) Then
      Dim FuncRetVal_SMStart As Boolean = True
      Do While FuncRetVal_SMStart
        RtsRunToCompletion(FuncRetVal_SMStart)
      Loop
      SMStarted = True
    End If
    ' Messages already queued are handled before change events are evaluated. For example, a
    ' Start_Status_Report in this step reaches REPORT_TVPS_MESSAGES first, so the same step's d9
    ' edges can act on the new states.
    GetQueue().DispatchAllExisting(Me)
    SMStep(CurrentTime, TTL)
    RunChangeEvents()
  End Sub

  ''' <summary>
  ''' Turns input changes into transitions. First it computes each flag as the rising edge of its
  ''' condition against last step's value and runs a pass of 17 calls. Then it stores the new values
  ''' and, while any input port still decrements, re-fires single flags. All flags are cleared at
  ''' the end.
  ''' </summary>
  Public Sub RunChangeEvents()
    Dim bInfiniteLoopDummy As Boolean = False
    ' Example of the edge rule: if d18 was False last step and is True now, ChgFlg2 becomes True;
    ' if it was already True, ChgFlg2 stays False even though d18 is still True.
    Dim TriggerWC_2 As Boolean = Me.d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue
    ChgFlg2 = EvalTrigger(TriggerWC_2, ChgFlgLast2)
    Dim TriggerWC_15 As Boolean = (Me.d19in_Process_State.GetLatchedValue = "Sweeping train detected")
    ChgFlg15 = EvalTrigger(TriggerWC_15, ChgFlgLast15)
    Dim TriggerWC_4 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "occupied in")
    ChgFlg4 = EvalTrigger(TriggerWC_4, ChgFlgLast4)
    Dim TriggerWC_3 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "technical disturbed")
    ChgFlg3 = EvalTrigger(TriggerWC_3, ChgFlgLast3)
    Dim TriggerWC_12 As Boolean = Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue
    ChgFlg12 = EvalTrigger(TriggerWC_12, ChgFlgLast12)
    Dim TriggerWC_9 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable in") Or (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable out")
    ChgFlg9 = EvalTrigger(TriggerWC_9, ChgFlgLast9)
    Dim TriggerWC_13 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue <> "technical disturbed")
    ChgFlg13 = EvalTrigger(TriggerWC_13, ChgFlgLast13)
    Dim TriggerWC_17 As Boolean = (Me.d19in_Process_State.GetLatchedValue = "Waiting for an acknowledgment")
    ChgFlg17 = EvalTrigger(TriggerWC_17, ChgFlgLast17)
    Dim TriggerWC_14 As Boolean = Not (Me.d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue)
    ChgFlg14 = EvalTrigger(TriggerWC_14, ChgFlgLast14)
    Dim TriggerWC_16 As Boolean = (Me.d19in_Process_State.GetLatchedValue = "Waiting for an acknowledgment")
    ChgFlg16 = EvalTrigger(TriggerWC_16, ChgFlgLast16)
    Dim TriggerWC_8 As Boolean = Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue
    ChgFlg8 = EvalTrigger(TriggerWC_8, ChgFlgLast8)
    Dim TriggerWC_7 As Boolean = Not (Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue)
    ChgFlg7 = EvalTrigger(TriggerWC_7, ChgFlgLast7)
    Dim TriggerWC_6 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "vacant")
    ChgFlg6 = EvalTrigger(TriggerWC_6, ChgFlgLast6)
    Dim TriggerWC_5 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable in") Or (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable out")
    ChgFlg5 = EvalTrigger(TriggerWC_5, ChgFlgLast5)
    Dim TriggerWC_11 As Boolean = Not (Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue)
    ChgFlg11 = EvalTrigger(TriggerWC_11, ChgFlgLast11)
    Dim TriggerWC_1 As Boolean = (Me.d50in_PDI_Connection_State.GetLatchedValue = "READY_FOR_PDI_NO_SCP") Or (Me.d50in_PDI_Connection_State.GetLatchedValue = "READY_FOR_PDI") Or (Me.d50in_PDI_Connection_State.GetLatchedValue = "SUSPENDED")
    ChgFlg1 = EvalTrigger(TriggerWC_1, ChgFlgLast1)
    Dim TriggerWC_10 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "vacant")
    ChgFlg10 = EvalTrigger(TriggerWC_10, ChgFlgLast10)
    ' Clearing the list lets every state take part in this pass. Ids recorded during the pass then
    ' stop any state that was entered or left from firing again.
    OperatedStates = ""
    ' One call per change flag, so each flag can fire once. Example: ChgFlg6 moves DISTURBED to
    ' VACANT and records both ids. A ChgFlg4 set in the same pass is then refused for VACANT, and
    ' every later call returns False.
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    RtsRunToCompletion(bInfiniteLoopDummy, True)
    ' The last values are saved after the pass, so the next step's edges compare against what held
    ' before these transitions ran.
    ChgFlgLast2 = TriggerWC_2
    ChgFlgLast15 = TriggerWC_15
    ChgFlgLast4 = TriggerWC_4
    ChgFlgLast3 = TriggerWC_3
    ChgFlgLast12 = TriggerWC_12
    ChgFlgLast9 = TriggerWC_9
    ChgFlgLast13 = TriggerWC_13
    ChgFlgLast17 = TriggerWC_17
    ChgFlgLast14 = TriggerWC_14
    ChgFlgLast16 = TriggerWC_16
    ChgFlgLast8 = TriggerWC_8
    ChgFlgLast7 = TriggerWC_7
    ChgFlgLast6 = TriggerWC_6
    ChgFlgLast5 = TriggerWC_5
    ChgFlgLast11 = TriggerWC_11
    ChgFlgLast1 = TriggerWC_1
    ChgFlgLast10 = TriggerWC_10
    ' DecrementInPorts calls Decrement on all ten input ports. The loop repeats while any of them
    ' returns True.
    Do While DecrementInPorts()
      ' Each condition is read twice, once with the ports masked (_WC) and once unmasked
      ' (Changed). A flag fires again only if it was set, holds unmasked and does not hold masked.
      MaskInPorts(True)
      Dim _WC2 As Boolean = Me.d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue
      Dim _WC15 As Boolean = (Me.d19in_Process_State.GetLatchedValue = "Sweeping train detected")
      Dim _WC4 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "occupied in")
      Dim _WC3 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "technical disturbed")
      Dim _WC12 As Boolean = Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue
      Dim _WC9 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable in") Or (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable out")
      Dim _WC13 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue <> "technical disturbed")
      Dim _WC17 As Boolean = (Me.d19in_Process_State.GetLatchedValue = "Waiting for an acknowledgment")
      Dim _WC14 As Boolean = Not (Me.d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue)
      Dim _WC16 As Boolean = (Me.d19in_Process_State.GetLatchedValue = "Waiting for an acknowledgment")
      Dim _WC8 As Boolean = Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue
      Dim _WC7 As Boolean = Not (Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue)
      Dim _WC6 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "vacant")
      Dim _WC5 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable in") Or (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable out")
      Dim _WC11 As Boolean = Not (Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue)
      Dim _WC1 As Boolean = (Me.d50in_PDI_Connection_State.GetLatchedValue = "READY_FOR_PDI_NO_SCP") Or (Me.d50in_PDI_Connection_State.GetLatchedValue = "READY_FOR_PDI") Or (Me.d50in_PDI_Connection_State.GetLatchedValue = "SUSPENDED")
      Dim _WC10 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "vacant")
      MaskInPorts(False)
      Dim Changed2 As Boolean = Me.d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue
      Dim Changed15 As Boolean = (Me.d19in_Process_State.GetLatchedValue = "Sweeping train detected")
      Dim Changed4 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "occupied in")
      Dim Changed3 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "technical disturbed")
      Dim Changed12 As Boolean = Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue
      Dim Changed9 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable in") Or (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable out")
      Dim Changed13 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue <> "technical disturbed")
      Dim Changed17 As Boolean = (Me.d19in_Process_State.GetLatchedValue = "Waiting for an acknowledgment")
      Dim Changed14 As Boolean = Not (Me.d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue)
      Dim Changed16 As Boolean = (Me.d19in_Process_State.GetLatchedValue = "Waiting for an acknowledgment")
      Dim Changed8 As Boolean = Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue
      Dim Changed7 As Boolean = Not (Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue)
      Dim Changed6 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "vacant")
      Dim Changed5 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable in") Or (Me.d9in_Occupancy_Status.GetLatchedValue = "unreliable out")
      Dim Changed11 As Boolean = Not (Me.d13in_Able_To_Be_Forced_To_Clear.GetLatchedValue)
      Dim Changed1 As Boolean = (Me.d50in_PDI_Connection_State.GetLatchedValue = "READY_FOR_PDI_NO_SCP") Or (Me.d50in_PDI_Connection_State.GetLatchedValue = "READY_FOR_PDI") Or (Me.d50in_PDI_Connection_State.GetLatchedValue = "SUSPENDED")
      Dim Changed10 As Boolean = (Me.d9in_Occupancy_Status.GetLatchedValue = "vacant")
      ' Temps are taken before any branch rewrites the flags. Every branch in this iteration tests
      ' the flags as they stood when the iteration began, even after an earlier branch has cleared
      ' them.
      Dim Temp2 As Boolean = Me.ChgFlg2
      Dim Temp15 As Boolean = Me.ChgFlg15
      Dim Temp4 As Boolean = Me.ChgFlg4
      Dim Temp3 As Boolean = Me.ChgFlg3
      Dim Temp12 As Boolean = Me.ChgFlg12
      Dim Temp9 As Boolean = Me.ChgFlg9
      Dim Temp13 As Boolean = Me.ChgFlg13
      Dim Temp17 As Boolean = Me.ChgFlg17
      Dim Temp14 As Boolean = Me.ChgFlg14
      Dim Temp16 As Boolean = Me.ChgFlg16
      Dim Temp8 As Boolean = Me.ChgFlg8
      Dim Temp7 As Boolean = Me.ChgFlg7
      Dim Temp6 As Boolean = Me.ChgFlg6
      Dim Temp5 As Boolean = Me.ChgFlg5
      Dim Temp11 As Boolean = Me.ChgFlg11
      Dim Temp1 As Boolean = Me.ChgFlg1
      Dim Temp10 As Boolean = Me.ChgFlg10
      ' Each firing branch leaves only its own flag set, clears OperatedStates and makes one call.
      ' After several branches fire, the next iteration's Temps hold only the flag of the last one
      ' that fired.
      If ((Temp2 And Changed2) And (Not _WC2)) Then
        Me.ChgFlg2 = True
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp15 And Changed15) And (Not _WC15)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = True
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp4 And Changed4) And (Not _WC4)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = True
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp3 And Changed3) And (Not _WC3)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = True
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp12 And Changed12) And (Not _WC12)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = True
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp9 And Changed9) And (Not _WC9)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = True
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp13 And Changed13) And (Not _WC13)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = True
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp17 And Changed17) And (Not _WC17)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = True
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp14 And Changed14) And (Not _WC14)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = True
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp16 And Changed16) And (Not _WC16)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = True
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp8 And Changed8) And (Not _WC8)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = True
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp7 And Changed7) And (Not _WC7)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = True
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp6 And Changed6) And (Not _WC6)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = True
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp5 And Changed5) And (Not _WC5)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = True
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp11 And Changed11) And (Not _WC11)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = True
        Me.ChgFlg1 = False
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp1 And Changed1) And (Not _WC1)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = True
        Me.ChgFlg10 = False
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
      If ((Temp10 And Changed10) And (Not _WC10)) Then
        Me.ChgFlg2 = False
        Me.ChgFlg15 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
        Me.ChgFlg12 = False
        Me.ChgFlg9 = False
        Me.ChgFlg13 = False
        Me.ChgFlg17 = False
        Me.ChgFlg14 = False
        Me.ChgFlg16 = False
        Me.ChgFlg8 = False
        Me.ChgFlg7 = False
        Me.ChgFlg6 = False
        Me.ChgFlg5 = False
        Me.ChgFlg11 = False
        Me.ChgFlg1 = False
        Me.ChgFlg10 = True
        OperatedStates = ""
        RtsRunToCompletion(bInfiniteLoopDummy, True)
      End If
    Loop
    ' Flags are left False between steps. They are recomputed at the start of the next
    ' RunChangeEvents, and outside it SenseTrigger ignores them anyway.
    Me.ChgFlg2 = False
    Me.ChgFlg15 = False
    Me.ChgFlg4 = False
    Me.ChgFlg3 = False
    Me.ChgFlg12 = False
    Me.ChgFlg9 = False
    Me.ChgFlg13 = False
    Me.ChgFlg17 = False
    Me.ChgFlg14 = False
    Me.ChgFlg16 = False
    Me.ChgFlg8 = False
    Me.ChgFlg7 = False
    Me.ChgFlg6 = False
    Me.ChgFlg5 = False
    Me.ChgFlg11 = False
    Me.ChgFlg1 = False
    Me.ChgFlg10 = False
  End Sub

  ''' <summary>
  ''' True only during a change pass (ChangeEventActive), when ThisState has not been entered or
  ''' exited yet in this pass, and the flag is set. Example: with ChgFlg2 set but OPERATING's id
  ''' already in OperatedStates, the result is False.
  ''' </summary>
  Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
    SenseTrigger = False
    If (ChangeEventActive) Then
      If Not (OperatedStates.Contains(ThisState & "|")) Then
        If (ExprValue) Then
          SenseTrigger = True
        End If
      End If
    End If
  End Function

  ''' <summary>
  ''' Rising-edge test: (True, False) gives True; (True, True), (False, True) and (False, False)
  ''' give False.
  ''' </summary>
  Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
    EvalTrigger = False
    If ExprValue And Not LastExprValue Then
      EvalTrigger = True
    End If
  End Function

  ''' <summary>
  ''' VB's Or does not short-circuit, so every port's Decrement runs on each call, even after an
  ''' earlier port has returned True.
  ''' </summary>
  Public Function DecrementInPorts() As Boolean
    DecrementInPorts = False
    DecrementInPorts = DecrementInPorts Or Me.d10in_Fillinglevel.Decrement
    DecrementInPorts = DecrementInPorts Or Me.d13in_Able_To_Be_Forced_To_Clear.Decrement
    DecrementInPorts = DecrementInPorts Or Me.d18in_Perform_FC_P_Or_FC_P_A.Decrement
    DecrementInPorts = DecrementInPorts Or Me.d19in_Process_State.Decrement
    DecrementInPorts = DecrementInPorts Or Me.d50in_PDI_Connection_State.Decrement
    DecrementInPorts = DecrementInPorts Or Me.d9in_Occupancy_Status.Decrement
    DecrementInPorts = DecrementInPorts Or Me.p6in.Decrement
    DecrementInPorts = DecrementInPorts Or Me.p7in.Decrement
    DecrementInPorts = DecrementInPorts Or Me.p86in.Decrement
    DecrementInPorts = DecrementInPorts Or Me.p87in.Decrement
  End Function

  ''' <summary>
  ''' Applies the same mask setting to the ten ports that DecrementInPorts decrements. The output
  ''' port and p3inout are not touched.
  ''' </summary>
  Public Sub MaskInPorts(ByVal What As Boolean)
    Me.d10in_Fillinglevel.Mask(What)
    Me.d13in_Able_To_Be_Forced_To_Clear.Mask(What)
    Me.d18in_Perform_FC_P_Or_FC_P_A.Mask(What)
    Me.d19in_Process_State.Mask(What)
    Me.d50in_PDI_Connection_State.Mask(What)
    Me.d9in_Occupancy_Status.Mask(What)
    Me.p6in.Mask(What)
    Me.p7in.Mask(What)
    Me.p86in.Mask(What)
    Me.p87in.Mask(What)
  End Sub

  Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
    Return TheQueue
  End Function

  ''' <summary>
  ''' Decodes queued messages by numeric id and calls the matching public handler, which takes
  ''' RtsBusy itself.
  ''' </summary>
  Protected Class F_SCI_TDS_Report_TVPSSMQueue
    Inherits SMQueue
    Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
      Dim me1 As F_SCI_TDS_Report_TVPS = CType(Target, F_SCI_TDS_Report_TVPS)
      ' Stored on the target before the handler runs, so the handler and anything it sends can see
      ' who sent the message.
      me1.Sender = Msg.GetSender()
      Dim MsgID As Integer = Msg.GetId()
      ' Ids 43, 49, 17, 36, 52 and 5 map to Change_Trigger, Execute_UFL, Reason_FC_P_A_failed,
      ' Reason_FC_P_failed, Report_Command_Rejected and Start_Status_Report. Any other id falls
      ' through with no effect.
      Select Case MsgID
        Case 43
          Dim Msg_buf As Change_Trigger = CType(Msg, Change_Trigger)
          me1.RtsChange_Trigger(Msg_buf.ReportedChangeTrigger)
        Case 49
          Dim Msg_buf As Execute_UFL = CType(Msg, Execute_UFL)
          me1.RtsExecute_UFL()
        Case 17
          Dim Msg_buf As Reason_FC_P_A_failed = CType(Msg, Reason_FC_P_A_failed)
          me1.RtsReason_FC_P_A_failed(Msg_buf.ReportedReasonForFailure)
        Case 36
          Dim Msg_buf As Reason_FC_P_failed = CType(Msg, Reason_FC_P_failed)
          me1.RtsReason_FC_P_failed(Msg_buf.ReportedReasonForFailure)
        Case 52
          Dim Msg_buf As Report_Command_Rejected = CType(Msg, Report_Command_Rejected)
          me1.RtsReport_Command_Rejected(Msg_buf.ReportedReasonForRejection)
        Case 5
          Dim Msg_buf As Start_Status_Report = CType(Msg, Start_Status_Report)
          me1.RtsStart_Status_Report()
      End Select
    End Sub
  End Class

  ''' <summary>
  ''' Members take values 0, 1, 2 in order, and each NotIn member is last. A field never set by
  ''' SMGInitialize therefore reads as the first state, not as NotIn.
  ''' </summary>
  Public Enum RtsF_SCI_TDS_Report_TVPS_States As Integer
    RtsF_SCI_TDS_Report_TVPS_States_REPORT_TVPS_MESSAGES
    RtsF_SCI_TDS_Report_TVPS_States_WAITING
    RtsF_SCI_TDS_Report_TVPS_States_NotIn_F_SCI_TDS_Report_TVPS
  End Enum

  Public Enum RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States As Integer
    RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_OPERATING
    RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_TECHNICAL_DISTRUBED
    RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_PERFORM_FC_P_OR_FC_P_A
    RtsF_SCI_TDS_Report_TVPSOCCUPANCY_STATUS_States_NotIn_OCCUPANCY_STATUS
  End Enum

  Public Enum RtsF_SCI_TDS_Report_TVPSOPERATING_States As Integer
    RtsF_SCI_TDS_Report_TVPSOPERATING_States_VACANT
    RtsF_SCI_TDS_Report_TVPSOPERATING_States_DISTURBED
    RtsF_SCI_TDS_Report_TVPSOPERATING_States_OCCUPIED
    RtsF_SCI_TDS_Report_TVPSOPERATING_States_NotIn_OPERATING
  End Enum

  Public Enum RtsF_SCI_TDS_Report_TVPSDISTURBED_States As Integer
    RtsF_SCI_TDS_Report_TVPSDISTURBED_States_ABLE_TO_BE_FORCED_TO_CLEAR
    RtsF_SCI_TDS_Report_TVPSDISTURBED_States_UNABLE_TO_BE_FOCDED_TO_CLEAR
    RtsF_SCI_TDS_Report_TVPSDISTURBED_States_NotIn_DISTURBED
  End Enum

  Public Enum RtsF_SCI_TDS_Report_TVPSOCCUPIED_States As Integer
    RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_ABLE_TO_BE_FORCED_TO_CLEAR_1
    RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_UNABLE_TO_BE_FORCED_TO_CLEAR
    RtsF_SCI_TDS_Report_TVPSOCCUPIED_States_NotIn_OCCUPIED
  End Enum

  Public Enum RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States As Integer
    RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN
    RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED
    RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT
    RtsF_SCI_TDS_Report_TVPSPERFORM_FC_P_OR_FC_P_A_States_NotIn_PERFORM_FC_P_OR_FC_P_A
  End Enum

  ''' <summary>
  ''' REPORTING is value 0. A new instance thus appears to be REPORTING until SMGInitialize resets
  ''' it.
  ''' </summary>
  Public Enum RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States As Integer
    RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_REPORTING
    RtsF_SCI_TDS_Report_TVPSREPORT_ADDITIONAL_MESSAGES_States_NotIn_REPORT_ADDITIONAL_MESSAGES
  End Enum
  
End Class
End Namespace

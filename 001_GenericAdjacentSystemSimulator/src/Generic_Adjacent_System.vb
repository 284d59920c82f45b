Imports System.ComponentModel
Imports SMSupport
Imports SMSupport.RtsBase
Imports SimSupport
Imports SimSupport.SimPrimitives
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Interface_Types
Imports EULYNX_Profile.Port_Types

''' <summary>
''' The Sec-side adjacent-system connection machine has three levels. The outer level is
''' REQUESTED_NO_SCP, READY_FOR_PDI or ACTIVE. ACTIVE is ESTABLISHING or ESTABLISHED, and
''' ESTABLISHING is the version check and status exchange. Queued messages drive most steps. Pulse
''' inputs, which act through rising edges, move the SCP, error and Prim status completion steps.
''' The current leaf state is published on D50 and the last close reason on d60.
''' </summary>
<ToolboxItem(False)> _
Public Class S_SCI_Adj_Sec
  Implements SMQueued


  ''' <summary>
  ''' The first member of each state enum is 0, so until SMGInitialize runs these fields read as
  ''' ACTIVE, ESTABLISHING and READY_FOR_INITIALISATION. SMGInitialize must run before any step or
  ''' message.
  ''' </summary>
  Private  RtsCurrent_S_SCI_Adj_Sec As RtsS_SCI_Adj_Sec_States
  Private  RtsCurrent_ACTIVE As RtsS_SCI_Adj_SecACTIVE_States
  Private  RtsCurrent_ESTABLISHING As RtsS_SCI_Adj_SecESTABLISHING_States
  Private  RtsBusy As SMSupport.RtsSemaphore


  
  
  ''' <summary>
  ''' ChgFlgN is the rising edge of trigger N found in this pass, and ChgFlgLastN is the input value
  ''' at the end of the previous pass. Trigger numbers: 1 and 6 for T10in, 2 for T20in, 3 for T21in,
  ''' 4 for T22in, 5 for T25in, and 7 for T5in.
  ''' </summary>
  Private ChgFlgLast3 As Boolean
  Private ChgFlg3 As Boolean
  
  
  Private ChgFlgLast5 As Boolean
  Private ChgFlg5 As Boolean
  
  
  Private ChgFlgLast7 As Boolean
  Private ChgFlg7 As Boolean
  
  
  Private ChgFlgLast1 As Boolean
  Private ChgFlg1 As Boolean
  
  
  Private ChgFlgLast6 As Boolean
  Private ChgFlg6 As Boolean
  
  
  Private ChgFlgLast4 As Boolean
  Private ChgFlg4 As Boolean
  
  
  Private ChgFlgLast2 As Boolean
  Private ChgFlg2 As Boolean
  
  
  Private Const TickDivider As Single = 0.05
  Private CurrentTime As Time
  ''' <summary>
  ''' IDs of states entered or exited in the current change-event pass, each followed by "|". It is
  ''' reset at the start of the pass and before each masked re-evaluation.
  ''' </summary>
  Private OperatedStates As String = ""
  Private SMStarted As Boolean
    

  Protected Sender As Object
  Private TheQueue As New S_SCI_Adj_SecSMQueue

  Private WithEvents SimCore As SySimFWK.OSimDeviceCore

    Protected T5in_SCP_Connection_Established As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected T10in_SCP_Connection_Terminated As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected T25in_Prim_Status_Report_Complete As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected D3in_Con_PDI_Version As SySimFWK.OInputPort(Of System.String)
    Protected D4in_Con_Checksum_Data As SySimFWK.OInputPort(Of System.String)
    Protected T11out_PDI_Connection_Established As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    Protected D50out_PDI_Connection_State As SySimFWK.OOutputPort(Of System.String)
    Protected T22in_Content_Telegram_Error As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected T20in_Protocol_Error As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected T21in_Formal_Telegram_Error As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected T17out_PDI_Connection_Closed As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    Protected T27out_Check_Prim_Status As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    ''' <summary>
    ''' It holds the D3 value latched at start-up until the first Cd_PDI_Version_Check, and the
    ''' requested version after that.
    ''' </summary>
    Private Mem_PDI_Version As String

    Protected P1inout As SySimFWK.OInputOutputPort(Of PDI_GEN_ADJ)
    Protected p2inout As SySimFWK.OInputOutputPort(Of SCI_AdjS_Sec_Specific)

    Protected d60_PDI_Close_Reason As SySimFWK.OOutputPort(Of System.String)

  ''' <summary>
  ''' Takes the version check baseline from D3 at start-up. It is called only from the initial
  ''' transition.
  ''' </summary>
  Public Sub cOp1_init()
    Mem_PDI_Version = D3in_Con_PDI_Version.GetLatchedValue()
  End Sub

  ''' <summary>
  ''' Performs at most one transition and reports whether it did, so callers loop until RetValue is
  ''' False. The tests run in a fixed order, and the first match wins. CHECKING_PRIM_STATUS
  ''' completion is checked first. Within ACTIVE, SCP termination is checked before the protocol,
  ''' formal and content errors. If termination and an error rise together, the machine goes to
  ''' REQUESTED_NO_SCP, and no Msg_Reset_PDI or close reason is sent for the error.
  ''' </summary>
  Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)

    Dim StateId As String = Nothing

    If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_CHECKING_PRIM_STATUS Then
      StateId = "226a418d-c59e-4fee-8d31-ed65f0be2b2f"
      If SenseTrigger(ChgFlg5, ChangeEventsActive, StateId) Then
        RtsExit_ESTABLISHING()
        ' Exit runs before the transition actions and entry, so Msg_Initialisation_Completed
        ' reaches P1inout before ESTABLISHED sends PDI_Connection_Established on p2inout. Only
        ' RtsCurrent_ESTABLISHING and RtsCurrent_ACTIVE change. The outer state stays ACTIVE.
        RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "2fbe6f48-a2b9-4400-99aa-1d956d36b653", 0, NullString)
        Me.P1inout.SendEvent(New Msg_Initialisation_Completed)
        RtsEnter_ESTABLISHED()
        RetValue = True
        Exit Sub
      End If
    End If

    If RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_ACTIVE Then
      StateId = "5b8e2448-e45f-4576-ba7f-3c27a755c46e"
      ' ChgFlg1 and ChgFlg6 are both driven by T10in with separate but identical edge memories.
      ' Flag 1 serves ACTIVE and flag 6 serves READY_FOR_PDI.
      If SenseTrigger(ChgFlg1, ChangeEventsActive, StateId) Then
        RtsExit_ACTIVE()
        RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "aa03ae84-22ef-4326-a682-297952609568", 0, NullString)
        ' Termination returns to REQUESTED_NO_SCP, not READY_FOR_PDI, and writes no close reason.
        ' A new SCP connection edge on T5in is needed to move on.
        RtsEnter_REQUESTED_NO_SCP()
        RetValue = True
        Exit Sub
      End If
    End If

    If RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_ACTIVE Then
      StateId = "5b8e2448-e45f-4576-ba7f-3c27a755c46e"
      If SenseTrigger(ChgFlg2, ChangeEventsActive, StateId) Then
        RtsExit_ACTIVE()
        RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "e093bed9-8cab-427b-a89f-e7de7191b7ce", 0, NullString)
        ' Errors reported on the Sec side reset the PDI link on P1inout. Closures requested
        ' through Cd_Close_PDI do not send a reset.
        Me.P1inout.SendEvent(New Msg_Reset_PDI(ResetReason.ProtocolError))
        ' The close reason is written before READY_FOR_PDI is entered, so D50 changes only after
        ' d60 already holds the reason. No path in this class clears d60, so it keeps the last
        ' reason through later reconnects.
        d60_PDI_Close_Reason.SetValue("Sec Protocol Error")
        RtsEnter_READY_FOR_PDI()
        RetValue = True
        Exit Sub
      End If
    End If

    If RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_ACTIVE Then
      StateId = "5b8e2448-e45f-4576-ba7f-3c27a755c46e"
      If SenseTrigger(ChgFlg3, ChangeEventsActive, StateId) Then
        RtsExit_ACTIVE()
        RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "850ea5ba-453d-4601-8db4-994fca927460", 0, NullString)
        Me.P1inout.SendEvent(New Msg_Reset_PDI(ResetReason.FormalTelegramError))
        d60_PDI_Close_Reason.SetValue("Sec Formal Telegram Error")
        RtsEnter_READY_FOR_PDI()
        RetValue = True
        Exit Sub
      End If
    End If

    If RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_ACTIVE Then
      StateId = "5b8e2448-e45f-4576-ba7f-3c27a755c46e"
      If SenseTrigger(ChgFlg4, ChangeEventsActive, StateId) Then
        RtsExit_ACTIVE()
        RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "4856af34-bda2-42e8-96ca-cb6ddb8906de", 0, NullString)
        Me.P1inout.SendEvent(New Msg_Reset_PDI(ResetReason.ContentTelegramError))
        d60_PDI_Close_Reason.SetValue("Sec Content Telegram Error")
        RtsEnter_READY_FOR_PDI()
        RetValue = True
        Exit Sub
      End If
    End If

    ' This initial transition does not depend on change flags. It is the only one that can fire
    ' when ChangeEventsActive is False, that is, from the message wrappers and the start-up loop.
    If RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_NotIn_S_SCI_Adj_Sec Then
      StateId = "084016d9-b60f-400c-83f9-c6e20d1052d2"
      RtsNotify(Me, NotifyEnum.Notify_EnterState, "084016d9-b60f-400c-83f9-c6e20d1052d2", 0, NullString)
      RtsNotify(Me, NotifyEnum.Notify_ExitState, "084016d9-b60f-400c-83f9-c6e20d1052d2", 0, NullString)
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "5e2283b6-13c9-477b-9742-2dced4b04c8c", 0, NullString)
      cOp1_init()
      RtsEnter_REQUESTED_NO_SCP()
      RetValue = True
      Exit Sub
    End If

    ' Leaving READY_FOR_PDI normally takes a Cd_PDI_Version_Check message. Only SCP termination
    ' takes it back to REQUESTED_NO_SCP through a change edge.
    If RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_READY_FOR_PDI Then
      StateId = "99417260-09f5-465e-94db-d14b68767353"
      If SenseTrigger(ChgFlg6, ChangeEventsActive, StateId) Then
        RtsExit_READY_FOR_PDI()
        RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "efc1b954-d37a-4cc3-859e-1ca08b3eeea6", 0, NullString)
        RtsEnter_REQUESTED_NO_SCP()
        RetValue = True
        Exit Sub
      End If
    End If

    If RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_REQUESTED_NO_SCP Then
      StateId = "ec2a87fb-fc8d-4bca-a30e-ce2f0080a43f"
      ' A rising edge of T5in is needed. If the input is already high when REQUESTED_NO_SCP is
      ' entered, the machine stays there until the input drops and rises again.
      If SenseTrigger(ChgFlg7, ChangeEventsActive, StateId) Then
        RtsExit_REQUESTED_NO_SCP()
        RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "d04a6a95-7c21-4c52-90b8-f1fb7447bd9a", 0, NullString)
        RtsEnter_READY_FOR_PDI()
        RetValue = True
        Exit Sub
      End If
    End If

    ' No transition applies in the current state with the current flags.
    RetValue = False
  End Sub

  ''' <summary>
  ''' It puts all three state levels outside the machine under RtsBusy. The first transition into
  ''' REQUESTED_NO_SCP happens in the first SMQueueStep, not here.
  ''' </summary>
  Public Sub SMGInitialize(Optional SingleStep As Boolean = false)
      
      SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
      SimInitialize()
      CurrentTime = New Time
      
      
      
      
      
    ' Registers this instance with the runtime before any state is set. This lets the attribute
    ' callbacks read and write the state fields.
    RtsNotifySynchronous(Me, NotifyEnum.Synchronous_Instance_Creation, "d837aab6-d424-4eb7-ae3f-5961370a9eb6", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

    RtsCreateSemaphore(RtsBusy)
    RtsLock(RtsBusy)
    RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_NotIn_S_SCI_Adj_Sec
    RtsCurrent_ACTIVE = RtsS_SCI_Adj_SecACTIVE_States.RtsS_SCI_Adj_SecACTIVE_States_NotIn_ACTIVE
    RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_NotIn_ESTABLISHING
    RtsUnlock(RtsBusy)
    
  End Sub

  Public Sub SMGTerminate()
    RtsUnregister(Me)

  End Sub
    
    
  ''' <summary>
  ''' Entering the composite states ACTIVE and ESTABLISHING does not write D50. It goes directly
  ''' from READY_FOR_PDI to the first leaf state entered.
  ''' </summary>
  Private Sub RtsEnter_ACTIVE()

    ' IDs are stored with a "|" terminator and only once, so SenseTrigger can look them up with
    ' the same terminator.
    If Not InStr(OperatedStates, "5b8e2448-e45f-4576-ba7f-3c27a755c46e|") > 0 Then
      OperatedStates = OperatedStates & "5b8e2448-e45f-4576-ba7f-3c27a755c46e|"
    End If
    
    RtsNotify(Me, NotifyEnum.Notify_EnterState, "5b8e2448-e45f-4576-ba7f-3c27a755c46e", 0, NullString)
    SimCore.EnterState("5b8e2448-e45f-4576-ba7f-3c27a755c46e", "ACTIVE")
    RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_ACTIVE
    
  End Sub

  Private Sub RtsEnter_READY_FOR_PDI()

    If Not InStr(OperatedStates, "99417260-09f5-465e-94db-d14b68767353|") > 0 Then
      OperatedStates = OperatedStates & "99417260-09f5-465e-94db-d14b68767353|"
    End If
    
    RtsNotify(Me, NotifyEnum.Notify_EnterState, "99417260-09f5-465e-94db-d14b68767353", 0, NullString)
    SimCore.EnterState("99417260-09f5-465e-94db-d14b68767353", "READY_FOR_PDI")
    RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_READY_FOR_PDI
    D50out_PDI_Connection_State.SetValue("READY_FOR_PDI")
    
  End Sub

  Private Sub RtsEnter_REQUESTED_NO_SCP()

    If Not InStr(OperatedStates, "ec2a87fb-fc8d-4bca-a30e-ce2f0080a43f|") > 0 Then
      OperatedStates = OperatedStates & "ec2a87fb-fc8d-4bca-a30e-ce2f0080a43f|"
    End If
    
    RtsNotify(Me, NotifyEnum.Notify_EnterState, "ec2a87fb-fc8d-4bca-a30e-ce2f0080a43f", 0, NullString)
    SimCore.EnterState("ec2a87fb-fc8d-4bca-a30e-ce2f0080a43f", "REQUESTED_NO_SCP")
    RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_REQUESTED_NO_SCP
    D50out_PDI_Connection_State.SetValue("REQUESTED_NO_SCP")
    
  End Sub

  Private Sub RtsEnter_ESTABLISHING()

    If Not InStr(OperatedStates, "3f910df3-bc7c-4861-a545-bc8ebbb069f6|") > 0 Then
      OperatedStates = OperatedStates & "3f910df3-bc7c-4861-a545-bc8ebbb069f6|"
    End If
    
    RtsNotify(Me, NotifyEnum.Notify_EnterState, "3f910df3-bc7c-4861-a545-bc8ebbb069f6", 0, NullString)
    SimCore.EnterState("3f910df3-bc7c-4861-a545-bc8ebbb069f6", "ACTIVE::ESTABLISHING")
    RtsCurrent_ACTIVE = RtsS_SCI_Adj_SecACTIVE_States.RtsS_SCI_Adj_SecACTIVE_States_ESTABLISHING
    
  End Sub

  Private Sub RtsEnter_ESTABLISHED()

    If Not InStr(OperatedStates, "612d40dd-0432-4f1a-8ab7-2904a322ceb7|") > 0 Then
      OperatedStates = OperatedStates & "612d40dd-0432-4f1a-8ab7-2904a322ceb7|"
    End If
    
    RtsNotify(Me, NotifyEnum.Notify_EnterState, "612d40dd-0432-4f1a-8ab7-2904a322ceb7", 0, NullString)
    SimCore.EnterState("612d40dd-0432-4f1a-8ab7-2904a322ceb7", "ACTIVE::ESTABLISHED")
    RtsCurrent_ACTIVE = RtsS_SCI_Adj_SecACTIVE_States.RtsS_SCI_Adj_SecACTIVE_States_ESTABLISHED
    D50out_PDI_Connection_State.SetValue("ESTABLISHED")
    ' PDI_Connection_Established is sent and T11out pulses on every entry into ESTABLISHED, after
    ' D50 shows ESTABLISHED.
    Me.p2inout.SendEvent(New PDI_Connection_Established)
    T11out_PDI_Connection_Established.SetValue(True)

  End Sub

  Private Sub RtsEnter_READY_FOR_INITIALISATION()

    If Not InStr(OperatedStates, "78348304-aca8-4183-9fd2-d03072e5acce|") > 0 Then
      OperatedStates = OperatedStates & "78348304-aca8-4183-9fd2-d03072e5acce|"
    End If
    
    RtsNotify(Me, NotifyEnum.Notify_EnterState, "78348304-aca8-4183-9fd2-d03072e5acce", 0, NullString)
    SimCore.EnterState("78348304-aca8-4183-9fd2-d03072e5acce", "ACTIVE::ESTABLISHING::READY_FOR_INITIALISATION")
    RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_READY_FOR_INITIALISATION
    D50out_PDI_Connection_State.SetValue("READY_FOR_INITIALISATION")
    
  End Sub

  Private Sub RtsEnter_SENDING_SEC_STATUS()

    If Not InStr(OperatedStates, "be42b7d3-a7d3-48c4-bf4e-eb30b57ef1c0|") > 0 Then
      OperatedStates = OperatedStates & "be42b7d3-a7d3-48c4-bf4e-eb30b57ef1c0|"
    End If
    
    RtsNotify(Me, NotifyEnum.Notify_EnterState, "be42b7d3-a7d3-48c4-bf4e-eb30b57ef1c0", 0, NullString)
    SimCore.EnterState("be42b7d3-a7d3-48c4-bf4e-eb30b57ef1c0", "ACTIVE::ESTABLISHING::SENDING_SEC_STATUS")
    RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_SENDING_SEC_STATUS
    D50out_PDI_Connection_State.SetValue("SENDING_SEC_STATUS")
    ' Entering SENDING_SEC_STATUS asks p2inout to start the Sec status report. Event ID 2 then
    ' moves on to RECEIVING_PRIM_STATUS.
    Me.p2inout.SendEvent(New Start_Sec_Status_Report)
    
  End Sub

  Private Sub RtsEnter_VERSION_UNEQUAL()

    If Not InStr(OperatedStates, "2b6c1fd2-080b-4e7c-938a-a4b348244ead|") > 0 Then
      OperatedStates = OperatedStates & "2b6c1fd2-080b-4e7c-938a-a4b348244ead|"
    End If
    
    RtsNotify(Me, NotifyEnum.Notify_EnterState, "2b6c1fd2-080b-4e7c-938a-a4b348244ead", 0, NullString)
    SimCore.EnterState("2b6c1fd2-080b-4e7c-938a-a4b348244ead", "ACTIVE::ESTABLISHING::VERSION_UNEQUAL")
    RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_VERSION_UNEQUAL
    D50out_PDI_Connection_State.SetValue("VERSION_UNEQUAL")
    
  End Sub

  Private Sub RtsEnter_RECEIVING_PRIM_STATUS()

    If Not InStr(OperatedStates, "18dd4cfa-b5a2-4f97-8532-e89e437c0c99|") > 0 Then
      OperatedStates = OperatedStates & "18dd4cfa-b5a2-4f97-8532-e89e437c0c99|"
    End If
    
    RtsNotify(Me, NotifyEnum.Notify_EnterState, "18dd4cfa-b5a2-4f97-8532-e89e437c0c99", 0, NullString)
    SimCore.EnterState("18dd4cfa-b5a2-4f97-8532-e89e437c0c99", "ACTIVE::ESTABLISHING::RECEIVING_PRIM_STATUS")
    RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_RECEIVING_PRIM_STATUS
    D50out_PDI_Connection_State.SetValue("RECEIVING_PRIM_STATUS")
    ' Entering RECEIVING_PRIM_STATUS immediately reports on P1inout that the Sec status report is
    ' complete. The machine then waits for event ID 13 to go on to CHECKING_PRIM_STATUS.
    Me.P1inout.SendEvent(New Msg_Status_Report_Completed)
    
  End Sub

  Private Sub RtsEnter_CHECKING_PRIM_STATUS()

    If Not InStr(OperatedStates, "226a418d-c59e-4fee-8d31-ed65f0be2b2f|") > 0 Then
      OperatedStates = OperatedStates & "226a418d-c59e-4fee-8d31-ed65f0be2b2f|"
    End If
    
    RtsNotify(Me, NotifyEnum.Notify_EnterState, "226a418d-c59e-4fee-8d31-ed65f0be2b2f", 0, NullString)
    SimCore.EnterState("226a418d-c59e-4fee-8d31-ed65f0be2b2f", "ACTIVE::ESTABLISHING::CHECKING_PRIM_STATUS")
    RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_CHECKING_PRIM_STATUS
    D50out_PDI_Connection_State.SetValue("CHECKING_PRIM_STATUS")
    ' T27out is raised on entry to CHECKING_PRIM_STATUS. The machine then waits for a rising edge
    ' on T25in, tested in RtsRunToCompletion, to reach ESTABLISHED.
    T27out_Check_Prim_Status.SetValue(True)
    
  End Sub

''' <summary>
''' It does nothing unless the outer state is ACTIVE. It notifies ACTIVE's exit before its substates
''' are left, then clears the substates. RtsCurrent_S_SCI_Adj_Sec is not changed here. It keeps
''' reading ACTIVE until the next Enter sets it.
''' </summary>
Private Sub RtsExit_ACTIVE()

  Select Case RtsCurrent_S_SCI_Adj_Sec
    Case RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_ACTIVE
      RtsNotify(Me, NotifyEnum.Notify_ExitState, "5b8e2448-e45f-4576-ba7f-3c27a755c46e", 0, NullString)
      RtsExitSSOf_ACTIVE()
  End Select

End Sub
Private Sub RtsExit_READY_FOR_PDI()

  Select Case RtsCurrent_S_SCI_Adj_Sec
    Case RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_READY_FOR_PDI
      RtsNotify(Me, NotifyEnum.Notify_ExitState, "99417260-09f5-465e-94db-d14b68767353", 0, NullString)
      RtsExitSSOf_READY_FOR_PDI()
  End Select

End Sub
Private Sub RtsExit_REQUESTED_NO_SCP()

  Select Case RtsCurrent_S_SCI_Adj_Sec
    Case RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_REQUESTED_NO_SCP
      RtsNotify(Me, NotifyEnum.Notify_ExitState, "ec2a87fb-fc8d-4bca-a30e-ce2f0080a43f", 0, NullString)
      RtsExitSSOf_REQUESTED_NO_SCP()
  End Select

End Sub
Private Sub RtsExit_ESTABLISHING()

  Select Case RtsCurrent_ACTIVE
    Case RtsS_SCI_Adj_SecACTIVE_States.RtsS_SCI_Adj_SecACTIVE_States_ESTABLISHING
      RtsNotify(Me, NotifyEnum.Notify_ExitState, "3f910df3-bc7c-4861-a545-bc8ebbb069f6", 0, NullString)
      RtsExitSSOf_ESTABLISHING()
  End Select

End Sub
''' <summary>
''' Every exit from ESTABLISHED, whatever the cause, tells p2inout the connection is closed. Leaving
''' ACTIVE from ESTABLISHING sends no such message.
''' </summary>
Private Sub RtsExit_ESTABLISHED()

  Select Case RtsCurrent_ACTIVE
    Case RtsS_SCI_Adj_SecACTIVE_States.RtsS_SCI_Adj_SecACTIVE_States_ESTABLISHED
      RtsNotify(Me, NotifyEnum.Notify_ExitState, "612d40dd-0432-4f1a-8ab7-2904a322ceb7", 0, NullString)
      RtsExitSSOf_ESTABLISHED()
      ' This is sent, and T17out pulses, after the exit notification and bookkeeping, and before
      ' the outer transition's actions and the next state's entry.
      Me.p2inout.SendEvent(New PDI_Connection_Closed)
      T17out_PDI_Connection_Closed.SetValue(True)
  End Select

End Sub
Private Sub RtsExit_READY_FOR_INITIALISATION()

  Select Case RtsCurrent_ESTABLISHING
    Case RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_READY_FOR_INITIALISATION
      RtsNotify(Me, NotifyEnum.Notify_ExitState, "78348304-aca8-4183-9fd2-d03072e5acce", 0, NullString)
      RtsExitSSOf_READY_FOR_INITIALISATION()
  End Select

End Sub
Private Sub RtsExit_SENDING_SEC_STATUS()

  Select Case RtsCurrent_ESTABLISHING
    Case RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_SENDING_SEC_STATUS
      RtsNotify(Me, NotifyEnum.Notify_ExitState, "be42b7d3-a7d3-48c4-bf4e-eb30b57ef1c0", 0, NullString)
      RtsExitSSOf_SENDING_SEC_STATUS()
  End Select

End Sub
Private Sub RtsExit_VERSION_UNEQUAL()

  Select Case RtsCurrent_ESTABLISHING
    Case RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_VERSION_UNEQUAL
      RtsNotify(Me, NotifyEnum.Notify_ExitState, "2b6c1fd2-080b-4e7c-938a-a4b348244ead", 0, NullString)
      RtsExitSSOf_VERSION_UNEQUAL()
  End Select

End Sub
Private Sub RtsExit_RECEIVING_PRIM_STATUS()

  Select Case RtsCurrent_ESTABLISHING
    Case RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_RECEIVING_PRIM_STATUS
      RtsNotify(Me, NotifyEnum.Notify_ExitState, "18dd4cfa-b5a2-4f97-8532-e89e437c0c99", 0, NullString)
      RtsExitSSOf_RECEIVING_PRIM_STATUS()
  End Select

End Sub
Private Sub RtsExit_CHECKING_PRIM_STATUS()

  Select Case RtsCurrent_ESTABLISHING
    Case RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_CHECKING_PRIM_STATUS
      RtsNotify(Me, NotifyEnum.Notify_ExitState, "226a418d-c59e-4fee-8d31-ed65f0be2b2f", 0, NullString)
      RtsExitSSOf_CHECKING_PRIM_STATUS()
  End Select

End Sub
  ''' <summary>
  ''' Entry into ACTIVE always goes through ESTABLISHING. ACTIVE is never entered directly into
  ''' ESTABLISHED.
  ''' </summary>
  Private Sub RtsDefault_ACTIVE()
    ' Transition from State Flow Diagram to 'Flow of Control'
    ' ---------------------------------------------------------
    '     [State Flow Diagram Arrow Data]
    '       State Flow Diagram::Generic Adjacent System::ACTIVE
    '     [SMSEditor External Link Type]
    '       Direct - State Flow Diagram
    '     [Other Transition Data]
    '       <clrLink font="Arial, 8, 0, 0, -11" relpt="[300,220]" ptcntrl="[149,-128]" ptcntrl="[93,-28]" outline="-1" fillcolor="-2147483639">ACTIVE</clrLink>
    ' ---------------------------------------------------------

    RtsNotify(Me, NotifyEnum.Notify_EnterState, "014496b3-91a3-47ad-9606-d62b81c82661", 0, NullString)
    RtsNotify(Me, NotifyEnum.Notify_ExitState, "014496b3-91a3-47ad-9606-d62b81c82661", 0, NullString)

    ' Flow of Control Default Transition 
    ' -----------------------------------
    '     [Destination Clip State ID]
    '       5b8e2448-e45f-4576-ba7f-3c27a755c46e
    '     [Action]
    '       <clrEnterState font="Arial, 8, 0, 0, -11" relpt="[56,46]" outline="0" fillcolor="32768">Establishing_PDI_Connection</clrEnterState><NL/>
    '       SendEvent
    '       <clrEnterState font="Arial, 8, 0, 0, -11" relpt="[56,97]" persistid="3" outline="0" fillcolor="32768">Establishing_PDI_Connection</clrEnterState> p2inout<NL/>
    ' -----------------------------------
    RtsEnter_ACTIVE()
    RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "5a52f4b9-c7f3-4652-959e-fa7d467f56bb", 0, NullString)
    ' Establishing_PDI_Connection is sent after ACTIVE is entered and before the version check
    ' runs, so p2inout sees it before any PDI version check message goes out.
    p2inout.SendEvent(New Establishing_PDI_Connection)
    RtsDefault_ESTABLISHING()
  End Sub
  
  ''' <summary>
  ''' The PDI version check is decided immediately on entering ESTABLISHING, within the same call as
  ''' the Cd_PDI_Version_Check event. The requested version stored in Mem_PDI_Version is compared
  ''' with the current D3 latch. The two branches below are complementary, so exactly one runs. For
  ''' example, "1" against "1" sends "match" and waits for initialisation, while "2" against "1"
  ''' sends "not match" and enters VERSION_UNEQUAL.
  ''' </summary>
  Private Sub RtsDefault_ESTABLISHING()
    ' Transition from State Flow Diagram to 'Flow of Control'
    ' ---------------------------------------------------------
    '     [State Flow Diagram Arrow Data]
    '       State Flow Diagram::Generic Adjacent System::ESTABLISHING
    '     [SMSEditor External Link Type]
    '       Direct - State Flow Diagram
    '     [Other Transition Data]
    '       <clrLink font="Arial, 8, 0, 0, -11" relpt="[0,0]" ptcntrl="[-32,-36]" ptcntrl="[-32,36]" outline="-1" fillcolor="-2147483639">ESTABLISHING</clrLink>
    ' ---------------------------------------------------------

    RtsNotify(Me, NotifyEnum.Notify_EnterState, "41725b2a-d7f9-498d-a85b-0636da3138c8", 0, NullString)
    RtsNotify(Me, NotifyEnum.Notify_ExitState, "41725b2a-d7f9-498d-a85b-0636da3138c8", 0, NullString)

    ' Flow of Control Default Transition 
    ' -----------------------------------
    '     [Destination Clip State ID]
    '       3f910df3-bc7c-4861-a545-bc8ebbb069f6
    ' -----------------------------------
    RtsEnter_ESTABLISHING()

    ' Transition from Flow of Control to ''
    ' ---------------------------------------------------------
    '     [State Flow Diagram Arrow Data]
    '       State Flow Diagram::ACTIVE::Establishing PDI Connection::No Transition Label::ESTABLISHING::Following to PDI version
    '     [SMSEditor External Link Type]
    '       Direct - State Flow Diagram
    '     [Other Transition Data]
    '       <clrLink font="Arial, 8, 0, 0, -11" relpt="[-133,19]" ptcntrl="[-40,-32]" ptcntrl="[-40,35]" outline="-1" fillcolor="-2147483639">No Transition Label</clrLink>
    '       PDI_Version = 'PDI_VERSION'
    ' ---------------------------------------------------------

    If Mem_PDI_Version = D3in_Con_PDI_Version.GetLatchedValue() Then

      ' ---------------------------------------------------------
      ' Condition for Transition from Flow of Control to ''
      '   [State Flow Diagram Arrow Data]
      '     State Flow Diagram::ACTIVE::Establishing PDI Connection::No Transition Label::ESTABLISHING::Following to PDI version
      '   [SMSEditor External Link Type]
      '     Direct - State Flow Diagram
      '   [Other Transition Data]
      '     <clrLink font="Arial, 8, 0, 0, -11" relpt="[-133,19]" ptcntrl="[-40,-32]" ptcntrl="[-40,35]" outline="-1" fillcolor="-2147483639">No Transition Label</clrLink>
      '           PDI_Version = 'PDI_VERSION'
      ' ---------------------------------------------------------
      
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "bd539a9b-3756-4b9f-9913-821598474d9b", 0, NullString)
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "31f07d05-635b-4ce6-bcec-872b32370753", 0, NullString)

      ' Flow of Control to 'Following to PDI version' 
      ' ---------------------------------------------------------
      '   [Destination Clip State ID]
      '     78348304-aca8-4183-9fd2-d03072e5acce
      '   [Action]
      '     <clrEnterState font="Arial, 8, 0, 0, -11" relpt="[135,-47]" outline="0" fillcolor="32768">Msg_PDI_Version_Check</clrEnterState><NL/>
      '     ('match', Con_Checksum_Data, Con_PDI_Version)
      '     <clrEnterState font="Arial, 8, 0, 0, -11" relpt="[175,-47]" persistid="5" outline="0" fillcolor="32768">Msg_PDI_Version_Check</clrEnterState> P1inout<NL/>
      ' ---------------------------------------------------------
      P1inout.SendEvent(New Msg_PDI_Version_Check("match", D4in_Con_Checksum_Data.GetLatchedValue(), D3in_Con_PDI_Version.GetLatchedValue()))
      ' From here, only Cd_Initialisation_Request moves on, to SENDING_SEC_STATUS.
      RtsEnter_READY_FOR_INITIALISATION()
    ElseIf Not Mem_PDI_Version = D3in_Con_PDI_Version.GetLatchedValue() Then


      ' ---------------------------------------------------------
      ' Condition for Transition from Flow of Control to ''
      '   [State Flow Diagram Arrow Data]
      '     State Flow Diagram::ACTIVE::Establishing PDI Connection::No Transition Label::ESTABLISHING::Following to PDI version
      '   [SMSEditor External Link Type]
      '     Direct - State Flow Diagram
      '   [Other Transition Data]
      '     <clrLink font="Arial, 8, 0, 0, -11" relpt="[-133,19]" ptcntrl="[-40,-32]" ptcntrl="[-40,35]" outline="-1" fillcolor="-2147483639">No Transition Label</clrLink>
      '       PDI_Version = ! 'PDI_VERSION'
      ' ---------------------------------------------------------
      
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "bd539a9b-3756-4b9f-9913-821598474d9b", 0, NullString)
      ' The message still carries the D3 latched version and checksum, not the requested version.
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "f8784ffa-4ab7-4e07-bcec-ddbaebabe87e", 0, NullString)

      ' Flow of Control to 'Version Unequal' 
      ' ---------------------------------------------------------
      '   [Destination Clip State ID]
      '     2b6c1fd2-080b-4e7c-938a-a4b348244ead
      '   [Action]
      '     <clrEnterState font="Arial, 8, 0, 0, -11" relpt="[190,-47]" outline="0" fillcolor="32768">Msg_PDI_Version_Check</clrEnterState><NL/>
      '     ('not match', Con_Checksum_Data, Con_PDI_Version)
      '     <clrEnterState font="Arial, 8, 0, 0, -11" relpt="[244,-47]" persistid="14" outline="0" fillcolor="32768">Msg_PDI_Version_Check</clrEnterState> P1inout<NL/>
      ' ---------------------------------------------------------
      P1inout.SendEvent(New Msg_PDI_Version_Check("not match", D4in_Con_Checksum_Data.GetLatchedValue(), D3in_Con_PDI_Version.GetLatchedValue()))
      ' VERSION_UNEQUAL has no transition of its own. The machine leaves it only through
      ' ACTIVE-level exits: SCP termination, the three error inputs or Cd_Close_PDI.
      RtsEnter_VERSION_UNEQUAL()
    End If
  End Sub

  
  Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As S_SCI_Adj_Sec)

  End Sub

  ''' <summary>
  ''' Unknown names leave Value unchanged and return 0. "$ClassID" and "$Model" report the same IDs
  ''' used in SMGInitialize.
  ''' </summary>
  Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As S_SCI_Adj_Sec)
    Dim TypeConversionReturnValue As Integer
    TypeConversionReturnValue = 0
    If Name = "RtsCurrent_S_SCI_Adj_Sec" Then
      TypeConversionReturnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_Adj_Sec, "RtsS_SCI_Adj_Sec_States")
    End If
    If Name = "RtsCurrent_ACTIVE" Then
      TypeConversionReturnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsS_SCI_Adj_SecACTIVE_States")
    End If
    If Name = "RtsCurrent_ESTABLISHING" Then
      TypeConversionReturnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsS_SCI_Adj_SecESTABLISHING_States")
    End If
    If Name = "RtsBusy" Then
      TypeConversionReturnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
    End If
    If Name = "RtsCurrent_S_SCI_Adj_Sec" Then
      TypeConversionReturnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_Adj_Sec, "RtsS_SCI_Adj_Sec_States")
    End If
    If Name = "RtsCurrent_ACTIVE" Then
      TypeConversionReturnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsS_SCI_Adj_SecACTIVE_States")
    End If
    If Name = "RtsCurrent_ESTABLISHING" Then
      TypeConversionReturnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsS_SCI_Adj_SecESTABLISHING_States")
    End If
    If Name = "RtsBusy" Then
      TypeConversionReturnValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
    End If
    If Name = "$ClassID" Then
      Value = "d837aab6-d424-4eb7-ae3f-5961370a9eb6"
    End If
    If Name = "$Model" Then
      Value="72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
    End If
    ' The leading count must equal the number of "|" separated names that follow, eight here.
    If Name = "$AttributeNames" Then
      Value = "8" & _
              "|RtsCurrent_S_SCI_Adj_Sec" & _
              "|RtsCurrent_ACTIVE" & _
              "|RtsCurrent_ESTABLISHING" & _
              "|RtsBusy" & _
              "|RtsCurrent_S_SCI_Adj_Sec" & _
              "|RtsCurrent_ACTIVE" & _
              "|RtsCurrent_ESTABLISHING" & _
              "|RtsBusy"
    End If
    RetValue = TypeConversionReturnValue
  End Sub

  Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_Adj_Sec)
    Dim TypeConversionReturnValue As Integer
    Dim trytosetval1 As Object
    TypeConversionReturnValue = 0
    If Name = "RtsCurrent_S_SCI_Adj_Sec" Then
      trytosetval1 = Value
      TypeConversionReturnValue = TypeConverterBase.ConvertFromString(trytosetval1, Value, "RtsS_SCI_Adj_Sec_States", GetType(RtsS_SCI_Adj_Sec_States))
      pInstance.RtsCurrent_S_SCI_Adj_Sec = trytosetval1
    End If
    If Name = "RtsCurrent_ACTIVE" Then
      trytosetval1 = Value
      TypeConversionReturnValue = TypeConverterBase.ConvertFromString(trytosetval1, Value, "RtsS_SCI_Adj_SecACTIVE_States", GetType(RtsS_SCI_Adj_SecACTIVE_States))
      pInstance.RtsCurrent_ACTIVE = trytosetval1
    End If
    If Name = "RtsCurrent_ESTABLISHING" Then
      trytosetval1 = Value
      TypeConversionReturnValue = TypeConverterBase.ConvertFromString(trytosetval1, Value, "RtsS_SCI_Adj_SecESTABLISHING_States", GetType(RtsS_SCI_Adj_SecESTABLISHING_States))
      pInstance.RtsCurrent_ESTABLISHING = trytosetval1
    End If
    If Name = "RtsBusy" Then
      trytosetval1 = Value
      TypeConversionReturnValue = TypeConverterBase.ConvertFromString(trytosetval1, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
      pInstance.RtsBusy = trytosetval1
    End If
    RetValue = TypeConversionReturnValue
  End Sub

''' <summary>
''' RtsBusy is held across the event and the completion loop that follows. The loop runs even when
''' the event caused no transition, because ReturnValue is forced True.
''' </summary>
Public Sub RtsCd_Close_PDI(ByVal RequestedCloseReason As CloseReason)

  Dim ReturnValue As Boolean = False
  RtsLock(Me.RtsBusy)


  RtsCd_Close_PDI_In_S_SCI_Adj_Sec(ReturnValue, RequestedCloseReason)
  ReturnValue = True
  ' The completion loop runs with change events off, so it can only perform the initial
  ' transition. Change-driven transitions wait for RunChangeEvents.
  While ReturnValue
    RtsRunToCompletion(ReturnValue)
  End While

  RtsUnlock(Me.RtsBusy)
  
End Sub


Public Sub RtsCd_Initialisation_Request()

  Dim ReturnValue As Boolean = False
  RtsLock(Me.RtsBusy)


  RtsCd_Initialisation_Request_In_S_SCI_Adj_Sec(ReturnValue)
  ReturnValue = True
  While ReturnValue
    RtsRunToCompletion(ReturnValue)
  End While

  RtsUnlock(Me.RtsBusy)
  
End Sub


Public Sub RtsSec_Status_Report_Completed()

  Dim ReturnValue As Boolean = False
  RtsLock(Me.RtsBusy)


  RtsSec_Status_Report_Completed_In_S_SCI_Adj_Sec(ReturnValue)
  ReturnValue = True
  While ReturnValue
    RtsRunToCompletion(ReturnValue)
  End While

  RtsUnlock(Me.RtsBusy)
  
End Sub


Public Sub RtsMsg_Status_Report_Completed()

  Dim ReturnValue As Boolean = False
  RtsLock(Me.RtsBusy)


  RtsMsg_Status_Report_Completed_In_S_SCI_Adj_Sec(ReturnValue)
  ReturnValue = True
  While ReturnValue
    RtsRunToCompletion(ReturnValue)
  End While

  RtsUnlock(Me.RtsBusy)
  
End Sub

Public Sub RtsCd_PDI_Version_Check(ByVal PDI_Version As String)

  Dim ReturnValue As Boolean = False
  RtsLock(Me.RtsBusy)


  RtsCd_PDI_Version_Check_In_S_SCI_Adj_Sec(ReturnValue, PDI_Version)
  ReturnValue = True
  While ReturnValue
    RtsRunToCompletion(ReturnValue)
  End While

  RtsUnlock(Me.RtsBusy)
  
End Sub


''' <summary>
''' Acts only while the outer state is ACTIVE. In READY_FOR_PDI, REQUESTED_NO_SCP, or for any reason
''' not listed below, nothing changes and RetValue is False. Every listed reason ends in
''' READY_FOR_PDI with a reason string on d60. None of them sends Msg_Reset_PDI.
''' </summary>
Private Sub RtsCd_Close_PDI_In_S_SCI_Adj_Sec(ByRef RetValue As Boolean, ByVal RequestedCloseReason As CloseReason)

  If RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_ACTIVE Then

    ' Timeout and the version and checksum reasons are written with a "PDI" prefix. The telegram
    ' and protocol reasons get a "Prim" prefix, which keeps them apart from the "Sec" reasons
    ' raised by the input ports.
    If RequestedCloseReason = CloseReason.Timeout

      RtsExit_ACTIVE()
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "7d1390f4-e5de-4640-824a-c548af7e1878", 0, NullString)
      d60_PDI_Close_Reason.SetValue("PDI Timeout")
      RtsEnter_READY_FOR_PDI()
      RetValue = True
      Exit Sub

    ElseIf RequestedCloseReason = CloseReason.FormalTelegramError

      RtsExit_ACTIVE()
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "4343c158-fb37-481f-9c78-1c5554bd02b2", 0, NullString)
      d60_PDI_Close_Reason.SetValue("Prim Formal Telegram Error")
      RtsEnter_READY_FOR_PDI()
      RetValue = True
      Exit Sub

    ElseIf RequestedCloseReason = CloseReason.ProtocolError

      RtsExit_ACTIVE()
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "0056b4bc-e043-4eeb-88a5-12e8584a9235", 0, NullString)
      d60_PDI_Close_Reason.SetValue("Prim Protocol Error")
      RtsEnter_READY_FOR_PDI()
      RetValue = True
      Exit Sub

    ElseIf RequestedCloseReason = CloseReason.OtherVersionRequired

      RtsExit_ACTIVE()
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "be4dbfeb-4ce6-44b8-a685-bfc863a9df90", 0, NullString)
      d60_PDI_Close_Reason.SetValue("PDI Other Version Required")
      RtsEnter_READY_FOR_PDI()
      RetValue = True
      Exit Sub

    ElseIf RequestedCloseReason = CloseReason.ChecksumMismatch

      RtsExit_ACTIVE()
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "49d8a7ac-ccdc-4c83-9092-d6e7b2900b6b", 0, NullString)
      d60_PDI_Close_Reason.SetValue("PDI Checksum Mismatch")
      RtsEnter_READY_FOR_PDI()
      RetValue = True
      Exit Sub

    ElseIf RequestedCloseReason = CloseReason.ContentTelegramError

      RtsExit_ACTIVE()
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "9c566ebe-6815-4c50-8886-c5eeb955edd8", 0, NullString)
      d60_PDI_Close_Reason.SetValue("Prim Content Telegram Error")
      RtsEnter_READY_FOR_PDI()
      RetValue = True
      Exit Sub

    End If

  End If

  
  RetValue = False
End Sub

Private Sub RtsCd_Initialisation_Request_In_S_SCI_Adj_Sec(ByRef RetValue As Boolean)


  If RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_ACTIVE Then
    RtsCd_Initialisation_Request_In_ACTIVE(RetValue)
    If RetValue Then
      RetValue = True
      Exit Sub
    End If

  End If
  
  RetValue = False
End Sub

Private Sub RtsCd_Initialisation_Request_In_ACTIVE(ByRef RetValue As Boolean)


  If RtsCurrent_ACTIVE = RtsS_SCI_Adj_SecACTIVE_States.RtsS_SCI_Adj_SecACTIVE_States_ESTABLISHING Then
    RtsCd_Initialisation_Request_In_ESTABLISHING(RetValue)
    If RetValue Then
      RetValue = True
      Exit Sub
    End If

  End If
  
  RetValue = False
End Sub

Private Sub RtsCd_Initialisation_Request_In_ESTABLISHING(ByRef RetValue As Boolean)


  If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_READY_FOR_INITIALISATION Then

      RtsExit_READY_FOR_INITIALISATION()
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "7d69f62a-c5e9-4145-b08f-8a0f58d365d3", 0, NullString)
      Me.P1inout.SendEvent(New Msg_Start_Initialisation)
      RtsEnter_SENDING_SEC_STATUS()
      RetValue = True
      Exit Sub

  End If
  
  RetValue = False
End Sub

Private Sub RtsSec_Status_Report_Completed_In_S_SCI_Adj_Sec(ByRef RetValue As Boolean)


  If RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_ACTIVE Then
    RtsSec_Status_Report_Completed_In_ACTIVE(RetValue)
    If RetValue Then
      RetValue = True
      Exit Sub
    End If

  End If
  
  RetValue = False
End Sub

Private Sub RtsSec_Status_Report_Completed_In_ACTIVE(ByRef RetValue As Boolean)


  If RtsCurrent_ACTIVE = RtsS_SCI_Adj_SecACTIVE_States.RtsS_SCI_Adj_SecACTIVE_States_ESTABLISHING Then
    RtsSec_Status_Report_Completed_In_ESTABLISHING(RetValue)
    If RetValue Then
      RetValue = True
      Exit Sub
    End If

  End If
  
  RetValue = False
End Sub

Private Sub RtsSec_Status_Report_Completed_In_ESTABLISHING(ByRef RetValue As Boolean)


  If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_SENDING_SEC_STATUS Then

      RtsExit_SENDING_SEC_STATUS()
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "1b2a9cb5-d795-4baf-a073-224afe9c7c8c", 0, NullString)
      RtsEnter_RECEIVING_PRIM_STATUS()
      RetValue = True
      Exit Sub

  End If
  
  RetValue = False
End Sub

Private Sub RtsMsg_Status_Report_Completed_In_S_SCI_Adj_Sec(ByRef RetValue As Boolean)


  If RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_ACTIVE Then
    RtsMsg_Status_Report_Completed_In_ACTIVE(RetValue)
    If RetValue Then
      RetValue = True
      Exit Sub
    End If

  End If
  
  RetValue = False
End Sub

Private Sub RtsMsg_Status_Report_Completed_In_ACTIVE(ByRef RetValue As Boolean)


  If RtsCurrent_ACTIVE = RtsS_SCI_Adj_SecACTIVE_States.RtsS_SCI_Adj_SecACTIVE_States_ESTABLISHING Then
    RtsMsg_Status_Report_Completed_In_ESTABLISHING(RetValue)
    If RetValue Then
      RetValue = True
      Exit Sub
    End If

  End If
  
  RetValue = False
End Sub

Private Sub RtsMsg_Status_Report_Completed_In_ESTABLISHING(ByRef RetValue As Boolean)


  If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_RECEIVING_PRIM_STATUS Then

      RtsExit_RECEIVING_PRIM_STATUS()
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "237a048d-d6c5-4ec9-835b-251617e6d636", 0, NullString)
      RtsEnter_CHECKING_PRIM_STATUS()
      RetValue = True
      Exit Sub

  End If
  
  RetValue = False
End Sub

Private Sub RtsCd_PDI_Version_Check_In_S_SCI_Adj_Sec(ByRef RetValue As Boolean, ByVal PDI_Version As String)

  
  If RtsCurrent_S_SCI_Adj_Sec = RtsS_SCI_Adj_Sec_States.RtsS_SCI_Adj_Sec_States_READY_FOR_PDI Then

      RtsExit_READY_FOR_PDI()
      RtsNotify(Me, NotifyEnum.Notify_EnterTransition, "af6e5893-b6a2-488c-9fe1-494f08930c33", 0, NullString)
      ' The requested version replaces the value latched at start-up, so each new check compares
      ' against the most recent request.
      Mem_PDI_Version = PDI_Version
      RtsDefault_ACTIVE()
      RetValue = True
      Exit Sub

  End If
  
  RetValue = False
End Sub

''' <summary>
''' The current substate is exited first, then RtsCurrent_ACTIVE is marked NotIn. Exiting
''' ESTABLISHING also clears RtsCurrent_ESTABLISHING.
''' </summary>
Private Sub RtsExitSSOf_ACTIVE()

  If Not InStr(OperatedStates, "5b8e2448-e45f-4576-ba7f-3c27a755c46e|") > 0 Then
    OperatedStates = OperatedStates & "5b8e2448-e45f-4576-ba7f-3c27a755c46e|"
  End If

  Select Case RtsCurrent_ACTIVE
    Case RtsS_SCI_Adj_SecACTIVE_States.RtsS_SCI_Adj_SecACTIVE_States_ESTABLISHING
      RtsExit_ESTABLISHING()
      Exit Select
    Case RtsS_SCI_Adj_SecACTIVE_States.RtsS_SCI_Adj_SecACTIVE_States_ESTABLISHED
      RtsExit_ESTABLISHED()
      Exit Select
  End Select
  RtsCurrent_ACTIVE = RtsS_SCI_Adj_SecACTIVE_States.RtsS_SCI_Adj_SecACTIVE_States_NotIn_ACTIVE

End Sub
Private Sub RtsExitSSOf_READY_FOR_PDI()

  If Not InStr(OperatedStates, "99417260-09f5-465e-94db-d14b68767353|") > 0 Then
    OperatedStates = OperatedStates & "99417260-09f5-465e-94db-d14b68767353|"
  End If


End Sub
Private Sub RtsExitSSOf_REQUESTED_NO_SCP()

  If Not InStr(OperatedStates, "ec2a87fb-fc8d-4bca-a30e-ce2f0080a43f|") > 0 Then
    OperatedStates = OperatedStates & "ec2a87fb-fc8d-4bca-a30e-ce2f0080a43f|"
  End If


End Sub
Private Sub RtsExitSSOf_ESTABLISHING()

  If Not InStr(OperatedStates, "3f910df3-bc7c-4861-a545-bc8ebbb069f6|") > 0 Then
    OperatedStates = OperatedStates & "3f910df3-bc7c-4861-a545-bc8ebbb069f6|"
  End If

  Select Case RtsCurrent_ESTABLISHING
    Case RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_READY_FOR_INITIALISATION
      RtsExit_READY_FOR_INITIALISATION()
      Exit Select
    Case RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_SENDING_SEC_STATUS
      RtsExit_SENDING_SEC_STATUS()
      Exit Select
    Case RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_VERSION_UNEQUAL
      RtsExit_VERSION_UNEQUAL()
      Exit Select
    Case RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_RECEIVING_PRIM_STATUS
      RtsExit_RECEIVING_PRIM_STATUS()
      Exit Select
    Case RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_CHECKING_PRIM_STATUS
      RtsExit_CHECKING_PRIM_STATUS()
      Exit Select
  End Select
  ' Keeps the inner variable consistent, so the CHECKING_PRIM_STATUS test in RtsRunToCompletion
  ' cannot fire after ESTABLISHING has been left.
  RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_SecESTABLISHING_States.RtsS_SCI_Adj_SecESTABLISHING_States_NotIn_ESTABLISHING

End Sub
Private Sub RtsExitSSOf_ESTABLISHED()

  If Not InStr(OperatedStates, "612d40dd-0432-4f1a-8ab7-2904a322ceb7|") > 0 Then
    OperatedStates = OperatedStates & "612d40dd-0432-4f1a-8ab7-2904a322ceb7|"
  End If


End Sub
Private Sub RtsExitSSOf_READY_FOR_INITIALISATION()

  If Not InStr(OperatedStates, "78348304-aca8-4183-9fd2-d03072e5acce|") > 0 Then
    OperatedStates = OperatedStates & "78348304-aca8-4183-9fd2-d03072e5acce|"
  End If


End Sub
Private Sub RtsExitSSOf_SENDING_SEC_STATUS()

  If Not InStr(OperatedStates, "be42b7d3-a7d3-48c4-bf4e-eb30b57ef1c0|") > 0 Then
    OperatedStates = OperatedStates & "be42b7d3-a7d3-48c4-bf4e-eb30b57ef1c0|"
  End If


End Sub
Private Sub RtsExitSSOf_VERSION_UNEQUAL()

  If Not InStr(OperatedStates, "2b6c1fd2-080b-4e7c-938a-a4b348244ead|") > 0 Then
    OperatedStates = OperatedStates & "2b6c1fd2-080b-4e7c-938a-a4b348244ead|"
  End If


End Sub
Private Sub RtsExitSSOf_RECEIVING_PRIM_STATUS()

  If Not InStr(OperatedStates, "18dd4cfa-b5a2-4f97-8532-e89e437c0c99|") > 0 Then
    OperatedStates = OperatedStates & "18dd4cfa-b5a2-4f97-8532-e89e437c0c99|"
  End If


End Sub
Private Sub RtsExitSSOf_CHECKING_PRIM_STATUS()

  If Not InStr(OperatedStates, "226a418d-c59e-4fee-8d31-ed65f0be2b2f|") > 0 Then
    OperatedStates = OperatedStates & "226a418d-c59e-4fee-8d31-ed65f0be2b2f|"
  End If


End Sub

  ''' <summary>
  ''' This machine has no timed transitions, so the requested time to live is 10000.0 in every
  ''' state. Only CurrentTime is updated.
  ''' </summary>
  Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
    
    Dim D As Duration
    
    D = 10000.0
    
      
    CurrentTime = NewCurrentTime
    
    
    TTL = D
      
  End Sub

    ''' <summary>
    ''' The CurrentTime parameter hides the field of the same name. The field is updated inside
    ''' SMStep.
    ''' </summary>
    Public Overloads Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)

    ' The initial transition runs before the first dispatch. Messages queued before the first step
    ' therefore find the machine in REQUESTED_NO_SCP rather than outside it. With change events
    ' off, the loop performs exactly one transition and then one empty call.
    If Not SMStarted
      Dim DoOneDispatch As Boolean = True
      While DoOneDispatch
        RtsRunToCompletion(DoOneDispatch)
      End While
      SMStarted = True
    End If

    ' Messages are handled before change events in each step. A version check or status message
    ' received in this step is processed before input edges are tested.
    GetQueue.DispatchAllExisting(Me)
    
    SMStep(CurrentTime, TTL)
    ' Change events run after every dispatch and timing step of the same call.
    RunChangeEvents()
  End Sub
''' <summary>
''' Evaluates all input triggers once per step and gives each one a run-to-completion call. Each of
''' the seven calls performs at most one transition, so at most seven transitions happen per pass. A
''' state's ID in OperatedStates blocks only transitions that leave that state. Leaving
''' CHECKING_PRIM_STATUS for ESTABLISHED therefore does not stop an ACTIVE-level error from closing
''' the link in the same pass.
''' </summary>
Public Sub RunChangeEvents()

  Dim LoopAgain As Boolean = False
  
  
  ' Change Trigger for Transition '' in State ESTABLISHING

  
  ' Change Trigger for Change Event TCond_Formal_Telegram_Error
  ' ---------------------------------------------------------
  '     [State Flow Diagram Arrow Data]
  '       State Flow Diagram::Generic Adjacent System::ACTIVE::Establishing PDI Connection::No Transition Label::ESTABLISHING::protocoll_reveived::<ci>Transition to Failure State</ci>
  '     [SMSEditor External Link Type]
  '       SMDEventArrow
  '     [Other Transition Data]
  '       <clrLink font="Arial, 8, 0, 0, -11" relpt="[446,-32]" ptcntrl="[201,-18]" ptcntrl="[213,-103]" outline="-1" fillcolor="-2147483639">No Transition Label</clrLink>
  '           Formal_Telegram_Error (Confirm! = True)
  ' ---------------------------------------------------------
  Dim ExprValue3 As Boolean
  ExprValue3 = T21in_Formal_Telegram_Error.GetLatchedValue() 
  ChgFlg3 = EvalTrigger(ExprValue3, ChgFlgLast3)
  
  ' Change Trigger for Change Event TCond_Status_Report_Completed
  ' ---------------------------------------------------------
  '     [State Flow Diagram Arrow Data]
  '       State Flow Diagram::Generic Adjacent System::ACTIVE::Establishing PDI Connection::No Transition Label::ESTABLISHING::Sending Prim Status::<ci>Transition to Failure State</ci>
  '     [SMSEditor External Link Type]
  '       SMDEventArrow
  '     [Other Transition Data]
  '       <clrLink font="Arial, 8, 0, 0, -11" relpt="[0,121]" ptcntrl="[-36,75]" ptcntrl="[45,76]" outline="-1" fillcolor="-2147483639">No Transition Label</clrLink>
  '           Status_Report_Completed (Confirm! = True)
  ' ---------------------------------------------------------
  Dim ExprValue5 As Boolean
  ExprValue5 = T25in_Prim_Status_Report_Complete.GetLatchedValue() 
  ChgFlg5 = EvalTrigger(ExprValue5, ChgFlgLast5)
  
  ' Change Trigger for Change Event TCond_PDI_Version
  ' ---------------------------------------------------------
  '     [State Flow Diagram Arrow Data]
  '       State Flow Diagram::Generic Adjacent System::Requested No SCP Yet::<ci>Transition to ESTABLISHING</ci>
  '     [SMSEditor External Link Type]
  '       SMDEventArrow
  '     [Other Transition Data]
  '       <clrLink font="Arial, 8, 0, 0, -11" relpt="[133,37]" ptcntrl="[-45,-53]" ptcntrl="[-61,-87]" outline="-1" fillcolor="-2147483639">No Transition Label</clrLink>
  '           SCP_Connection_Established (Confirm! = True)
  ' ---------------------------------------------------------
  Dim ExprValue7 As Boolean
  ExprValue7 = T5in_SCP_Connection_Established.GetLatchedValue() 
  ChgFlg7 = EvalTrigger(ExprValue7, ChgFlgLast7)
  
  ' Change Trigger for Change Event TCond_SCP_Connection_Terminated_ACTIVE
  ' ---------------------------------------------------------
  '     [State Flow Diagram Arrow Data]
  '       State Flow Diagram::Generic Adjacent System::ACTIVE::<ci>Exit-Cut of ACTIVE</ci>
  '     [SMSEditor External Link Type]
  '       SMDEventArrow
  '     [Other Transition Data]
  '       <clrLink font="Arial, 8, 0, 0, -11" relpt="[0,0]" ptcntrl="[-36,-98]" ptcntrl="[-36,-70]" outline="-1" fillcolor="-2147483639">No Transition Label</clrLink>
  '           SCP_Connection_Terminated (Confirm! = True)
  ' ---------------------------------------------------------
  Dim ExprValue1 As Boolean
  ExprValue1 = T10in_SCP_Connection_Terminated.GetLatchedValue() 
  ChgFlg1 = EvalTrigger(ExprValue1, ChgFlgLast1)
  
  ' Change Trigger for Change Event TCond_SCP_Connection_Terminated_ESTABLISHING
  ' ---------------------------------------------------------
  '     [State Flow Diagram Arrow Data]
  '       State Flow Diagram::Generic Adjacent System::ACTIVE::Establishing PDI Connection
  '     [SMSEditor External Link Type]
  '       SMDEventArrow
  '     [Other Transition Data]
  '       <clrLink font="Arial, 8, 0, 0, -11" relpt="[0,18]" ptcntrl="[-36,-87]" ptcntrl="[-36,60]" outline="-1" fillcolor="-2147483639">No Transition Label</clrLink>
  '           SCP_Connection_Terminated (Confirm! = True)
  ' ---------------------------------------------------------
  Dim ExprValue6 As Boolean
  ExprValue6 = T10in_SCP_Connection_Terminated.GetLatchedValue() 
  ChgFlg6 = EvalTrigger(ExprValue6, ChgFlgLast6)
  
  ' Change Trigger for Change Event TCond_Content_Telegram_Error
  ' ---------------------------------------------------------
  '     [State Flow Diagram Arrow Data]
  '       State Flow Diagram::Generic Adjacent System::ACTIVE::Establishing PDI Connection::No Transition Label::ESTABLISHING::Sending Prim Status::<ci>Transition to Failure State</ci>
  '     [SMSEditor External Link Type]
  '       SMDEventArrow
  '     [Other Transition Data]
  '       <clrLink font="Arial, 8, 0, 0, -11" relpt="[353,140]" ptcntrl="[300,123]" ptcntrl="[301,173]" outline="-1" fillcolor="-2147483639">No Transition Label</clrLink>
  '           Content_Telegram_Error (Confirm! = True)
  ' ---------------------------------------------------------
  Dim ExprValue4 As Boolean
  ExprValue4 = T22in_Content_Telegram_Error.GetLatchedValue() 
  ChgFlg4 = EvalTrigger(ExprValue4, ChgFlgLast4)
  
  ' Change Trigger for Change Event TCond_Protocol_Error
  ' ---------------------------------------------------------
  '     [State Flow Diagram Arrow Data]
  '       State Flow Diagram::Generic Adjacent System::ACTIVE::Establishing PDI Connection::No Transition Label::ESTABLISHING::protocoll_reveived::<ci>Transition to Failure State</ci>
  '     [SMSEditor External Link Type]
  '       SMDEventArrow
  '     [Other Transition Data]
  '       <clrLink font="Arial, 8, 0, 0, -11" relpt="[219,-16]" ptcntrl="[-28,4]" ptcntrl="[428,-16]" outline="-1" fillcolor="-2147483639">No Transition Label</clrLink>
  '           Protocol_Error (Confirm! = True)
  ' ---------------------------------------------------------
  Dim ExprValue2 As Boolean
  ExprValue2 = T20in_Protocol_Error.GetLatchedValue() 
  ChgFlg2 = EvalTrigger(ExprValue2, ChgFlgLast2)
  
  
  ' OperatedStates is cleared here so that states touched during message dispatch earlier in this
  ' step do not block change transitions. From here on it collects every state entered or exited
  ' during this pass.
  OperatedStates = ""
  
  ' Change Event Evaluation for  TCond_Formal_Telegram_Error
  RtsRunToCompletion(LoopAgain, True)
  
  ' Change Event Evaluation for  TCond_Status_Report_Completed
  RtsRunToCompletion(LoopAgain, True)
  
  ' Change Event Evaluation for  TCond_PDI_Version
  RtsRunToCompletion(LoopAgain, True)
  
  ' Change Event Evaluation for  TCond_SCP_Connection_Terminated_ACTIVE
  RtsRunToCompletion(LoopAgain, True)
  
  ' Change Event Evaluation for  TCond_SCP_Connection_Terminated_ESTABLISHING
  RtsRunToCompletion(LoopAgain, True)
  
  ' Change Event Evaluation for  TCond_Content_Telegram_Error
  RtsRunToCompletion(LoopAgain, True)
  
  ' Change Event Evaluation for  TCond_Protocol_Error
  RtsRunToCompletion(LoopAgain, True)
  
  ' Edge memory is updated whether or not a transition used the flag. An input that rises while
  ' the machine is in a state that ignores it is therefore consumed. For example, T25 rising
  ' during SENDING_SEC_STATUS will not complete initialisation later while it stays high.
  ChgFlgLast3 = ExprValue3
  
  ChgFlgLast5 = ExprValue5
  
  ChgFlgLast7 = ExprValue7
  
  ChgFlgLast1 = ExprValue1
  
  ChgFlgLast6 = ExprValue6
  
  ChgFlgLast4 = ExprValue4
  
  ChgFlgLast2 = ExprValue2
  
  ' Repeats while any input port's Decrement reports True. The edge memory is already stored
  ' above, so nothing inside this loop changes which edges count as new in the next step.
  While DecrementInPorts()

  MaskInPorts(true)
    Dim im3 As Boolean = T21in_Formal_Telegram_Error.GetLatchedValue()
  Dim im5 As Boolean = T25in_Prim_Status_Report_Complete.GetLatchedValue()
  Dim im7 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue()
  Dim im1 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue()
  Dim im6 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue()
  Dim im4 As Boolean = T22in_Content_Telegram_Error.GetLatchedValue()
  Dim im2 As Boolean = T20in_Protocol_Error.GetLatchedValue()
    MaskInPorts(False)
    Dim ie3 As Boolean = T21in_Formal_Telegram_Error.GetLatchedValue()
    Dim ie5 As Boolean = T25in_Prim_Status_Report_Complete.GetLatchedValue()
    Dim ie7 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue()
    Dim ie1 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue()
    Dim ie6 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue()
    Dim ie4 As Boolean = T22in_Content_Telegram_Error.GetLatchedValue()
    Dim ie2 As Boolean = T20in_Protocol_Error.GetLatchedValue()
    ' These copies are taken before any block below overwrites the flags, so every block in one
    ' iteration tests the flags as they stood when the iteration began. After a block runs, only
    ' its own flag stays set, so the next iteration sees at most the flag of the last block that
    ' fired.
    Dim ECE3 As Boolean=ChgFlg3
    Dim ECE5 As Boolean=ChgFlg5
    Dim ECE7 As Boolean=ChgFlg7
    Dim ECE1 As Boolean=ChgFlg1
    Dim ECE6 As Boolean=ChgFlg6
    Dim ECE4 As Boolean=ChgFlg4
    Dim ECE2 As Boolean=ChgFlg2
    ' Runs when the flag was raised, the port reads True unmasked and False masked. Only this
    ' trigger stays set and OperatedStates is reset, so this step is judged on its own.
    If ((ECE3 And ie3) And Not im3) Then
      ChgFlg3 = True
      ChgFlg5 = False
      ChgFlg7 = False
      ChgFlg1 = False
      ChgFlg6 = False
      ChgFlg4 = False
      ChgFlg2 = False
      OperatedStates = ""
      RtsRunToCompletion(LoopAgain, True)
    End If
    If ((ECE5 And ie5) And Not im5) Then
      ChgFlg3 = False
      ChgFlg5 = True
      ChgFlg7 = False
      ChgFlg1 = False
      ChgFlg6 = False
      ChgFlg4 = False
      ChgFlg2 = False
      OperatedStates = ""
      RtsRunToCompletion(LoopAgain, True)
    End If
    If ((ECE7 And ie7) And Not im7) Then
      ChgFlg3 = False
      ChgFlg5 = False
      ChgFlg7 = True
      ChgFlg1 = False
      ChgFlg6 = False
      ChgFlg4 = False
      ChgFlg2 = False
      OperatedStates = ""
      RtsRunToCompletion(LoopAgain, True)
    End If
    If ((ECE1 And ie1) And Not im1) Then
      ChgFlg3 = False
      ChgFlg5 = False
      ChgFlg7 = False
      ChgFlg1 = True
      ChgFlg6 = False
      ChgFlg4 = False
      ChgFlg2 = False
      OperatedStates = ""
      RtsRunToCompletion(LoopAgain, True)
    End If
    If ((ECE6 And ie6) And Not im6) Then
      ChgFlg3 = False
      ChgFlg5 = False
      ChgFlg7 = False
      ChgFlg1 = False
      ChgFlg6 = True
      ChgFlg4 = False
      ChgFlg2 = False
      OperatedStates = ""
      RtsRunToCompletion(LoopAgain, True)
    End If
    If ((ECE4 And ie4) And Not im4) Then
      ChgFlg3 = False
      ChgFlg5 = False
      ChgFlg7 = False
      ChgFlg1 = False
      ChgFlg6 = False
      ChgFlg4 = True
      ChgFlg2 = False
      OperatedStates = ""
      RtsRunToCompletion(LoopAgain, True)
    End If
    If ((ECE2 And ie2) And Not im2) Then
      ChgFlg3 = False
      ChgFlg5 = False
      ChgFlg7 = False
      ChgFlg1 = False
      ChgFlg6 = False
      ChgFlg4 = False
      ChgFlg2 = True
      OperatedStates = ""
      RtsRunToCompletion(LoopAgain, True)
    End If
  End While
  ' All flags are left False between passes. RunChangeEvents recomputes them from the ports at the
  ' start of the next pass.
  ChgFlg3 = False
  ChgFlg5 = False
  ChgFlg7 = False
  ChgFlg1 = False
  ChgFlg6 = False
  ChgFlg4 = False
  ChgFlg2 = False
  
  
End Sub
  
  
  
  ''' <summary>
  ''' A trigger fires only while change events are being evaluated, and only if the source state's
  ''' ID is not yet in OperatedStates. So a state entered or left earlier in the same pass cannot
  ''' react again to the same flags. Calls with ChangeEventActive False always return False.
  ''' </summary>
  Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean

    Dim RetValue As Boolean = False
    
    If Not ChangeEventActive
      SenseTrigger = False
      Exit Function
    End If
    
    If Not InStr(OperatedStates, ThisState & "|") > 0 then
      If ExprValue Then
        RetValue = True
      End If
    End If
    SenseTrigger = RetValue
    
  End Function
  
  ''' <summary>
  ''' Rising-edge test. Previous False and current True gives True. True then True gives False, so
  ''' an input held high fires once, and a falling edge never fires.
  ''' </summary>
  Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
    
    Dim RetValue As Boolean = False
    
    If ExprValue And Not LastExprValue
      RetValue = True
    End If
    EvalTrigger = RetValue
    
  End Function
  
  ''' <summary>
  ''' VB's Or does not short-circuit, so every port is decremented on each call, even after one has
  ''' already reported True.
  ''' </summary>
  Public Function DecrementInPorts() As Boolean

    Dim RetValue As Boolean = False
    RetValue = RetValue Or D3in_Con_PDI_Version.Decrement()
    RetValue = RetValue Or D4in_Con_Checksum_Data.Decrement()
    RetValue = RetValue Or T10in_SCP_Connection_Terminated.Decrement()
    RetValue = RetValue Or T20in_Protocol_Error.Decrement()
    RetValue = RetValue Or T21in_Formal_Telegram_Error.Decrement()
    RetValue = RetValue Or T22in_Content_Telegram_Error.Decrement()
    RetValue = RetValue Or T25in_Prim_Status_Report_Complete.Decrement()
    RetValue = RetValue Or T5in_SCP_Connection_Established.Decrement()
    DecrementInPorts = RetValue

  End Function

  ''' <summary>
  ''' All eight input ports are masked or unmasked together, including the two data ports that no
  ''' change trigger reads.
  ''' </summary>
  Public Sub MaskInPorts(ByVal What As Boolean)

    D3in_Con_PDI_Version.Mask(What)
    D4in_Con_Checksum_Data.Mask(What)
    T10in_SCP_Connection_Terminated.Mask(What)
    T20in_Protocol_Error.Mask(What)
    T21in_Formal_Telegram_Error.Mask(What)
    T22in_Content_Telegram_Error.Mask(What)
    T25in_Prim_Status_Report_Complete.Mask(What)
    T5in_SCP_Connection_Established.Mask(What)

  End Sub

    
  Public Overridable Overloads Function GetQueue() As SMQueue Implements SMQueued.GetQueue
    Return TheQueue
  End Function
  

  ''' <summary>
  ''' Maps queue message IDs to event handlers. The sender is recorded on the target before the ID
  ''' is examined.
  ''' </summary>
  Protected Class S_SCI_Adj_SecSMQueue
    Inherits SMQueue
    Public Overrides Sub DispatchOne(ByVal Target as SMQueued, ByVal Msg As SMMessage)

      Dim TargetObject As S_SCI_Adj_Sec = DirectCast(Target, S_SCI_Adj_Sec)
      
      ' Sender is overwritten for every message, including those that trigger nothing.
      TargetObject.Sender = Msg.GetSender
      
      Select Case Msg.GetId

        Case 9
          Dim CdCast As Cd_Close_PDI = DirectCast(Msg, Cd_Close_PDI)
          TargetObject.RtsCd_Close_PDI(CdCast.RequestedCloseReason)


        Case 10
          Dim CdCast As Cd_Initialisation_Request = DirectCast(Msg, Cd_Initialisation_Request)
          TargetObject.RtsCd_Initialisation_Request()


        Case 2
          Dim CdCast As Sec_Status_Report_Completed = DirectCast(Msg, Sec_Status_Report_Completed)
          TargetObject.RtsSec_Status_Report_Completed()


        Case 13
          Dim CdCast As Msg_Status_Report_Completed = DirectCast(Msg, Msg_Status_Report_Completed)
          TargetObject.RtsMsg_Status_Report_Completed()

        Case 14
          Dim CdCast As Cd_PDI_Version_Check = DirectCast(Msg, Cd_PDI_Version_Check)
          TargetObject.RtsCd_PDI_Version_Check(CdCast.PDI_Version)

        ' Messages with IDs 11 and 12, and any ID not listed, cause no state change.
        Case 11
        

        Case 12
        

      End Select
      
    End Sub

  End Class

  Public Class TypeConverter
    Inherits TypeConverterBase
  End Class
  
' End of Flow of Control
' ---------------------------------------------------------

' -----------------------------------------Start of State Language Comment-------------------------------------
' Enum representation of the generic state access object for the generic state 
'     [State Element Name="ACTIVE" instcnt="2" ReferenceName="ACTIVE" isReferenced="False " type="simple" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="ACTIVE" persistid="2">
'       <Properties>
'         <DateCreated value="2009-04-28" />
'       </Properties>
'     </State>
'     [State Element Name="ESTABLISHING" instcnt="3" ReferenceName="ESTABLISHING" isReferenced="False " type="simple" color="White" outline="Black" clickout="16776960" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="ESTABLISHING" persistid="3">
'       <Properties>
'         <DateCreated value="2009-04-28" />
'         <Description value="Try to establish an InterlockingInterface communication" />
'       </Properties>
'     </State>
'     [State Element Name="Generic Adjacent System" instcnt="1" isReferenced="False " type="simple" color="White" outline="Black" clickout="16776960" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="True" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="S_SCI_Adj_Sec" persistid="1">
'       <Properties>
'         <DateCreated value="2009-04-28" />
'         <Description value="This statemachine takes over the control of the initialisation of its logical connections.&#xA;&#xA;No initialisation of the interlocking IO_Layers should be done until these statemachine is in state 'ESTABLISHED' or 'ESTABLISHED_SAFE'.&#xA;&#xA;This statemachine also takes over the responsibility for opening and maintaining of an interlocking communication channel.&#xA;&#xA;On the other hand, the basic task of an Interlocking Interface is to manage communication over an interlocking channel, i.e. the sending and receiving of data packets and simple (short) acknowledgements. This basic low level communication is always done over several physical point-to-point communication line(s) encapsulated by the Communication Links package." />
'         <_if_cond cond="interlocking switching=2fdf518c-122a-4d65-81d6-c9cd39ee707d" />
'         <_if_cond_neg cond="connection type=1af10a31-c4a6-4e0c-92d6-5fbaf801a6ae" />
'       </Properties>
'       <Elements>
'         <State Element Name="ACTIVE" Reference="ACTIVE" ReferenceName="ACTIVE" isReferenced="False " type="areference" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="ACTIVE" persistid="2" />
'         <State Element Name="READY_FOR_PDI" isReferenced="False " type="simple" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="READY_FOR_PDI" persistid="1">
'           <Properties>
'             <DateCreated value="2016-11-28" />
'           </Properties>
'         </State>
'         <State Element Name="REQUESTED_NO_SCP" isReferenced="False " type="simple" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="REQUESTED_NO_SCP" persistid="1">
'           <Properties>
'             <DateCreated value="2016-11-29" />
'           </Properties>
'         </State>
'       </Elements>
'       <PostActions value="" />
'       <PreActions value="" />
'     </State>
' -----------------------------------------End of State Language Comment--------------------------------------

Public Enum RtsS_SCI_Adj_Sec_States
  RtsS_SCI_Adj_Sec_States_ACTIVE
  RtsS_SCI_Adj_Sec_States_READY_FOR_PDI
  RtsS_SCI_Adj_Sec_States_REQUESTED_NO_SCP
  RtsS_SCI_Adj_Sec_States_NotIn_S_SCI_Adj_Sec
End Enum

' -----------------------------------------Start of State Language Comment-------------------------------------
' Enum representation of the generic state access object for the generic state 
'     [State Element Name="ESTABLISHED" instcnt="8" ReferenceName="ESTABLISHED" isReferenced="False " type="simple" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="ESTABLISHED" persistid="8">
'       <Properties>
'         <DateCreated value="2009-04-28" />
'         <Description value="This state represents that there is a communication medium present and OK.&#xD;&#xA;&#xD;&#xA;Now in every state of the statemachine 'Logical Connection Initialisation' it's possibible, that the connection will be broken down to the state 'NOT_ESTABLISHED'." />
'       </Properties>
'     </State>
'     [State Element Name="SENDING_SEC_STATUS" instcnt="2" ReferenceName="SENDING_SEC_STATUS" isReferenced="False " type="simple" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="SENDING_SEC_STATUS" persistid="2">
'       <Properties>
'         <DateCreated value="2016-11-29" />
'       </Properties>
'     </State>
'     [State Element Name="CHECKING_PRIM_STATUS" instcnt="1" ReferenceName="CHECKING_PRIM_STATUS" isReferenced="False " type="simple" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="CHECKING_PRIM_STATUS" persistid="4">
'       <Properties>
'         <DateCreated value="2016-11-29" />
'         <Description value="" />
'       </Properties>
'     </State>
'     [State Element Name="READY_FOR_INITIALISATION" instcnt="4" ReferenceName="READY_FOR_INITIALISATION" isReferenced="False " type="simple" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="READY_FOR_INITIALISATION" persistid="4">
'       <Properties>
'         <DateCreated value="2009-03-13" />
'         <Description value="Open logical communication channel(s)." />
'       </Properties>
'     </State>
'     [State Element Name="ESTABLISHING" instcnt="3" ReferenceName="ESTABLISHING" isReferenced="True" type="areference" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="ESTABLISHING" persistid="3" />
'     [State Element Name="VERSION_UNEQUAL" instcnt="1" ReferenceName="VERSION_UNEQUAL" isReferenced="False " type="simple" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="VERSION_UNEQUAL" persistid="5">
'       <Properties>
'         <DateCreated value="2009-04-28" />
'         <Description value="assumption" />
'       </Properties>
'     </State>
'     [State Element Name="RECEIVING_PRIM_STATUS" instcnt="1" ReferenceName="RECEIVING_PRIM_STATUS" isReferenced="False " type="simple" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="RECEIVING_PRIM_STATUS" persistid="3">
'       <Properties>
'         <DateCreated value="2016-11-29" />
'       </Properties>
'     </State>
'     [State Element Name="Generic Adjacent System" instcnt="1" isReferenced="True" type="areference" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="S_SCI_Adj_Sec" persistid="1" />
'     [State Element Name="ACTIVE" instcnt="2" ReferenceName="ACTIVE" isReferenced="True" type="areference" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="ACTIVE" persistid="2" />
'     [State Element Name="ESTABLISHING" instcnt="3" ReferenceName="ESTABLISHING" isReferenced="True" type="areference" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="ESTABLISHING" persistid="3" />
' -----------------------------------------End of State Language Comment--------------------------------------

Public Enum RtsS_SCI_Adj_SecACTIVE_States
  RtsS_SCI_Adj_SecACTIVE_States_ESTABLISHING
  RtsS_SCI_Adj_SecACTIVE_States_ESTABLISHED
  RtsS_SCI_Adj_SecACTIVE_States_NotIn_ACTIVE
End Enum

' -----------------------------------------Start of State Language Comment-------------------------------------
' Enum representation of the generic state access object for the generic state 
'     [State Element Name="ESTABLISHING" instcnt="3" ReferenceName="ESTABLISHING" isReferenced="True" type="areference" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="ESTABLISHING" persistid="3" />
'     [State Element Name="Generic Adjacent System" instcnt="1" isReferenced="True" type="areference" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="S_SCI_Adj_Sec" persistid="1" />
'     [State Element Name="ACTIVE" instcnt="2" ReferenceName="ACTIVE" isReferenced="True" type="areference" color="White" outline="Black" clickout="Blue" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" dtc="3ebd88f1-d01b-4c78-8d77-6d9a69a0148c" detailedview="True" minimalview="True" uselongname="False" status="Unknown" StartState="False" UseSeparator="False" PopupMnu="4, 7, 10, 11, 13, 18, 19, 21, 22, 23, 31, 32, 33, 35, 40, 43, 44, 46, 58, 59" className="ACTIVE" persistid="2" />
' -----------------------------------------End of State Language Comment--------------------------------------

Public Enum RtsS_SCI_Adj_SecESTABLISHING_States
  RtsS_SCI_Adj_SecESTABLISHING_States_READY_FOR_INITIALISATION
  RtsS_SCI_Adj_SecESTABLISHING_States_SENDING_SEC_STATUS
  RtsS_SCI_Adj_SecESTABLISHING_States_VERSION_UNEQUAL
  RtsS_SCI_Adj_SecESTABLISHING_States_RECEIVING_PRIM_STATUS
  RtsS_SCI_Adj_SecESTABLISHING_States_CHECKING_PRIM_STATUS
  RtsS_SCI_Adj_SecESTABLISHING_States_NotIn_ESTABLISHING
End Enum

' -----------------------------------------Start of State Language Comment-------------------------------------
' Begin High Level Transition Declarations 
' End High Level Transition Declarations 
' -----------------------------------------End of State Language Comment--------------------------------------


' -----------------------------------------Start of State Language Comment-------------------------------------
' Begin Default Transition Destination Action Level Declarations 
'     [State Clip="ACTIVE" instcnt="2" hlev="1" ReferenceName="ACTIVE" isReferenced="False " type="simple" outline="Black" color="White" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" detailedview="True" minimalview="True" uselongname="False" status="Unknown" className="ACTIVE" persistid="2" />
'     [State Clip="ESTABLISHING" instcnt="3" hlev="1" ReferenceName="ESTABLISHING" isReferenced="False " type="simple" outline="Black" color="White" font="Arial, 8, 0, 0, -11" alignment="0" txt_color="Black" ptr="0" detailedview="True" minimalview="True" uselongname="False" status="Unknown" className="ESTABLISHING" persistid="3" />
' End Default Transition Destination Action Level Declarations 
' -----------------------------------------End of State Language Comment--------------------------------------
End Class

Namespace Simulation_Package
Partial Public Class S_SCI_EfeS_Prim
    Implements SMSupport.SMQueued
    ''' <summary>
    ''' RtsBusy is created and first locked in SMGInitialize. Each public message handler, and the
    ''' timer handler, then holds it while its event and the run-to-completion loop after it
    ''' execute. SMQueueStep, SMStep and RunChangeEvents do not lock it themselves in this class.
    ''' The semaphore is also published as the attribute RtsBusy through RtsGetAttributeValue and
    ''' RtsSetAttributeValue.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore
    
    ''' <summary>
    ''' SMStep reaches the instance through this shared callback once the ESTABLISHING timer has
    ''' elapsed. SMStep has already called TStop on the timer by then. The instance method it
    ''' forwards to stops the timer again, takes RtsBusy, and runs the timeout transition and any
    ''' follow-on run-to-completion.
    ''' </summary>
    Private Shared Sub RtsESTABLISHING_Timer1_CallBack(ByRef pInstance As S_SCI_EfeS_Prim)
        pInstance.RtsESTABLISHING_Timer1()
    End Sub
    
    ''' <summary>
    ''' Each ChgFlgN is the rising-edge flag of one change-triggered transition. Each ChgFlgLastN is
    ''' the input value seen for it on the previous RunChangeEvents.
    ''' </summary>
    Private ChgFlgLast17 As Boolean
    ''' <summary>
    ''' ChgFlg17 takes REQUESTED_NO_SCP to ACTIVE through RtsDefault_ACTIVE. A rising T5 while a
    ''' connection is being requested therefore starts a version check and the ESTABLISHING timer.
    ''' </summary>
    Private ChgFlg17 As Boolean
    ''' <summary>
    ''' Every ChgFlgLastN is a Boolean field and starts False, so an input already True at the first
    ''' RunChangeEvents counts as a rising edge in that round. For example, T10 latched True from
    ''' the start sets ChgFlg12, ChgFlg8, ChgFlg1 and ChgFlg18 together on the first round.
    ''' </summary>
    Private ChgFlgLast12 As Boolean
    ''' <summary>
    ''' ChgFlg12 takes IMPERMISSIBLE to IMPERMISSIBLE_NO_SCP. The close reason written on entering
    ''' IMPERMISSIBLE stays in place.
    ''' </summary>
    Private ChgFlg12 As Boolean
    Private ChgFlgLast8 As Boolean
    ''' <summary>
    ''' ChgFlg8 takes DISCONNECTED to DISCONNECTED_NO_SCP. That path changes only the
    ''' connection-state output and sends nothing on P1inout.
    ''' </summary>
    Private ChgFlg8 As Boolean
    Private ChgFlgLast16 As Boolean
    ''' <summary>
    ''' ChgFlg16 takes REQUESTED_NO_SCP back to DISCONNECTED_NO_SCP. This transition does not write
    ''' the Establish_SCP_Connection output that entering REQUESTED_NO_SCP set.
    ''' </summary>
    Private ChgFlg16 As Boolean
    Private ChgFlgLast3 As Boolean
    ''' <summary>
    ''' ChgFlg3 fires the formal telegram error transition from ACTIVE into IMPERMISSIBLE. It writes
    ''' the EIL close reason and also sends Cd_Close_PDI.
    ''' </summary>
    Private ChgFlg3 As Boolean
    Private ChgFlgLast1 As Boolean
    ''' <summary>
    ''' ChgFlg1 takes ACTIVE, from any of its sub-states, to REQUESTED_NO_SCP. It sends no close
    ''' command and leaves the close reason as it was.
    ''' </summary>
    Private ChgFlg1 As Boolean
    Private ChgFlgLast13 As Boolean
    ''' <summary>
    ''' ChgFlg13 takes IMPERMISSIBLE back to ACTIVE through the default entry. The entry restarts
    ''' the version check, using D3in as latched at that moment.
    ''' </summary>
    Private ChgFlg13 As Boolean
    Private ChgFlgLast7 As Boolean
    ''' <summary>
    ''' ChgFlg7 is the only change flag tested against a sub-state of ESTABLISHING,
    ''' OTHER_VERSION_REQUIRED, rather than against a top-level state.
    ''' </summary>
    Private ChgFlg7 As Boolean
    Private ChgFlgLast10 As Boolean
    ''' <summary>
    ''' ChgFlg10 moves DISCONNECTED_NO_SCP to REQUESTED_NO_SCP. ChgFlg9 reads the same T49 input but
    ''' acts only in DISCONNECTED. Because the top-level state has a single value, at most one of
    ''' the two can match it.
    ''' </summary>
    Private ChgFlg10 As Boolean
    Private ChgFlgLast15 As Boolean
    ''' <summary>
    ''' ChgFlg15 moves IMPERMISSIBLE_NO_SCP back to IMPERMISSIBLE, so a re-established SCP
    ''' connection returns to the error state rather than to ACTIVE. Reaching ACTIVE from there
    ''' still takes a T45 edge.
    ''' </summary>
    Private ChgFlg15 As Boolean
    Private ChgFlgLast2 As Boolean
    ''' <summary>
    ''' ChgFlg2 fires the EIL protocol error transition from ACTIVE. Its close command carries
    ''' CloseReason.ProtocolError.
    ''' </summary>
    Private ChgFlg2 As Boolean
    Private ChgFlgLast9 As Boolean
    ''' <summary>
    ''' ChgFlg9 goes from DISCONNECTED straight into the default entry of ACTIVE. No
    ''' Establish_SCP_Connection request is made on the way.
    ''' </summary>
    Private ChgFlg9 As Boolean
    Private ChgFlgLast18 As Boolean
    ''' <summary>
    ''' ChgFlg18 takes SUSPENDED to REQUESTED_NO_SCP, which sets the Establish_SCP_Connection output
    ''' True again.
    ''' </summary>
    Private ChgFlg18 As Boolean
    Private ChgFlgLast4 As Boolean
    ''' <summary>
    ''' ChgFlg4 is the content telegram error transition from ACTIVE into IMPERMISSIBLE, with
    ''' CloseReason.ContentTelegramError.
    ''' </summary>
    Private ChgFlg4 As Boolean
    Private ChgFlgLast6 As Boolean
    ''' <summary>
    ''' ChgFlg6 closes the PDI with CloseReason.NormalClose from ACTIVE and enters DISCONNECTED. The
    ''' SCP connection state is left as it was, so a later T49 edge re-enters ACTIVE directly.
    ''' </summary>
    Private ChgFlg6 As Boolean
    Private ChgFlgLast5 As Boolean
    ''' <summary>
    ''' ChgFlg5 sends Cd_Release_PDI_for_Maintenance from ACTIVE and enters SUSPENDED. Later only a
    ''' PDI_Available message, or a T10 or T48 edge, leaves that state.
    ''' </summary>
    Private ChgFlg5 As Boolean
    Private ChgFlgLast14 As Boolean
    ''' <summary>
    ''' ChgFlg14 takes IMPERMISSIBLE_NO_SCP to REQUESTED_NO_SCP, not to ACTIVE. The reset from that
    ''' state therefore asks for a new SCP connection first.
    ''' </summary>
    Private ChgFlg14 As Boolean
    Private ChgFlgLast19 As Boolean
    ''' <summary>
    ''' ChgFlg19 takes SUSPENDED to DISCONNECTED and sends nothing on P1inout.
    ''' </summary>
    Private ChgFlg19 As Boolean
    Private ChgFlgLast11 As Boolean
    ''' <summary>
    ''' ChgFlg11 takes DISCONNECTED_NO_SCP to DISCONNECTED. It reads the same T5 input as ChgFlg17
    ''' and ChgFlg15, and the three act in three different source states.
    ''' </summary>
    Private ChgFlg11 As Boolean
    
    Private Const TickDivider As Single = 5.0E-02!
    ''' <summary>
    ''' SMStep assigns this field from its NewCurrentTime argument, and RtsEnter_ESTABLISHING passes
    ''' it to RtsStartTimer as the start time. SMQueueStep has a parameter with the same name that
    ''' hides this field inside that method. That body therefore never writes the field itself; only
    ''' SMStep does.
    ''' </summary>
    Private CurrentTime As SMSupport.Time
    ''' <summary>
    ''' This holds "id|" entries for states entered or left since it was last cleared. SenseTrigger
    ''' refuses transitions out of any state listed here.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' SMQueueStep sets this after its start-up loop has taken the initial transition.
    ''' SMGInitialize does not clear it. After a second SMGInitialize, the initial transition out of
    ''' NotIn is taken by whichever run-to-completion call comes first, message loop or change pass.
    ''' </summary>
    Private SMStarted As Boolean
    
    ''' <summary>
    ''' This is set to the sender of the message currently being dispatched.
    ''' </summary>
    Protected Sender As Object
    
    ''' <summary>
    ''' GetQueue returns this queue unless overridden. SMQueueStep empties it once per step through
    ''' DispatchAllExisting, before the timer is advanced and before change events run.
    ''' </summary>
    Private TheQueue As New S_SCI_EfeS_PrimSMQueue
    
    ''' <summary>
    ''' Each RtsEnter_ procedure calls EnterState on this core with the state id and its path name.
    ''' A nested state is given as, for example, ACTIVE::ESTABLISHING::RECEIVING_STATUS.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' Every command to the other side leaves through SendEvent on this port: Cd_PDI_Version_Check,
    ''' Cd_Initialisation_Request, Cd_Release_PDI_for_Maintenance, and Cd_Close_PDI with one of six
    ''' CloseReason values. Each send happens inside a transition, before the final target state of
    ''' that transition is entered.
    ''' </summary>
    Protected P1inout As SySimFWK.OInputOutputPort(Of SCI_GEN)
    ''' <summary>
    ''' Its latched value is the payload of every Cd_PDI_Version_Check. RtsDefault_ESTABLISHING
    ''' reads it each time ESTABLISHING is entered by default.
    ''' </summary>
    Protected D3in_Con_PDI_Version As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' Read by cOp1_init into Mem_Checksum_Data. It is read again, as latched at that moment, by
    ''' the two "match" tests in WAITING_FOR_VERSION_CHECK.
    ''' </summary>
    Protected D4in_Con_Checksum_Data As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' T20 to T22 are pulsed error inputs that RunChangeEvents reads as Boolean. Only their rising
    ''' edges matter, and only while ACTIVE. Each leads to IMPERMISSIBLE with its own EIL close
    ''' reason and close command.
    ''' </summary>
    Protected T20in_Protocol_Error As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected T21in_Formal_Telegram_Error As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected T22in_Content_Telegram_Error As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' T5 is read three times per round to feed three separate edge flags. There is one for each
    ''' state where an established SCP connection causes a transition: REQUESTED_NO_SCP,
    ''' IMPERMISSIBLE_NO_SCP and DISCONNECTED_NO_SCP.
    ''' </summary>
    Protected T5in_SCP_Connection_Established As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' T10 is read four times per round, for ACTIVE, DISCONNECTED, IMPERMISSIBLE and SUSPENDED. A
    ''' rising edge moves ACTIVE and SUSPENDED to REQUESTED_NO_SCP, DISCONNECTED to
    ''' DISCONNECTED_NO_SCP, and IMPERMISSIBLE to IMPERMISSIBLE_NO_SCP.
    ''' </summary>
    Protected T10in_SCP_Connection_Terminated As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected T12out_Terminate_SCP_Connection As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    ''' <summary>
    ''' The connection state is written on entry to each state except ACTIVE and ESTABLISHING, using
    ''' the state's own name without its path prefix. After a completed transition it therefore
    ''' names the innermost state entered. For example, the default entry of ACTIVE leaves it at
    ''' WAITING_FOR_VERSION_CHECK.
    ''' </summary>
    Protected d50out_PDI_Connection_State As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' The ESTABLISHING timeout passed to RtsStartTimer. It bounds how long the version check,
    ''' initialisation and status phases together may take before a retry. The timer keeps running
    ''' through all three sub-states until ESTABLISHING is left.
    ''' </summary>
    Protected D2in_Con_tmax_PDI_Connection As SySimFWK.OInputPort(Of Integer)
    ''' <summary>
    ''' Set True on each entry to REQUESTED_NO_SCP. That happens from ACTIVE and SUSPENDED on a T10
    ''' edge, from IMPERMISSIBLE_NO_SCP on a T45 edge, and from DISCONNECTED_NO_SCP on a T49 edge.
    ''' </summary>
    Protected T6out_Establish_SCP_Connection As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    ''' <summary>
    ''' T48 disables from three states. From ACTIVE it closes the PDI normally and goes to
    ''' DISCONNECTED. From SUSPENDED it goes to DISCONNECTED with nothing sent. From
    ''' REQUESTED_NO_SCP it falls back to DISCONNECTED_NO_SCP.
    ''' </summary>
    Protected T48in_Disable_Or_Disconnect_PDI_EfeS As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' T49 enables from DISCONNECTED, going straight into ACTIVE, and from DISCONNECTED_NO_SCP,
    ''' going to REQUESTED_NO_SCP.
    ''' </summary>
    Protected T49in_Enable_Or_Connect_PDI_EfeS As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' T45 takes IMPERMISSIBLE to ACTIVE and IMPERMISSIBLE_NO_SCP to REQUESTED_NO_SCP. Its edges
    ''' are not acted on in any other state.
    ''' </summary>
    Protected T45in_Reset_Severe_Error As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' A T47 edge acts only while ESTABLISHING is in OTHER_VERSION_REQUIRED. There it restarts the
    ''' version check with D3in as latched at that moment.
    ''' </summary>
    Protected T47in_Con_Other_PDI_Version_Available As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' Read when a "not match" result arrives. False leads to OTHER_VERSION_REQUIRED inside ACTIVE;
    ''' True leads to SUSPENDED with a maintenance release.
    ''' </summary>
    Protected D39in_Con_Last_PDI_Version As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' Set True on the "not match" branch where D39in is False, before Cd_Close_PDI is sent and
    ''' before OTHER_VERSION_REQUIRED is entered.
    ''' </summary>
    Protected T46out_Con_Other_PDI_Version_Request As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    ''' <summary>
    ''' T44 acts only while ACTIVE, in any of its sub-states. It releases the PDI for maintenance
    ''' and enters SUSPENDED.
    ''' </summary>
    Protected T44in_Initiate_Maintenance As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' Holds one of ten fixed strings: "No Error" from the initial transition, three EIL and three
    ''' EfeS error texts, "PDI Normal Close", "PDI Timeout" or "PDI Other Version Required".
    ''' Transitions that do not write it leave the last reason visible.
    ''' </summary>
    Protected d60out_PDI_Close_Reason As SySimFWK.OOutputPort(Of String)
    
    ''' <summary>
    ''' Starts as "unknown" in cOp1_init. It then takes the Result string of each version check that
    ''' fires a transition. A Result that fires nothing leaves it unchanged.
    ''' </summary>
    Private Mem_PDI_Version_Result As String
    ''' <summary>
    ''' Starts from D4in in cOp1_init. Each of the four version-check branches then overwrites it
    ''' with the ChecksumData reported in the message.
    ''' </summary>
    Private Mem_Checksum_Data As String
    
    ''' <summary>
    ''' TypeConverter adds no members. The attribute accessors call ConvertToString and
    ''' ConvertFromString on SMSupport.TypeConverterBase directly.
    ''' </summary>
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class
    
    ''' <summary>
    ''' This runs only in the initial transition. It is the only place that writes "No Error", so
    ''' later connections keep the previous close reason until a new one is set.
    ''' </summary>
    Public Sub cOp1_init()
        d60out_PDI_Close_Reason.SetValue("No Error")
        Mem_PDI_Version_Result = "unknown"
        ' Taken from D4in as latched at start-up. Each later version check that fires replaces it
        ' with the checksum reported in the message.
        Mem_Checksum_Data = D4in_Con_Checksum_Data.GetLatchedValue()
    End Sub
    
    ''' <summary>
    ''' Each call fires at most one transition and returns. The order of the checks is therefore the
    ''' priority when several triggers are set. RetValue is True if something fired. With
    ''' ChangeEventsActive False, only the initial transition out of NotIn_S_SCI_EfeS_Prim can fire.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        ' CurrentStateId is set before each group of checks to the id of that group's source
        ' state. SenseTrigger looks for that id followed by "|" in OperatedStates, the same form
        ' every RtsEnter_ and RtsExitSSOf_ procedure appends. The id used here must therefore
        ' match the one its state records.
        Dim CurrentStateId As String = Nothing
        ' The nested transition is checked before the top-level ones. T47 rising in
        ' OTHER_VERSION_REQUIRED restarts ESTABLISHING without leaving ACTIVE, so the connection
        ' state stays ACTIVE.
        If RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED Then
            ' The same id that RtsEnter_OTHER_VERSION_REQUIRED and
            ' RtsExitSSOf_OTHER_VERSION_REQUIRED record, so a re-entry earlier in the round blocks
            ' this check.
            CurrentStateId = "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8"
            ' ChgFlg7 is the rising edge of T47in_Con_Other_PDI_Version_Available.
            If SenseTrigger(ChgFlg7, ChangeEventsActive, CurrentStateId) Then
                ' Exiting ESTABLISHING records the OTHER_VERSION_REQUIRED and ESTABLISHING ids and
                ' stops the timer. RtsCurrent_S_SCI_EfeS_Prim stays ACTIVE, and the ACTIVE id is
                ' not recorded. A later pass in the same round can therefore still fire an ACTIVE
                ' transition, such as a T20 edge set together with T47.
                RtsExit_ESTABLISHING()
                ' TraceEnter reports the id of the transition being taken, for tracing only, and
                ' changes no state. Each transition reports its path this way after leaving the
                ' source and before entering the target.
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "6dd71406-c690-4a8f-9641-9fdd6703c223", 0, SimSupport.SimPrimitives.NullString)
                ' Re-entry restarts the ESTABLISHING timer and sends a fresh version check
                ' carrying the current D3in value.
                RtsDefault_ESTABLISHING()
                ' Setting RetValue and returning at once is what limits each call to one
                ' transition. The caller decides whether to call again.
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            ' All six ACTIVE groups share this id. Once ACTIVE has been entered or left in the
            ' current round, none of them can fire until OperatedStates is cleared.
            CurrentStateId = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"
            ' ChgFlg1 is T10in_SCP_Connection_Terminated. It is checked before the error triggers.
            ' If termination and an error rise together, ACTIVE is then recorded in OperatedStates
            ' and no error transition can fire in this round.
            If SenseTrigger(ChgFlg1, ChangeEventsActive, CurrentStateId) Then
                ' Whichever ACTIVE sub-state is current is left here, including ESTABLISHED. A
                ' terminated SCP connection is therefore handled the same way whether the PDI was
                ' established or still being set up.
                RtsExit_ACTIVE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "adc1752a-ba4f-4a6e-b0cd-2310f65326a3", 0, SimSupport.SimPrimitives.NullString)
                ' Entering REQUESTED_NO_SCP sets Establish_SCP_Connection, so a terminated SCP
                ' connection in ACTIVE at once asks for a new one. No Cd_Close_PDI is sent and the
                ' close reason is left unchanged.
                RtsEnter_REQUESTED_NO_SCP()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            CurrentStateId = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"
            ' ChgFlg2 is T20in_Protocol_Error. Locally detected errors send Cd_Close_PDI as well
            ' as setting the close reason. The EfeS-reported resets in
            ' RtsMsg_Reset_PDI_In_S_SCI_EfeS_Prim only set the reason.
            If SenseTrigger(ChgFlg2, ChangeEventsActive, CurrentStateId) Then
                RtsExit_ACTIVE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "d6cf83b4-895d-40c5-87ca-b5d1592b6343", 0, SimSupport.SimPrimitives.NullString)
                ' The reason output is written before the close command is sent. Both happen after
                ' ACTIVE has been left and before IMPERMISSIBLE is entered, so the
                ' connection-state output still holds the last ACTIVE sub-state while they run.
                d60out_PDI_Close_Reason.SetValue("EIL Protocol Error")
                P1inout.SendEvent(New Cd_Close_PDI(CloseReason.ProtocolError))
                ' IMPERMISSIBLE is left only by a T10 edge to IMPERMISSIBLE_NO_SCP or by a T45
                ' edge back to ACTIVE. None of the message handlers in this class acts in this
                ' state.
                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            CurrentStateId = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"
            ' ChgFlg3 is T21in_Formal_Telegram_Error.
            If SenseTrigger(ChgFlg3, ChangeEventsActive, CurrentStateId) Then
                RtsExit_ACTIVE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "71081929-9c4f-4d0b-abb0-9486ac16259a", 0, SimSupport.SimPrimitives.NullString)
                d60out_PDI_Close_Reason.SetValue("EIL Formal Telegram Error")
                P1inout.SendEvent(New Cd_Close_PDI(CloseReason.FormalTelegramError))
                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            CurrentStateId = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"
            ' ChgFlg4 is T22in_Content_Telegram_Error.
            If SenseTrigger(ChgFlg4, ChangeEventsActive, CurrentStateId) Then
                RtsExit_ACTIVE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "8eac55f2-d1cb-48ce-a52e-dc92e84f2516", 0, SimSupport.SimPrimitives.NullString)
                d60out_PDI_Close_Reason.SetValue("EIL Content Telegram Error")
                P1inout.SendEvent(New Cd_Close_PDI(CloseReason.ContentTelegramError))
                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            CurrentStateId = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"
            ' ChgFlg5 is T44in_Initiate_Maintenance. The close reason is left as it was.
            If SenseTrigger(ChgFlg5, ChangeEventsActive, CurrentStateId) Then
                RtsExit_ACTIVE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "6f1e41d7-89fd-4867-a999-81ae4418cdff", 0, SimSupport.SimPrimitives.NullString)
                ' ACTIVE, and with it the ESTABLISHING timer, is left before the release is sent.
                ' No PDI close command accompanies the release.
                P1inout.SendEvent(New Cd_Release_PDI_for_Maintenance())
                RtsEnter_SUSPENDED()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            CurrentStateId = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"
            ' ChgFlg6 is T48in_Disable_Or_Disconnect_PDI_EfeS. These ACTIVE transitions apply in
            ' every sub-state of ACTIVE, because RtsExit_ACTIVE leaves whichever one is current.
            If SenseTrigger(ChgFlg6, ChangeEventsActive, CurrentStateId) Then
                RtsExit_ACTIVE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "dfacabaf-2173-4efd-9c97-1641a9c3afde", 0, SimSupport.SimPrimitives.NullString)
                ' Here the close command goes out before the reason output is written, the
                ' opposite order to the error branches above. Both finish before DISCONNECTED is
                ' entered.
                P1inout.SendEvent(New Cd_Close_PDI(CloseReason.NormalClose))
                d60out_PDI_Close_Reason.SetValue("PDI Normal Close")
                ' From DISCONNECTED, a T49 edge re-enters ACTIVE without a new SCP request, and a
                ' T10 edge drops to DISCONNECTED_NO_SCP.
                RtsEnter_DISCONNECTED()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED Then
            CurrentStateId = "40ece123-bc4c-4e07-849a-9cd439d1df20"
            ' ChgFlg8 is T10in_SCP_Connection_Terminated.
            If SenseTrigger(ChgFlg8, ChangeEventsActive, CurrentStateId) Then
                RtsExit_DISCONNECTED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "a28895f3-5920-475f-936b-b9d8550db36d", 0, SimSupport.SimPrimitives.NullString)
                ' No command is sent on this path; only the connection-state output changes.
                RtsEnter_DISCONNECTED_NO_SCP()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED Then
            CurrentStateId = "40ece123-bc4c-4e07-849a-9cd439d1df20"
            ' ChgFlg9 is T49in_Enable_Or_Connect_PDI_EfeS. It goes straight to ACTIVE without
            ' requesting an SCP connection, because the connection already exists.
            If SenseTrigger(ChgFlg9, ChangeEventsActive, CurrentStateId) Then
                RtsExit_DISCONNECTED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "4f50c1c4-3294-445a-97a0-01d10572767b", 0, SimSupport.SimPrimitives.NullString)
                ' The default entry of ACTIVE starts the ESTABLISHING timer with D2in and sends
                ' Cd_PDI_Version_Check with D3in, both as latched at this point.
                RtsDefault_ACTIVE()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP Then
            CurrentStateId = "59a690f6-ad8a-45d0-bdab-1e4be11e336f"
            ' ChgFlg10 is T49in_Enable_Or_Connect_PDI_EfeS. Entering REQUESTED_NO_SCP sets the
            ' Establish_SCP_Connection output.
            If SenseTrigger(ChgFlg10, ChangeEventsActive, CurrentStateId) Then
                RtsExit_DISCONNECTED_NO_SCP()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "f437e971-05e2-4bea-bfea-42095d550829", 0, SimSupport.SimPrimitives.NullString)
                ' REQUESTED_NO_SCP is also reached from IMPERMISSIBLE_NO_SCP on a reset, and from
                ' SUSPENDED or ACTIVE when the SCP connection terminates.
                RtsEnter_REQUESTED_NO_SCP()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP Then
            CurrentStateId = "59a690f6-ad8a-45d0-bdab-1e4be11e336f"
            ' ChgFlg11 is T5in_SCP_Connection_Established.
            If SenseTrigger(ChgFlg11, ChangeEventsActive, CurrentStateId) Then
                RtsExit_DISCONNECTED_NO_SCP()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "c9ab36eb-8292-445a-a181-2202276d1891", 0, SimSupport.SimPrimitives.NullString)
                ' An SCP connection that appears while disconnected is recorded by moving to
                ' DISCONNECTED. The PDI still stays down until a T49 edge arrives.
                RtsEnter_DISCONNECTED()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE Then
            CurrentStateId = "23d3f36e-104b-4e3c-8de3-ce795184e4b1"
            ' ChgFlg12 is T10in_SCP_Connection_Terminated.
            If SenseTrigger(ChgFlg12, ChangeEventsActive, CurrentStateId) Then
                RtsExit_IMPERMISSIBLE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "ebf11713-f57a-4f34-b1b1-68a9ea479095", 0, SimSupport.SimPrimitives.NullString)
                ' From IMPERMISSIBLE_NO_SCP a T45 reset leads to REQUESTED_NO_SCP, and a T5 edge
                ' returns to IMPERMISSIBLE.
                RtsEnter_IMPERMISSIBLE_NO_SCP()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE Then
            CurrentStateId = "23d3f36e-104b-4e3c-8de3-ce795184e4b1"
            ' ChgFlg13 is T45in_Reset_Severe_Error. The close reason set on entering IMPERMISSIBLE
            ' is kept until another transition overwrites it.
            If SenseTrigger(ChgFlg13, ChangeEventsActive, CurrentStateId) Then
                RtsExit_IMPERMISSIBLE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "c8a1d204-f130-4e77-bee4-bbe096c98cba", 0, SimSupport.SimPrimitives.NullString)
                ' A reset from IMPERMISSIBLE goes through the full default entry, so a new version
                ' check is sent and the timer restarts with D2in.
                RtsDefault_ACTIVE()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP Then
            CurrentStateId = "b8180ee0-f815-4867-bb62-832cd4094618"
            ' ChgFlg14 is T45in_Reset_Severe_Error.
            If SenseTrigger(ChgFlg14, ChangeEventsActive, CurrentStateId) Then
                RtsExit_IMPERMISSIBLE_NO_SCP()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "e337cf1a-f39e-440b-a3f9-56b3a185257c", 0, SimSupport.SimPrimitives.NullString)
                ' Establish_SCP_Connection is set True again on this entry.
                RtsEnter_REQUESTED_NO_SCP()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP Then
            CurrentStateId = "b8180ee0-f815-4867-bb62-832cd4094618"
            ' ChgFlg15 is T5in_SCP_Connection_Established.
            If SenseTrigger(ChgFlg15, ChangeEventsActive, CurrentStateId) Then
                RtsExit_IMPERMISSIBLE_NO_SCP()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "bf5be094-bbfa-4bc4-ab35-47e9088fc94d", 0, SimSupport.SimPrimitives.NullString)
                ' Without a reset, the state returns to IMPERMISSIBLE once the connection is back,
                ' and the last close reason stays in place.
                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Exit Sub
            End If
        End If
        ' The initial transition does not go through SenseTrigger, so it fires on the first
        ' run-to-completion whatever the flags are. cOp1_init runs before DISCONNECTED_NO_SCP is
        ' entered.
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_NotIn_S_SCI_EfeS_Prim Then
            ' The initial check comes after every change-triggered check. All of those need a
            ' state other than NotIn, so on the first call only this one can match.
            CurrentStateId = "25a121d1-a36d-4cc8-afe9-d2cf634e7b8f"
            ' The initial pseudostate is reported as entered and left at once, and the transition
            ' is then traced, before any real state is entered.
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "25a121d1-a36d-4cc8-afe9-d2cf634e7b8f", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "25a121d1-a36d-4cc8-afe9-d2cf634e7b8f", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "813630cc-a126-4adb-8011-6ae755533327", 0, SimSupport.SimPrimitives.NullString)
            ' cOp1_init latches D4in here. The checksum held from start-up is therefore whatever
            ' D4in holds before any message or change round.
            cOp1_init()
            ' The model starts in DISCONNECTED_NO_SCP with the connection-state output set to
            ' match. Nothing is sent on P1inout, and Establish_SCP_Connection is not written.
            RtsEnter_DISCONNECTED_NO_SCP()
            RetValue = True
            Exit Sub
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP Then
            CurrentStateId = "a598dff8-2813-4044-91cf-7925354bb8c6"
            ' ChgFlg16 is T48in_Disable_Or_Disconnect_PDI_EfeS.
            If SenseTrigger(ChgFlg16, ChangeEventsActive, CurrentStateId) Then
                ' This transition does not write Establish_SCP_Connection.
                RtsExit_REQUESTED_NO_SCP()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "edf1b7ca-c6d5-4c30-9fe4-5b12b2e5c947", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_DISCONNECTED_NO_SCP()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP Then
            CurrentStateId = "a598dff8-2813-4044-91cf-7925354bb8c6"
            ' ChgFlg17 is T5in_SCP_Connection_Established.
            If SenseTrigger(ChgFlg17, ChangeEventsActive, CurrentStateId) Then
                RtsExit_REQUESTED_NO_SCP()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "5a624c8a-62bd-4ccc-b059-7bdcf9f000ce", 0, SimSupport.SimPrimitives.NullString)
                ' With the SCP connection now established, the default entry of ACTIVE starts a
                ' version check and the timer.
                RtsDefault_ACTIVE()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED Then
            CurrentStateId = "b611af78-b8d5-4a88-b90a-84b47baabee5"
            ' ChgFlg18 is T10in_SCP_Connection_Terminated.
            If SenseTrigger(ChgFlg18, ChangeEventsActive, CurrentStateId) Then
                RtsExit_SUSPENDED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "2e0fc8a2-818b-40d6-91c5-b15609fda445", 0, SimSupport.SimPrimitives.NullString)
                ' No close command is sent on this path, and the close reason keeps whatever was
                ' last written.
                RtsEnter_REQUESTED_NO_SCP()
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED Then
            CurrentStateId = "b611af78-b8d5-4a88-b90a-84b47baabee5"
            ' ChgFlg19 is T48in_Disable_Or_Disconnect_PDI_EfeS.
            If SenseTrigger(ChgFlg19, ChangeEventsActive, CurrentStateId) Then
                RtsExit_SUSPENDED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "254da337-b7a6-4bef-b3bd-786b02e6678e", 0, SimSupport.SimPrimitives.NullString)
                ' Disabling while suspended goes to DISCONNECTED with no command sent.
                RtsEnter_DISCONNECTED()
                RetValue = True
                Exit Sub
            End If
        End If
        ' False ends the message-handler loops and the start-up loop. RunChangeEvents ignores it
        ' and runs its fixed number of passes anyway.
        RetValue = False
    End Sub
    
    ''' <summary>
    ''' The model id must be set before SimInitialize and registration. States are set to NotIn
    ''' under the lock so the first SMQueueStep performs the initial transition. CurrentTime stays
    ''' Nothing until the first SMStep.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        ' The same model id is returned for the "$Model" attribute by RtsGetAttributeValue.
        SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimSupport.SimPrimitives.SimInitialize()
        CurrentTime = Nothing
        ' The class id registered here must equal the $ClassID value returned by
        ' RtsGetAttributeValue.
        SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.Register, "12a3fc7b-e1a9-4000-a330-e34983cb84c8", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        ' The semaphore is created here, before the lock on the next line and before any handler
        ' can lock it.
        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        ' The state variables are reset while RtsBusy is held, so a handler holding the lock
        ' cannot run between the three writes.
        SMSupport.RtsBase.RtsLock(RtsBusy)
        ' The timer object is created once here. RtsEnter_ESTABLISHING only starts it, and the
        ' ESTABLISHING exit and the timer handler only stop it.
        SMSupport.RtsBase.RtsCreateTimer(RtsAttESTABLISHING_Timer1)
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_NotIn_S_SCI_EfeS_Prim
        RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_NotIn_ACTIVE
        RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_NotIn_ESTABLISHING
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    
    ''' <summary>
    ''' Only the registration made in SMGInitialize is undone. The state variables, timer and
    ''' semaphore are left as they are.
    ''' </summary>
    Public Sub SMGTerminate()
        SimSupport.SimPrimitives.RtsUnregister(Me)
    End Sub
    
    ''' <summary>
    ''' ACTIVE and ESTABLISHING leave the connection-state output to the sub-state entered next.
    ''' After the default entry, the output reads WAITING_FOR_VERSION_CHECK.
    ''' </summary>
    Private Sub RtsEnter_ACTIVE()
        ' The Contains test keeps each id at most once in OperatedStates, however often the state
        ' is entered or left in a round.
        If Not OperatedStates.Contains("f589d9b0-1cfe-4a0b-9e13-86a8d0898523|") Then
            OperatedStates = OperatedStates + "f589d9b0-1cfe-4a0b-9e13-86a8d0898523|"
        End If
        ' On every entry the order is: StateEnter notice, SimCore.EnterState, state variable, then
        ' any output write.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "f589d9b0-1cfe-4a0b-9e13-86a8d0898523", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("f589d9b0-1cfe-4a0b-9e13-86a8d0898523", "ACTIVE")
        ' Setting this is what makes the ACTIVE checks in RtsRunToCompletion apply. Every path
        ' into ACTIVE goes through RtsDefault_ACTIVE, which then enters ESTABLISHING before
        ' returning.
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE
    End Sub
    
    Private Sub RtsEnter_DISCONNECTED()
        If Not OperatedStates.Contains("40ece123-bc4c-4e07-849a-9cd439d1df20|") Then
            OperatedStates = OperatedStates + "40ece123-bc4c-4e07-849a-9cd439d1df20|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "40ece123-bc4c-4e07-849a-9cd439d1df20", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("40ece123-bc4c-4e07-849a-9cd439d1df20", "DISCONNECTED")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED
        ' The output is written after the state variable, so it is set from the same entry that
        ' changed the state.
        d50out_PDI_Connection_State.SetValue("DISCONNECTED")
    End Sub
    
    Private Sub RtsEnter_DISCONNECTED_NO_SCP()
        If Not OperatedStates.Contains("59a690f6-ad8a-45d0-bdab-1e4be11e336f|") Then
            OperatedStates = OperatedStates + "59a690f6-ad8a-45d0-bdab-1e4be11e336f|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "59a690f6-ad8a-45d0-bdab-1e4be11e336f", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("59a690f6-ad8a-45d0-bdab-1e4be11e336f", "DISCONNECTED_NO_SCP")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP
        d50out_PDI_Connection_State.SetValue("DISCONNECTED_NO_SCP")
    End Sub
    
    Private Sub RtsEnter_IMPERMISSIBLE()
        If Not OperatedStates.Contains("23d3f36e-104b-4e3c-8de3-ce795184e4b1|") Then
            OperatedStates = OperatedStates + "23d3f36e-104b-4e3c-8de3-ce795184e4b1|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "23d3f36e-104b-4e3c-8de3-ce795184e4b1", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("23d3f36e-104b-4e3c-8de3-ce795184e4b1", "IMPERMISSIBLE")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE
        d50out_PDI_Connection_State.SetValue("IMPERMISSIBLE")
    End Sub
    
    Private Sub RtsEnter_IMPERMISSIBLE_NO_SCP()
        If Not OperatedStates.Contains("b8180ee0-f815-4867-bb62-832cd4094618|") Then
            OperatedStates = OperatedStates + "b8180ee0-f815-4867-bb62-832cd4094618|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "b8180ee0-f815-4867-bb62-832cd4094618", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("b8180ee0-f815-4867-bb62-832cd4094618", "IMPERMISSIBLE_NO_SCP")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP
        d50out_PDI_Connection_State.SetValue("IMPERMISSIBLE_NO_SCP")
    End Sub
    
    ''' <summary>
    ''' The Establish_SCP_Connection output is set on every entry, from any source state.
    ''' </summary>
    Private Sub RtsEnter_REQUESTED_NO_SCP()
        If Not OperatedStates.Contains("a598dff8-2813-4044-91cf-7925354bb8c6|") Then
            OperatedStates = OperatedStates + "a598dff8-2813-4044-91cf-7925354bb8c6|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "a598dff8-2813-4044-91cf-7925354bb8c6", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("a598dff8-2813-4044-91cf-7925354bb8c6", "REQUESTED_NO_SCP")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP
        ' The connection-state output is written before Establish_SCP_Connection is raised.
        d50out_PDI_Connection_State.SetValue("REQUESTED_NO_SCP")
        T6out_Establish_SCP_Connection.SetValue(True)
    End Sub
    
    Private Sub RtsEnter_SUSPENDED()
        If Not OperatedStates.Contains("b611af78-b8d5-4a88-b90a-84b47baabee5|") Then
            OperatedStates = OperatedStates + "b611af78-b8d5-4a88-b90a-84b47baabee5|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "b611af78-b8d5-4a88-b90a-84b47baabee5", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("b611af78-b8d5-4a88-b90a-84b47baabee5", "SUSPENDED")
        RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED
        d50out_PDI_Connection_State.SetValue("SUSPENDED")
    End Sub
    
    ''' <summary>
    ''' RtsCurrent_ESTABLISHING is not set here. It still reads NotIn_ESTABLISHING until
    ''' RtsDefault_ESTABLISHING enters WAITING_FOR_VERSION_CHECK straight after.
    ''' </summary>
    Private Sub RtsEnter_ESTABLISHING()
        If Not OperatedStates.Contains("bdcc7435-7f33-4928-ae06-59dfc65451ee|") Then
            OperatedStates = OperatedStates + "bdcc7435-7f33-4928-ae06-59dfc65451ee|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "bdcc7435-7f33-4928-ae06-59dfc65451ee", 0, SimSupport.SimPrimitives.NullString)
        ' The path name carries the ACTIVE prefix, marking ESTABLISHING as nested inside it.
        SimCore.EnterState("bdcc7435-7f33-4928-ae06-59dfc65451ee", "ACTIVE::ESTABLISHING")
        RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING
        ' The duration is read from D2in only at entry. A change while the timer runs takes effect
        ' on the next entry.
        SMSupport.RtsBase.RtsStartTimer(RtsAttESTABLISHING_Timer1, D2in_Con_tmax_PDI_Connection.GetLatchedValue(), CurrentTime)
    End Sub
    
    Private Sub RtsEnter_ESTABLISHED()
        If Not OperatedStates.Contains("b9b274ca-51f6-4d04-b575-d606028484e7|") Then
            OperatedStates = OperatedStates + "b9b274ca-51f6-4d04-b575-d606028484e7|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "b9b274ca-51f6-4d04-b575-d606028484e7", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("b9b274ca-51f6-4d04-b575-d606028484e7", "ACTIVE::ESTABLISHED")
        RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHED
        ' ESTABLISHED has no timer of its own. The ESTABLISHING timer was already stopped when
        ' ESTABLISHING was left on the way here.
        d50out_PDI_Connection_State.SetValue("ESTABLISHED")
    End Sub
    
    Private Sub RtsEnter_WAITING_FOR_VERSION_CHECK()
        If Not OperatedStates.Contains("9a914b97-6ed7-4a6d-8a4d-610d8bb245d0|") Then
            OperatedStates = OperatedStates + "9a914b97-6ed7-4a6d-8a4d-610d8bb245d0|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "9a914b97-6ed7-4a6d-8a4d-610d8bb245d0", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("9a914b97-6ed7-4a6d-8a4d-610d8bb245d0", "ACTIVE::ESTABLISHING::WAITING_FOR_VERSION_CHECK")
        RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK
        ' Every default entry of ESTABLISHING ends here, including the retries after a timeout or
        ' a T47 edge.
        d50out_PDI_Connection_State.SetValue("WAITING_FOR_VERSION_CHECK")
    End Sub
    
    Private Sub RtsEnter_WAITING_FOR_INITIALISATION()
        If Not OperatedStates.Contains("ef441dfe-7565-4ca3-97e8-94ecc3b3b025|") Then
            OperatedStates = OperatedStates + "ef441dfe-7565-4ca3-97e8-94ecc3b3b025|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "ef441dfe-7565-4ca3-97e8-94ecc3b3b025", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("ef441dfe-7565-4ca3-97e8-94ecc3b3b025", "ACTIVE::ESTABLISHING::WAITING_FOR_INITIALISATION")
        RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION
        ' Reached from WAITING_FOR_VERSION_CHECK on a "match" whose checksum equals D4in. A
        ' Start_Initialisation message moves it on to RECEIVING_STATUS.
        d50out_PDI_Connection_State.SetValue("WAITING_FOR_INITIALISATION")
    End Sub
    
    Private Sub RtsEnter_RECEIVING_STATUS()
        If Not OperatedStates.Contains("f9fbd6fa-9c83-489f-8748-0aa539878f54|") Then
            OperatedStates = OperatedStates + "f9fbd6fa-9c83-489f-8748-0aa539878f54|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "f9fbd6fa-9c83-489f-8748-0aa539878f54", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("f9fbd6fa-9c83-489f-8748-0aa539878f54", "ACTIVE::ESTABLISHING::RECEIVING_STATUS")
        RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS
        ' Only an Initialisation_Completed message leaves this sub-state forward, into
        ' ESTABLISHED.
        d50out_PDI_Connection_State.SetValue("RECEIVING_STATUS")
    End Sub
    
    Private Sub RtsEnter_OTHER_VERSION_REQUIRED()
        If Not OperatedStates.Contains("dbc2b1b7-bfe0-471d-96a8-0fee278e94e8|") Then
            OperatedStates = OperatedStates + "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("dbc2b1b7-bfe0-471d-96a8-0fee278e94e8", "ACTIVE::ESTABLISHING::OTHER_VERSION_REQUIRED")
        RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED
        ' Left by a T47 edge, which restarts ESTABLISHING, or by a timeout, which closes with
        ' reason Timeout and also restarts ESTABLISHING.
        d50out_PDI_Connection_State.SetValue("OTHER_VERSION_REQUIRED")
    End Sub
    
    ''' <summary>
    ''' Exit procedures do nothing unless the named state is current. RtsExit_ACTIVE also leaves
    ''' ESTABLISHING or ESTABLISHED and their sub-states, and it stops the timer. The top-level
    ''' state variable is not reset, so each exit must be followed by an Enter in the same
    ''' transition.
    ''' </summary>
    Private Sub RtsExit_ACTIVE()
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            ' The StateExit notice for ACTIVE goes out before its sub-states are exited, so the
            ' trace shows the outer exit first and then the inner ones.
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "f589d9b0-1cfe-4a0b-9e13-86a8d0898523", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_ACTIVE()
        End If
    End Sub
    
    Private Sub RtsExit_DISCONNECTED()
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "40ece123-bc4c-4e07-849a-9cd439d1df20", 0, SimSupport.SimPrimitives.NullString)
            ' DISCONNECTED has no sub-states, so its RtsExitSSOf_ procedure only records the id.
            RtsExitSSOf_DISCONNECTED()
        End If
    End Sub
    
    Private Sub RtsExit_DISCONNECTED_NO_SCP()
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "59a690f6-ad8a-45d0-bdab-1e4be11e336f", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_DISCONNECTED_NO_SCP()
        End If
    End Sub
    
    Private Sub RtsExit_IMPERMISSIBLE()
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "23d3f36e-104b-4e3c-8de3-ce795184e4b1", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_IMPERMISSIBLE()
        End If
    End Sub
    
    Private Sub RtsExit_IMPERMISSIBLE_NO_SCP()
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "b8180ee0-f815-4867-bb62-832cd4094618", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_IMPERMISSIBLE_NO_SCP()
        End If
    End Sub
    
    Private Sub RtsExit_REQUESTED_NO_SCP()
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "a598dff8-2813-4044-91cf-7925354bb8c6", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_REQUESTED_NO_SCP()
        End If
    End Sub
    
    Private Sub RtsExit_SUSPENDED()
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "b611af78-b8d5-4a88-b90a-84b47baabee5", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_SUSPENDED()
        End If
    End Sub
    
    ''' <summary>
    ''' The timer is stopped on every exit from ESTABLISHING, whichever transition causes it.
    ''' </summary>
    Private Sub RtsExit_ESTABLISHING()
        If RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "bdcc7435-7f33-4928-ae06-59dfc65451ee", 0, SimSupport.SimPrimitives.NullString)
            ' Sub-states are exited, and their ids recorded, before the timer is stopped.
            RtsExitSSOf_ESTABLISHING()
            SMSupport.RtsBase.RtsStopTimer(RtsAttESTABLISHING_Timer1)
        End If
    End Sub
    
    Private Sub RtsExit_ESTABLISHED()
        If RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHED Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "b9b274ca-51f6-4d04-b575-d606028484e7", 0, SimSupport.SimPrimitives.NullString)
            ' ESTABLISHED has no sub-states, so only its id is recorded.
            RtsExitSSOf_ESTABLISHED()
        End If
    End Sub
    
    Private Sub RtsExit_WAITING_FOR_VERSION_CHECK()
        If RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "9a914b97-6ed7-4a6d-8a4d-610d8bb245d0", 0, SimSupport.SimPrimitives.NullString)
            ' Called on its own when a version-check result moves to a sibling sub-state. It is
            ' also called through RtsExitSSOf_ESTABLISHING when ESTABLISHING itself is left.
            RtsExitSSOf_WAITING_FOR_VERSION_CHECK()
        End If
    End Sub
    
    Private Sub RtsExit_WAITING_FOR_INITIALISATION()
        If RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "ef441dfe-7565-4ca3-97e8-94ecc3b3b025", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_WAITING_FOR_INITIALISATION()
        End If
    End Sub
    
    Private Sub RtsExit_RECEIVING_STATUS()
        If RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "f9fbd6fa-9c83-489f-8748-0aa539878f54", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_RECEIVING_STATUS()
        End If
    End Sub
    
    Private Sub RtsExit_OTHER_VERSION_REQUIRED()
        If RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_OTHER_VERSION_REQUIRED()
        End If
    End Sub
    
    ''' <summary>
    ''' This enters ACTIVE, then ESTABLISHING, then WAITING_FOR_VERSION_CHECK, in that order. The
    ''' paired enter and exit notifications with no state change trace the default entry.
    ''' </summary>
    Private Sub RtsDefault_ACTIVE()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "d05ef1d3-8a6e-4d0a-8757-6cea24b4ce1a", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "d05ef1d3-8a6e-4d0a-8757-6cea24b4ce1a", 0, SimSupport.SimPrimitives.NullString)
        ' ACTIVE is entered first, so RtsCurrent_S_SCI_EfeS_Prim reads ACTIVE before the timer is
        ' started by the ESTABLISHING entry.
        RtsEnter_ACTIVE()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "48221f5b-f49a-4e9d-8649-858a1ea4c24c", 0, SimSupport.SimPrimitives.NullString)
        RtsDefault_ESTABLISHING()
    End Sub
    
    Private Sub RtsDefault_ESTABLISHING()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateEnter, "c9551e30-1655-4f5b-965e-7615f08937ba", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.StateExit, "c9551e30-1655-4f5b-965e-7615f08937ba", 0, SimSupport.SimPrimitives.NullString)
        ' Entering ESTABLISHING starts the timer before the version check is sent, so the timeout
        ' covers the whole exchange from the request onward.
        RtsEnter_ESTABLISHING()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "aae77615-89f3-41c3-8a73-9a17e4435ddf", 0, SimSupport.SimPrimitives.NullString)
        ' The version sent is D3in as latched at each entry, so a changed input takes effect on
        ' the next retry.
        P1inout.SendEvent(New Cd_PDI_Version_Check(D3in_Con_PDI_Version.GetLatchedValue()))
        RtsEnter_WAITING_FOR_VERSION_CHECK()
    End Sub
    
    ''' <summary>
    ''' The body is empty. An injected event leaves the state untouched, and RetValue keeps whatever
    ''' the caller passed in.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As S_SCI_EfeS_Prim)
    End Sub
    
    ''' <summary>
    ''' A name that is not recognised leaves Value unchanged and returns 0. Each state attribute is
    ''' tested twice; the second match overwrites the first with the same result.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As S_SCI_EfeS_Prim)
        ' The names "$ClassID", "$Model" and "$AttributeNames" also leave ReturnValue at 0. They
        ' write Value directly instead of going through the converter.
        Dim ReturnValue As Integer = 0
        If Name = "RtsCurrent_S_SCI_EfeS_Prim" Then
            ' ConvertToString writes the text form into Value through its ByRef argument. Its
            ' Integer result becomes the status handed back in RetValue.
            ReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_EfeS_Prim, "RtsS_SCI_EfeS_Prim_States")
        End If
        If Name = "RtsCurrent_ACTIVE" Then
            ReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsS_SCI_EfeS_PrimACTIVE_States")
        End If
        If Name = "RtsCurrent_ESTABLISHING" Then
            ReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsS_SCI_EfeS_PrimESTABLISHING_States")
        End If
        If Name = "RtsBusy" Then
            ReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "RtsCurrent_S_SCI_EfeS_Prim" Then
            ReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_EfeS_Prim, "RtsS_SCI_EfeS_Prim_States")
        End If
        If Name = "RtsCurrent_ACTIVE" Then
            ReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsS_SCI_EfeS_PrimACTIVE_States")
        End If
        If Name = "RtsCurrent_ESTABLISHING" Then
            ReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsS_SCI_EfeS_PrimESTABLISHING_States")
        End If
        If Name = "RtsBusy" Then
            ReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "$ClassID" Then
            ' The same class id that SMGInitialize registers.
            Value = "12a3fc7b-e1a9-4000-a330-e34983cb84c8"
        End If
        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' The count covers the duplicated names. The list reads
        ' "8|RtsCurrent_S_SCI_EfeS_Prim|RtsCurrent_ACTIVE|RtsCurrent_ESTABLISHING|RtsBusy|" and
        ' then repeats the same four names.
        If Name = "$AttributeNames" Then
            ' The leading "8" is the count of names that follow, each one preceded by "|".
            Value = "8"
            Value = Value + "|RtsCurrent_S_SCI_EfeS_Prim"
            Value = Value + "|RtsCurrent_ACTIVE"
            Value = Value + "|RtsCurrent_ESTABLISHING"
            Value = Value + "|RtsBusy"
            Value = Value + "|RtsCurrent_S_SCI_EfeS_Prim"
            Value = Value + "|RtsCurrent_ACTIVE"
            Value = Value + "|RtsCurrent_ESTABLISHING"
            Value = Value + "|RtsBusy"
        End If
        RetValue = ReturnValue
    End Sub
    
    ''' <summary>
    ''' Setting a state variable here bypasses entry and exit actions, output writes and the timer.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_EfeS_Prim)
        Dim ReturnValue As Integer = 0
        If Name = "RtsCurrent_S_SCI_EfeS_Prim" Then
            ' ConvertFromString parses Value into the field through its ByRef first argument,
            ' guided by the type name and Type given.
            ReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_EfeS_Prim, Value, "RtsS_SCI_EfeS_Prim_States", GetType(RtsS_SCI_EfeS_Prim_States))
        End If
        If Name = "RtsCurrent_ACTIVE" Then
            ReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_ACTIVE, Value, "RtsS_SCI_EfeS_PrimACTIVE_States", GetType(RtsS_SCI_EfeS_PrimACTIVE_States))
        End If
        If Name = "RtsCurrent_ESTABLISHING" Then
            ReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_ESTABLISHING, Value, "RtsS_SCI_EfeS_PrimESTABLISHING_States", GetType(RtsS_SCI_EfeS_PrimESTABLISHING_States))
        End If
        If Name = "RtsBusy" Then
            ReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
        ' Unknown names, including all "$" names, return 0 and change nothing.
        RetValue = ReturnValue
    End Sub
    
    ''' <summary>
    ''' Each message handler holds RtsBusy while the event and its run-to-completion execute. The
    ''' loop passes no change events, so after start-up it runs once and ends.
    ''' </summary>
    Public Sub RtsMsg_PDI_Not_Available()
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        ' Finish all state triggers.
        RtsMsg_PDI_Not_Available_In_S_SCI_EfeS_Prim(RetValue)
        ' The handler's own result is overwritten here, so the loop runs at least once even when
        ' the event fired nothing. That first pass is where the initial transition is taken if it
        ' is still pending.
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        ' The lock is released only after the loop. A timer handler or another message therefore
        ' waits for the whole event, including its follow-on transitions.
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
        
    End Sub
    
    ''' <summary>
    ''' The reset reason is passed unchanged to the state-level handler, which compares it with
    ''' three ResetReason values.
    ''' </summary>
    Public Sub RtsMsg_Reset_PDI(ByVal ReportedResetReason As ResetReason)
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        ' Finish all state triggers.
        RtsMsg_Reset_PDI_In_S_SCI_EfeS_Prim(RetValue, ReportedResetReason)
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
        
    End Sub
    
    ''' <summary>
    ''' The timer is stopped before the lock is taken, so it cannot fire again while its expiry is
    ''' handled.
    ''' </summary>
    Private Sub RtsESTABLISHING_Timer1()
        SMSupport.RtsBase.RtsStopTimer(RtsAttESTABLISHING_Timer1)
        Dim RetValue As Boolean = False
        ' The lock is taken after the stop. The timeout transition and its follow-on run both
        ' happen under the lock.
        SMSupport.RtsBase.RtsLock(RtsBusy)
        ' Finish all state triggers.
        RtsESTABLISHING_Timer1_In_S_SCI_EfeS_Prim(RetValue)
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
        
    End Sub
    
    ''' <summary>
    ''' The three message fields are passed on unchanged. The transition chosen depends on Result,
    ''' ChecksumData, D4in and D39in.
    ''' </summary>
    Public Sub RtsMsg_PDI_Version_Check(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        ' Finish all state triggers.
        RtsMsg_PDI_Version_Check_In_S_SCI_EfeS_Prim(RetValue, Result, ChecksumData, PDIVersion)
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
        
    End Sub
    
    ''' <summary>
    ''' Dispatch descends through the state levels: ACTIVE, then ESTABLISHING, then
    ''' WAITING_FOR_INITIALISATION.
    ''' </summary>
    Public Sub RtsMsg_Start_Initialisation()
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        ' Finish all state triggers.
        RtsMsg_Start_Initialisation_In_S_SCI_EfeS_Prim(RetValue)
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
        
    End Sub
    
    ''' <summary>
    ''' The message is acted on only in RECEIVING_STATUS, reached through the same three-level
    ''' descent.
    ''' </summary>
    Public Sub RtsMsg_Initialisation_Completed()
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        ' Finish all state triggers.
        RtsMsg_Initialisation_Completed_In_S_SCI_EfeS_Prim(RetValue)
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
        
    End Sub
    
    ''' <summary>
    ''' The message is acted on only in SUSPENDED.
    ''' </summary>
    Public Sub RtsMsg_PDI_Available()
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        ' Finish all state triggers.
        RtsMsg_PDI_Available_In_S_SCI_EfeS_Prim(RetValue)
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
        
    End Sub
    
    ''' <summary>
    ''' This drops from any sub-state of ACTIVE to SUSPENDED. Unlike the maintenance trigger, it
    ''' sends no release and leaves the close reason unchanged. It is ignored outside ACTIVE.
    ''' </summary>
    Private Sub RtsMsg_PDI_Not_Available_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            RtsExit_ACTIVE()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "1769486e-8dec-440d-970d-ced760daccd5", 0, SimSupport.SimPrimitives.NullString)
            ' SUSPENDED is entered directly, so the connection-state output becomes SUSPENDED. If
            ' the timer was running, the exit above stopped it.
            RtsEnter_SUSPENDED()
            RetValue = True
            Exit Sub
        End If
        RetValue = False
    End Sub
    
    ''' <summary>
    ''' Resets are honoured only in ACTIVE, and only for the three listed reasons. Any other
    ''' ResetReason, or any other state, leaves the state unchanged.
    ''' </summary>
    Private Sub RtsMsg_Reset_PDI_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean, ByVal ReportedResetReason As ResetReason)
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            ' The reasons are compared one by one, and the first equal value fires and returns.
            If ReportedResetReason = ResetReason.ProtocolError Then
                RtsExit_ACTIVE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "b99b4baa-7bbc-4949-900e-872eb7f1eca7", 0, SimSupport.SimPrimitives.NullString)
                d60out_PDI_Close_Reason.SetValue("EfeS Protocol Error")
                ' The "EfeS" prefix in these reason texts separates them from the "EIL" texts
                ' written for the T20 to T22 edges.
                Call RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Exit Sub
            End If
            If ReportedResetReason = ResetReason.ContentTelegramError Then
                RtsExit_ACTIVE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "963f76cf-4d57-4042-8097-0c1849d6485d", 0, SimSupport.SimPrimitives.NullString)
                d60out_PDI_Close_Reason.SetValue("EfeS Content Telegram Error")
                Call RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Exit Sub
            End If
            If ReportedResetReason = ResetReason.FormalTelegramError Then
                RtsExit_ACTIVE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "a4d3ad5f-71de-4207-9c75-3cc0dd35fddf", 0, SimSupport.SimPrimitives.NullString)
                d60out_PDI_Close_Reason.SetValue("EfeS Formal Telegram Error")
                Call RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    
    ''' <summary>
    ''' The timer runs only while in ESTABLISHING. In ESTABLISHED or any other top state, expiry
    ''' fires nothing.
    ''' </summary>
    Private Sub RtsESTABLISHING_Timer1_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)
        ' Dispatch descends one level per call: the top-level state here, the ACTIVE sub-state in
        ' the next procedure. A True from the inner call is returned as True; otherwise this level
        ' falls through to False.
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            Call RtsESTABLISHING_Timer1_In_ACTIVE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    
    Private Sub RtsESTABLISHING_Timer1_In_ACTIVE(ByRef RetValue As Boolean)
        If RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING Then
            ' A timeout does not leave ACTIVE. It closes the PDI with reason Timeout, then
            ' restarts ESTABLISHING, which restarts the timer and resends the version check. This
            ' retry repeats until a transition leaves ESTABLISHING.
            RtsExit_ESTABLISHING()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "e877ba8d-36f2-40d7-b76e-a3d62c4d352e", 0, SimSupport.SimPrimitives.NullString)
            ' As in the disable branch, the close command goes out before the reason output is
            ' written.
            P1inout.SendEvent(New Cd_Close_PDI(CloseReason.Timeout))
            d60out_PDI_Close_Reason.SetValue("PDI Timeout")
            ' The restart goes through RtsDefault_ESTABLISHING, whose entry restarts the timer
            ' from CurrentTime. When the expiry was detected by SMStep, that is the new step time
            ' SMStep has just assigned.
            Call RtsDefault_ESTABLISHING()
            RetValue = True
            Exit Sub
        End If
        RetValue = False
    End Sub
    
    Private Sub RtsMsg_PDI_Version_Check_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean, ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            Call RtsMsg_PDI_Version_Check_In_ACTIVE(RetValue, Result, ChecksumData, PDIVersion)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    
    ''' <summary>
    ''' ESTABLISHED and NotIn_ACTIVE both fall through to False, so a version-check result arriving
    ''' after set-up is ignored.
    ''' </summary>
    Private Sub RtsMsg_PDI_Version_Check_In_ACTIVE(ByRef RetValue As Boolean, ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
        If RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING Then
            Call RtsMsg_PDI_Version_Check_In_ESTABLISHING(RetValue, Result, ChecksumData, PDIVersion)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    
    Private Sub RtsMsg_PDI_Version_Check_In_ESTABLISHING(ByRef RetValue As Boolean, ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
        If RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK Then
            ' A matching version with a different checksum leaves ACTIVE entirely and releases the
            ' PDI for maintenance. The checksum is compared with D4in as latched now, not with
            ' Mem_Checksum_Data.
            If Result = "match" And ChecksumData <> D4in_Con_Checksum_Data.GetLatchedValue() Then
                ' Example: Result "match", ChecksumData "B" and D4in "A" reach this branch. ACTIVE
                ' is left with the timer stopped, the release is sent, and SUSPENDED is entered.
                RtsExit_ACTIVE()
                ' The three trace ids name the segments of the compound path. The first is shared
                ' by all four branches. The second is shared by the two "match" branches, and
                ' another by the two "not match" branches. The third is unique to each branch.
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "23f1ee4a-8367-4543-8c79-c89a99f63600", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "e897e3fb-308c-4e1d-be8b-8577c3703bc2", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "e88bc0eb-629b-49e4-8c2a-5500dbb38f7c", 0, SimSupport.SimPrimitives.NullString)
                ' Mem_PDI_Version_Result and Mem_Checksum_Data record the last reported values on
                ' every branch.
                Mem_PDI_Version_Result = Result
                Mem_Checksum_Data = ChecksumData
                ' The release is sent after both memory fields are updated and before SUSPENDED is
                ' entered.
                P1inout.SendEvent(New Cd_Release_PDI_for_Maintenance())
                Call RtsEnter_SUSPENDED()
                RetValue = True
                Exit Sub
            End If
            ' A match with an equal checksum leaves only the sub-state. The ESTABLISHING timer
            ' keeps running through initialisation.
            If Result = "match" And ChecksumData = D4in_Con_Checksum_Data.GetLatchedValue() Then
                ' Example: Result "match", ChecksumData "A" and D4in "A" reach this branch. Only
                ' the sub-state is left, so RtsCurrent_ACTIVE stays ESTABLISHING and the ACTIVE
                ' and ESTABLISHING ids are not recorded.
                RtsExit_WAITING_FOR_VERSION_CHECK()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "23f1ee4a-8367-4543-8c79-c89a99f63600", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "e897e3fb-308c-4e1d-be8b-8577c3703bc2", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "b7716bb4-3f67-49c4-aabb-341f3c16d56c", 0, SimSupport.SimPrimitives.NullString)
                Mem_PDI_Version_Result = Result
                Mem_Checksum_Data = ChecksumData
                ' The initialisation request is sent before WAITING_FOR_INITIALISATION is entered.
                P1inout.SendEvent(New Cd_Initialisation_Request())
                Call RtsEnter_WAITING_FOR_INITIALISATION()
                RetValue = True
                Exit Sub
            End If
            ' The result is "not match" while D39in says this is not the last version. The
            ' interlocking asks for another version and waits in OTHER_VERSION_REQUIRED. The timer
            ' keeps running, so without a T47 edge the timeout restarts ESTABLISHING.
            If Result = "not match" And D39in_Con_Last_PDI_Version.GetLatchedValue() = False Then
                ' Example: Result "not match" with D39in False reaches this branch; with D39in
                ' True the next branch fires instead. D39in is latched separately for each of the
                ' two tests.
                RtsExit_WAITING_FOR_VERSION_CHECK()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "23f1ee4a-8367-4543-8c79-c89a99f63600", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "33a62db1-a1a6-4b0a-9cf0-909022050e22", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "0ffc90bf-df2e-4bf7-aa86-29904c103385", 0, SimSupport.SimPrimitives.NullString)
                Mem_PDI_Version_Result = Result
                Mem_Checksum_Data = ChecksumData
                T46out_Con_Other_PDI_Version_Request.SetValue(True)
                ' The close command carries reason OtherVersionRequired while ACTIVE is kept; only
                ' the ESTABLISHING sub-state changes.
                P1inout.SendEvent(New Cd_Close_PDI(CloseReason.OtherVersionRequired))
                d60out_PDI_Close_Reason.SetValue("PDI Other Version Required")
                Call RtsEnter_OTHER_VERSION_REQUIRED()
                RetValue = True
                Exit Sub
            End If
            ' The result is "not match" and no other version is left, so the PDI is released for
            ' maintenance.
            If Result = "not match" And D39in_Con_Last_PDI_Version.GetLatchedValue() = True Then
                ' Unlike the branch above, ACTIVE is left entirely here, and that exit stops the
                ' ESTABLISHING timer.
                RtsExit_ACTIVE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "23f1ee4a-8367-4543-8c79-c89a99f63600", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "33a62db1-a1a6-4b0a-9cf0-909022050e22", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "30dd7e7a-905c-408f-9390-fa558ad586c4", 0, SimSupport.SimPrimitives.NullString)
                Mem_PDI_Version_Result = Result
                Mem_Checksum_Data = ChecksumData
                P1inout.SendEvent(New Cd_Release_PDI_for_Maintenance())
                Call RtsEnter_SUSPENDED()
                RetValue = True
                Exit Sub
            End If
        End If
        ' Any Result other than "match" or "not match" fires nothing. The state stays
        ' WAITING_FOR_VERSION_CHECK until the timer expires.
        RetValue = False
    End Sub
    
    Private Sub RtsMsg_Start_Initialisation_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            Call RtsMsg_Start_Initialisation_In_ACTIVE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    
    Private Sub RtsMsg_Start_Initialisation_In_ACTIVE(ByRef RetValue As Boolean)
        If RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING Then
            Call RtsMsg_Start_Initialisation_In_ESTABLISHING(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    
    ''' <summary>
    ''' Start_Initialisation is accepted only in WAITING_FOR_INITIALISATION. In any other sub-state
    ''' it is dropped.
    ''' </summary>
    Private Sub RtsMsg_Start_Initialisation_In_ESTABLISHING(ByRef RetValue As Boolean)
        If RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION Then
            ' Only the sub-state changes, and the ESTABLISHING timer keeps running into
            ' RECEIVING_STATUS.
            RtsExit_WAITING_FOR_INITIALISATION()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "7106ff56-4b00-4639-a933-efc94e663fd6", 0, SimSupport.SimPrimitives.NullString)
            Call RtsEnter_RECEIVING_STATUS()
            RetValue = True
            Exit Sub
        End If
        RetValue = False
    End Sub
    
    Private Sub RtsMsg_Initialisation_Completed_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
            Call RtsMsg_Initialisation_Completed_In_ACTIVE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    
    Private Sub RtsMsg_Initialisation_Completed_In_ACTIVE(ByRef RetValue As Boolean)
        If RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING Then
            Call RtsMsg_Initialisation_Completed_In_ESTABLISHING(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    
    ''' <summary>
    ''' Initialisation_Completed is accepted only in RECEIVING_STATUS. Leaving ESTABLISHING here
    ''' stops the timeout timer.
    ''' </summary>
    Private Sub RtsMsg_Initialisation_Completed_In_ESTABLISHING(ByRef RetValue As Boolean)
        If RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS Then
            ' RtsExit_ESTABLISHING leaves RECEIVING_STATUS through RtsExitSSOf_ESTABLISHING before
            ' it stops the timer. RtsCurrent_ESTABLISHING then reads NotIn_ESTABLISHING.
            RtsExit_ESTABLISHING()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "3c7998cc-0e79-4e0c-89a2-fb9eb2e1b443", 0, SimSupport.SimPrimitives.NullString)
            ' ESTABLISHED replaces ESTABLISHING in RtsCurrent_ACTIVE, and the connection-state
            ' output becomes ESTABLISHED.
            RtsEnter_ESTABLISHED()
            RetValue = True
            Exit Sub
        End If
        RetValue = False
    End Sub
    
    ''' <summary>
    ''' Only SUSPENDED reacts. Re-entering ACTIVE starts a new version check and a new timer.
    ''' </summary>
    Private Sub RtsMsg_PDI_Available_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)
        If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED Then
            RtsExit_SUSPENDED()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.TraceEnter, "13fa50fe-ec7b-46c0-800c-fe5544fe5c8f", 0, SimSupport.SimPrimitives.NullString)
            ' Re-entering ACTIVE through its default entry reads D2in and D3in afresh, so values
            ' changed while suspended take effect here.
            Call RtsDefault_ACTIVE()
            RetValue = True
            Exit Sub
        End If
        RetValue = False
    End Sub
    
    ''' <summary>
    ''' Sub-states are left innermost through RtsExit_ESTABLISHING or RtsExit_ESTABLISHED. The
    ''' marker is then set to NotIn_ACTIVE.
    ''' </summary>
    Private Sub RtsExitSSOf_ACTIVE()
        ' Exiting records ACTIVE as operated, so an ACTIVE change transition cannot fire later in
        ' the same round even if ACTIVE is entered again.
        If Not OperatedStates.Contains("f589d9b0-1cfe-4a0b-9e13-86a8d0898523|") Then
            OperatedStates = OperatedStates + "f589d9b0-1cfe-4a0b-9e13-86a8d0898523|"
        End If
        ' With RtsCurrent_ACTIVE at NotIn_ACTIVE, neither case matches and only the marker
        ' assignment below has an effect.
        Select Case RtsCurrent_ACTIVE
            Case RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING
                RtsExit_ESTABLISHING()
            Case RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHED
                RtsExit_ESTABLISHED()
        End Select
        RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_NotIn_ACTIVE
    End Sub
    
    Private Sub RtsExitSSOf_DISCONNECTED()
        ' Only the id is recorded. A change transition whose source is DISCONNECTED is then
        ' blocked until OperatedStates is next cleared.
        If Not OperatedStates.Contains("40ece123-bc4c-4e07-849a-9cd439d1df20|") Then
            OperatedStates = OperatedStates + "40ece123-bc4c-4e07-849a-9cd439d1df20|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_DISCONNECTED_NO_SCP()
        If Not OperatedStates.Contains("59a690f6-ad8a-45d0-bdab-1e4be11e336f|") Then
            OperatedStates = OperatedStates + "59a690f6-ad8a-45d0-bdab-1e4be11e336f|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_IMPERMISSIBLE()
        If Not OperatedStates.Contains("23d3f36e-104b-4e3c-8de3-ce795184e4b1|") Then
            OperatedStates = OperatedStates + "23d3f36e-104b-4e3c-8de3-ce795184e4b1|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_IMPERMISSIBLE_NO_SCP()
        If Not OperatedStates.Contains("b8180ee0-f815-4867-bb62-832cd4094618|") Then
            OperatedStates = OperatedStates + "b8180ee0-f815-4867-bb62-832cd4094618|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_REQUESTED_NO_SCP()
        If Not OperatedStates.Contains("a598dff8-2813-4044-91cf-7925354bb8c6|") Then
            OperatedStates = OperatedStates + "a598dff8-2813-4044-91cf-7925354bb8c6|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_SUSPENDED()
        If Not OperatedStates.Contains("b611af78-b8d5-4a88-b90a-84b47baabee5|") Then
            OperatedStates = OperatedStates + "b611af78-b8d5-4a88-b90a-84b47baabee5|"
        End If
    End Sub
    
    ''' <summary>
    ''' OTHER_VERSION_REQUIRED is recorded as left here. A T47 edge later in the same round can no
    ''' longer fire from it.
    ''' </summary>
    Private Sub RtsExitSSOf_ESTABLISHING()
        If Not OperatedStates.Contains("bdcc7435-7f33-4928-ae06-59dfc65451ee|") Then
            OperatedStates = OperatedStates + "bdcc7435-7f33-4928-ae06-59dfc65451ee|"
        End If
        ' Only the current sub-state is exited, then the marker is reset to NotIn_ESTABLISHING.
        Select Case RtsCurrent_ESTABLISHING
            Case RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK
                RtsExit_WAITING_FOR_VERSION_CHECK()
            Case RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION
                RtsExit_WAITING_FOR_INITIALISATION()
            Case RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS
                RtsExit_RECEIVING_STATUS()
            Case RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED
                RtsExit_OTHER_VERSION_REQUIRED()
        End Select
        ' The marker is reset after the sub-state exit, so RtsExit_ESTABLISHING can still stop the
        ' timer afterwards and a later default entry starts from NotIn_ESTABLISHING.
        RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_NotIn_ESTABLISHING
    End Sub
    
    Private Sub RtsExitSSOf_ESTABLISHED()
        If Not OperatedStates.Contains("b9b274ca-51f6-4d04-b575-d606028484e7|") Then
            OperatedStates = OperatedStates + "b9b274ca-51f6-4d04-b575-d606028484e7|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_WAITING_FOR_VERSION_CHECK()
        If Not OperatedStates.Contains("9a914b97-6ed7-4a6d-8a4d-610d8bb245d0|") Then
            OperatedStates = OperatedStates + "9a914b97-6ed7-4a6d-8a4d-610d8bb245d0|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_WAITING_FOR_INITIALISATION()
        If Not OperatedStates.Contains("ef441dfe-7565-4ca3-97e8-94ecc3b3b025|") Then
            OperatedStates = OperatedStates + "ef441dfe-7565-4ca3-97e8-94ecc3b3b025|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_RECEIVING_STATUS()
        If Not OperatedStates.Contains("f9fbd6fa-9c83-489f-8748-0aa539878f54|") Then
            OperatedStates = OperatedStates + "f9fbd6fa-9c83-489f-8748-0aa539878f54|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_OTHER_VERSION_REQUIRED()
        If Not OperatedStates.Contains("dbc2b1b7-bfe0-471d-96a8-0fee278e94e8|") Then
            OperatedStates = OperatedStates + "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8|"
        End If
    End Sub
    
    Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' This is the upper bound for the time to live. While the ESTABLISHING timer runs, its
        ' remaining time lowers it. For example, 3000 left gives a TTL of 3000.
        Dim TStepTTL As SMSupport.Duration = 10000.0#
        ' Assigned before the timer step, so a restart inside the callback counts from the new
        ' time.
        CurrentTime = NewCurrentTime
        ' TStep advances the timer to CurrentTime. Whether it has elapsed is asked separately
        ' below.
        Me.RtsAttESTABLISHING_Timer1.TStep(CurrentTime)
        If RtsAttESTABLISHING_Timer1.HasElapsed() Then
            RtsAttESTABLISHING_Timer1.TStop()
            ' The callback runs before TimeToLive is read. A timeout retry that restarts the timer
            ' inside the callback is therefore reflected in this step's TTL.
            RtsESTABLISHING_Timer1_CallBack(Me)
        End If
        ' TTL tells the caller when the next step is needed for the timer to fire on time.
        TStepTTL = SMSupport.Duration.MinOf(TStepTTL, RtsAttESTABLISHING_Timer1.TimeToLive)
        TTL = TStepTTL
    End Sub
    
    Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' The initial transition is run once, before any message. The loop takes two passes: the
        ' first enters DISCONNECTED_NO_SCP, and the second finds nothing to fire.
        If (Not SMStarted) Then
            Dim InitialRunToCompletion As Boolean = True
            Do While InitialRunToCompletion
                ' ChangeEventsActive False keeps every edge flag out of the start-up loop, so only
                ' the initial transition can fire in it.
                RtsRunToCompletion(InitialRunToCompletion, False)
            Loop
            ' Set only after the loop has ended, so the start-up block runs once for each
            ' instance.
            SMStarted = True
        End If
        ' Queued messages are handled first, then the timer, then change events. A message that
        ' leaves ESTABLISHING in this step stops the timer before SMStep checks it. CurrentTime is
        ' still the previous step's value here, so a timer started by a message counts from that
        ' time.
        Call GetQueue().DispatchAllExisting(Me)
        ' TTL comes from SMStep here. A timer started by the change events below is not reflected
        ' in it until the next step.
        SMStep(CurrentTime, TTL)
        ' Change events run last, after the timer. A timeout and an input edge in the same step
        ' are handled in that order.
        Call RunChangeEvents()
    End Sub
    
    Sub RunChangeEvents()
        Dim ChangeEventsActive As Boolean = False
        ' Every trigger input is read once per transition that uses it, and each read keeps its
        ' own previous value. T5 feeds flags 17, 15 and 11. T10 feeds 12, 8, 1 and 18. T48 feeds
        ' 16, 6 and 19. T49 feeds 10 and 9. T45 feeds 13 and 14. T20 feeds 2, T21 feeds 3, T22
        ' feeds 4, T44 feeds 5 and T47 feeds 7.
        Dim FlgLET0 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
        ' A flag is set only on a rising edge against the value seen on the previous call. An
        ' input that stays True over two calls fires once, on the first.
        ChgFlg17 = EvalTrigger(FlgLET0, ChgFlgLast17)
        Dim FlgLET1 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
        ChgFlg12 = EvalTrigger(FlgLET1, ChgFlgLast12)
        Dim FlgLET2 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
        ChgFlg8 = EvalTrigger(FlgLET2, ChgFlgLast8)
        Dim FlgLET3 As Boolean = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
        ChgFlg16 = EvalTrigger(FlgLET3, ChgFlgLast16)
        Dim FlgLET4 As Boolean = T21in_Formal_Telegram_Error.GetLatchedValue
        ChgFlg3 = EvalTrigger(FlgLET4, ChgFlgLast3)
        Dim FlgLET5 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
        ChgFlg1 = EvalTrigger(FlgLET5, ChgFlgLast1)
        Dim FlgLET6 As Boolean = T45in_Reset_Severe_Error.GetLatchedValue
        ChgFlg13 = EvalTrigger(FlgLET6, ChgFlgLast13)
        Dim FlgLET7 As Boolean = T47in_Con_Other_PDI_Version_Available.GetLatchedValue
        ChgFlg7 = EvalTrigger(FlgLET7, ChgFlgLast7)
        Dim FlgLET8 As Boolean = T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue
        ChgFlg10 = EvalTrigger(FlgLET8, ChgFlgLast10)
        Dim FlgLET9 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
        ChgFlg15 = EvalTrigger(FlgLET9, ChgFlgLast15)
        Dim FlgLET10 As Boolean = T20in_Protocol_Error.GetLatchedValue
        ChgFlg2 = EvalTrigger(FlgLET10, ChgFlgLast2)
        Dim FlgLET11 As Boolean = T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue
        ChgFlg9 = EvalTrigger(FlgLET11, ChgFlgLast9)
        Dim FlgLET12 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
        ChgFlg18 = EvalTrigger(FlgLET12, ChgFlgLast18)
        Dim FlgLET13 As Boolean = T22in_Content_Telegram_Error.GetLatchedValue
        ChgFlg4 = EvalTrigger(FlgLET13, ChgFlgLast4)
        Dim FlgLET14 As Boolean = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
        ChgFlg6 = EvalTrigger(FlgLET14, ChgFlgLast6)
        Dim FlgLET15 As Boolean = T44in_Initiate_Maintenance.GetLatchedValue
        ChgFlg5 = EvalTrigger(FlgLET15, ChgFlgLast5)
        Dim FlgLET16 As Boolean = T45in_Reset_Severe_Error.GetLatchedValue
        ChgFlg14 = EvalTrigger(FlgLET16, ChgFlgLast14)
        Dim FlgLET17 As Boolean = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
        ChgFlg19 = EvalTrigger(FlgLET17, ChgFlgLast19)
        Dim FlgLET18 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
        ChgFlg11 = EvalTrigger(FlgLET18, ChgFlgLast11)
        Dim ContinueMoreEvents As Boolean
        ' This clears the record of entered and left states for the whole round. Any state touched
        ' by a queued message earlier in this step therefore does not block a change-triggered
        ' transition.
        OperatedStates = ""
        ' There are nineteen passes, one for each change-triggered transition. Each pass fires at
        ' most one transition, so every set edge gets a chance. The result flag is not checked; a
        ' pass with nothing to fire does nothing.
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        ' Example: in ACTIVE::ESTABLISHED with T10 and T5 both rising, the first pass fires
        ' ChgFlg1 into REQUESTED_NO_SCP. This second pass finds ChgFlg17 set, but the
        ' REQUESTED_NO_SCP id is already recorded, so nothing fires.
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        ' Example: in OTHER_VERSION_REQUIRED with T47 and T20 both rising, the first pass restarts
        ' ESTABLISHING, which records no ACTIVE id. This pass then fires ChgFlg2 into
        ' IMPERMISSIBLE, and the next finds IMPERMISSIBLE recorded.
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        ' Example: in DISCONNECTED_NO_SCP with T49 and T48 both rising, the first pass enters
        ' REQUESTED_NO_SCP on ChgFlg10. No later pass fires ChgFlg16 because REQUESTED_NO_SCP is
        ' recorded. Only the re-run loop below can act on the T48 edge, and only when its read
        ' conditions hold.
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        Call RtsRunToCompletion(ContinueMoreEvents, True)
        ' Previous values are stored only after all passes. Storing them earlier would not change
        ' this round's flags, which are already computed.
        ChgFlgLast17 = FlgLET0
        ChgFlgLast12 = FlgLET1
        ChgFlgLast8 = FlgLET2
        ChgFlgLast16 = FlgLET3
        ChgFlgLast3 = FlgLET4
        ChgFlgLast1 = FlgLET5
        ChgFlgLast13 = FlgLET6
        ChgFlgLast7 = FlgLET7
        ChgFlgLast10 = FlgLET8
        ChgFlgLast15 = FlgLET9
        ChgFlgLast2 = FlgLET10
        ChgFlgLast9 = FlgLET11
        ChgFlgLast18 = FlgLET12
        ChgFlgLast4 = FlgLET13
        ChgFlgLast6 = FlgLET14
        ChgFlgLast5 = FlgLET15
        ChgFlgLast14 = FlgLET16
        ChgFlgLast19 = FlgLET17
        ChgFlgLast11 = FlgLET18
        ' Disable future change handling until all change events have been processed
        Do While DecrementInPorts()
            ' The values are read once with the input ports masked and once unmasked. A transition
            ' is re-run on its own when its edge was set in this round, the masked read is False
            ' and the unmasked read is True.
            MaskInPorts(true)
            ' These reads follow the same input order as the FlgLET reads above, so FlgETn pairs
            ' with FlgLETn and with the edge flag it fed.
            Dim FlgET0 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
            Dim FlgET1 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
            Dim FlgET2 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
            Dim FlgET3 As Boolean = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
            Dim FlgET4 As Boolean = T21in_Formal_Telegram_Error.GetLatchedValue
            Dim FlgET5 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
            Dim FlgET6 As Boolean = T45in_Reset_Severe_Error.GetLatchedValue
            Dim FlgET7 As Boolean = T47in_Con_Other_PDI_Version_Available.GetLatchedValue
            Dim FlgET8 As Boolean = T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue
            Dim FlgET9 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
            Dim FlgET10 As Boolean = T20in_Protocol_Error.GetLatchedValue
            Dim FlgET11 As Boolean = T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue
            Dim FlgET12 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
            Dim FlgET13 As Boolean = T22in_Content_Telegram_Error.GetLatchedValue
            Dim FlgET14 As Boolean = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
            Dim FlgET15 As Boolean = T44in_Initiate_Maintenance.GetLatchedValue
            Dim FlgET16 As Boolean = T45in_Reset_Severe_Error.GetLatchedValue
            Dim FlgET17 As Boolean = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
            Dim FlgET18 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
            ' The ports are unmasked before the second set of reads, so the two sets compare the
            ' masked and unmasked values of each input.
            MaskInPorts(false)
            Dim LFlgET0 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
            Dim LFlgET1 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
            Dim LFlgET2 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
            Dim LFlgET3 As Boolean = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
            Dim LFlgET4 As Boolean = T21in_Formal_Telegram_Error.GetLatchedValue
            Dim LFlgET5 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
            Dim LFlgET6 As Boolean = T45in_Reset_Severe_Error.GetLatchedValue
            Dim LFlgET7 As Boolean = T47in_Con_Other_PDI_Version_Available.GetLatchedValue
            Dim LFlgET8 As Boolean = T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue
            Dim LFlgET9 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
            Dim LFlgET10 As Boolean = T20in_Protocol_Error.GetLatchedValue
            Dim LFlgET11 As Boolean = T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue
            Dim LFlgET12 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
            Dim LFlgET13 As Boolean = T22in_Content_Telegram_Error.GetLatchedValue
            Dim LFlgET14 As Boolean = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
            Dim LFlgET15 As Boolean = T44in_Initiate_Maintenance.GetLatchedValue
            Dim LFlgET16 As Boolean = T45in_Reset_Severe_Error.GetLatchedValue
            Dim LFlgET17 As Boolean = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
            Dim LFlgET18 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
            ' The flags are copied before any re-run, because each re-run below overwrites every
            ' flag field. Checks later in this iteration therefore still see the flags as they
            ' were when it began. On the next iteration, only the flag of the last transition
            ' re-run remains set.
            Dim LocalChgFlg17 As Boolean = ChgFlg17
            Dim LocalChgFlg12 As Boolean = ChgFlg12
            Dim LocalChgFlg8 As Boolean = ChgFlg8
            Dim LocalChgFlg16 As Boolean = ChgFlg16
            Dim LocalChgFlg3 As Boolean = ChgFlg3
            Dim LocalChgFlg1 As Boolean = ChgFlg1
            Dim LocalChgFlg13 As Boolean = ChgFlg13
            Dim LocalChgFlg7 As Boolean = ChgFlg7
            Dim LocalChgFlg10 As Boolean = ChgFlg10
            Dim LocalChgFlg15 As Boolean = ChgFlg15
            Dim LocalChgFlg2 As Boolean = ChgFlg2
            Dim LocalChgFlg9 As Boolean = ChgFlg9
            Dim LocalChgFlg18 As Boolean = ChgFlg18
            Dim LocalChgFlg4 As Boolean = ChgFlg4
            Dim LocalChgFlg6 As Boolean = ChgFlg6
            Dim LocalChgFlg5 As Boolean = ChgFlg5
            Dim LocalChgFlg14 As Boolean = ChgFlg14
            Dim LocalChgFlg19 As Boolean = ChgFlg19
            Dim LocalChgFlg11 As Boolean = ChgFlg11
            ' Every other flag is cleared so that only this transition can fire. OperatedStates is
            ' reset so that no state entered or left earlier in the round blocks it.
            If LocalChgFlg17 And (LFlgET0 = True) And (FlgET0 = False) Then
                ' Re-runs REQUESTED_NO_SCP to ACTIVE for the T5 edge.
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
                ' One pass only, so at most one transition fires. With only ChgFlg17 set, it can
                ' fire only from REQUESTED_NO_SCP.
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs IMPERMISSIBLE to IMPERMISSIBLE_NO_SCP for T10. The blocks run in the FlgLET
            ' read order, so an earlier block changes the state that later blocks in this
            ' iteration see.
            If LocalChgFlg12 And (LFlgET1 = True) And (FlgET1 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs DISCONNECTED to DISCONNECTED_NO_SCP for T10.
            If LocalChgFlg8 And (LFlgET2 = True) And (FlgET2 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs REQUESTED_NO_SCP to DISCONNECTED_NO_SCP for T48.
            If LocalChgFlg16 And (LFlgET3 = True) And (FlgET3 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs the formal telegram error transition from ACTIVE into IMPERMISSIBLE.
            If LocalChgFlg3 And (LFlgET4 = True) And (FlgET4 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs ACTIVE to REQUESTED_NO_SCP for T10. Here the other ACTIVE flags are cleared,
            ' so its precedence over them in RtsRunToCompletion has no effect.
            If LocalChgFlg1 And (LFlgET5 = True) And (FlgET5 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs IMPERMISSIBLE to ACTIVE for T45.
            If LocalChgFlg13 And (LFlgET6 = True) And (FlgET6 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs the T47 restart, which still needs ESTABLISHING to be in
            ' OTHER_VERSION_REQUIRED.
            If LocalChgFlg7 And (LFlgET7 = True) And (FlgET7 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs DISCONNECTED_NO_SCP to REQUESTED_NO_SCP for T49.
            If LocalChgFlg10 And (LFlgET8 = True) And (FlgET8 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs IMPERMISSIBLE_NO_SCP to IMPERMISSIBLE for T5.
            If LocalChgFlg15 And (LFlgET9 = True) And (FlgET9 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs the protocol error transition from ACTIVE.
            If LocalChgFlg2 And (LFlgET10 = True) And (FlgET10 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs DISCONNECTED to ACTIVE for T49.
            If LocalChgFlg9 And (LFlgET11 = True) And (FlgET11 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs SUSPENDED to REQUESTED_NO_SCP for T10.
            If LocalChgFlg18 And (LFlgET12 = True) And (FlgET12 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs the content telegram error transition from ACTIVE.
            If LocalChgFlg4 And (LFlgET13 = True) And (FlgET13 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs the normal close from ACTIVE into DISCONNECTED for T48.
            If LocalChgFlg6 And (LFlgET14 = True) And (FlgET14 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs the maintenance release from ACTIVE for T44.
            If LocalChgFlg5 And (LFlgET15 = True) And (FlgET15 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs IMPERMISSIBLE_NO_SCP to REQUESTED_NO_SCP for T45.
            If LocalChgFlg14 And (LFlgET16 = True) And (FlgET16 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs SUSPENDED to DISCONNECTED for T48.
            If LocalChgFlg19 And (LFlgET17 = True) And (FlgET17 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
            ' Re-runs DISCONNECTED_NO_SCP to DISCONNECTED for T5. After this last block, the flag
            ' fields hold only the setting left by the last re-run in this iteration.
            If LocalChgFlg11 And (LFlgET18 = True) And (FlgET18 = False) Then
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
                Call RtsRunToCompletion(ContinueMoreEvents, True)
            End If
        Loop
        ' Re-enable future change handling 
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
    
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim BRetVal As Boolean = False
        ' A change transition fires only during change-event passes, and only if its source state
        ' has not been entered or left since OperatedStates was last cleared. This stops one edge
        ' from cascading. For example, when T5 and T10 rise together in DISCONNECTED_NO_SCP, the
        ' state moves to DISCONNECTED but not back again in the same round. The trailing "|" makes
        ' the match cover a whole entry.
        If ((ChangeEventActive) AndAlso Not OperatedStates.Contains(ThisState & "|")) Then
            If (ExprValue) Then
                BRetVal = True
            End If
        End If
        ' With the source id recorded, the result is False even when the edge flag is set. The
        ' flag stays set for the remaining passes, which keep seeing that id until OperatedStates
        ' is cleared in the re-run loop.
        Return BRetVal
    End Function
    
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim retval As Boolean = False
        
        ' Rising edge only. Previous False and now True gives True. True then True gives False,
        ' and True then False gives False.
        If ExprValue And Not LastExprValue Then
            ' Only this combination sets the result; the default False covers the other three
            ' cases.
            retval = True
        End If
        
        Return retval
    End Function
    
    Public Function DecrementInPorts() As Boolean
        ' The False seed does not change the Or result; it only gives the chain a first operand.
        Dim DecrementInport_CheckValue As Boolean = False
        ' Or does not short-circuit, so Decrement is called on every port at each check. Changing
        ' it to OrElse would skip the ports after the first one that returns True. The loop
        ' continues while any port returns True.
        Return DecrementInport_CheckValue _
                    Or D2in_Con_tmax_PDI_Connection.Decrement _
                    Or D39in_Con_Last_PDI_Version.Decrement _
                    Or D3in_Con_PDI_Version.Decrement _
                    Or D4in_Con_Checksum_Data.Decrement _
                    Or T10in_SCP_Connection_Terminated.Decrement _
                    Or T20in_Protocol_Error.Decrement _
                    Or T21in_Formal_Telegram_Error.Decrement _
                    Or T22in_Content_Telegram_Error.Decrement _
                    Or T44in_Initiate_Maintenance.Decrement _
                    Or T45in_Reset_Severe_Error.Decrement _
                    Or T47in_Con_Other_PDI_Version_Available.Decrement _
                    Or T48in_Disable_Or_Disconnect_PDI_EfeS.Decrement _
                    Or T49in_Enable_Or_Connect_PDI_EfeS.Decrement _
                    Or T5in_SCP_Connection_Established.Decrement
        
    End Function
    
    ''' <summary>
    ''' The same mask value is applied to all fourteen input ports, including the data inputs that
    ''' no change trigger reads.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        ' The ports are masked in the same order in which DecrementInPorts visits them.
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
    
    Protected Class S_SCI_EfeS_PrimSMQueue
        Inherits SMSupport.SMQueue
        
        ''' <summary>
        ''' The CType cast throws if Target is not S_SCI_EfeS_Prim. Sender is set before dispatch so
        ''' the handler sees the sender of the current message.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal [Target] As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim targetSMI As S_SCI_EfeS_Prim = CType([Target],S_SCI_EfeS_Prim)
            targetSMI.Sender = Msg.GetSender
            ' Each case is the Id of the message class it names. Any other id is ignored.
            Select Case Msg.GetId
                Case Msg_PDI_Not_Available.Id
                    
                    ' For a message with no fields, the cast only checks the type, and it throws
                    ' if a message carrying this Id is of another class.
                    Dim myMsg As Msg_PDI_Not_Available = CType(Msg,Msg_PDI_Not_Available)
                    ' Each Rts handler takes RtsBusy itself, so dispatch holds no lock between
                    ' messages.
                    targetSMI.RtsMsg_PDI_Not_Available()
                    
                Case Msg_PDI_Version_Check.Id
                    
                    Dim myMsg As Msg_PDI_Version_Check = CType(Msg,Msg_PDI_Version_Check)
                    ' The fields are passed in the order Result, ChecksumData, PDIVersion,
                    ' matching the handler's parameters.
                    targetSMI.RtsMsg_PDI_Version_Check(myMsg.Result, myMsg.ChecksumData, myMsg.PDIVersion)
                    
                Case Msg_Reset_PDI.Id
                    
                    Dim myMsg As Msg_Reset_PDI = CType(Msg,Msg_Reset_PDI)
                    ' The reset reason carried by the message is the one compared against the
                    ' three accepted ResetReason values.
                    targetSMI.RtsMsg_Reset_PDI(myMsg.ReportedResetReason)
                    
                Case Msg_Start_Initialisation.Id
                    
                    Dim myMsg As Msg_Start_Initialisation = CType(Msg,Msg_Start_Initialisation)
                    targetSMI.RtsMsg_Start_Initialisation()
                    
                Case Msg_Initialisation_Completed.Id
                    
                    Dim myMsg As Msg_Initialisation_Completed = CType(Msg,Msg_Initialisation_Completed)
                    targetSMI.RtsMsg_Initialisation_Completed()
                    
                Case Msg_PDI_Available.Id
                    
                    Dim myMsg As Msg_PDI_Available = CType(Msg,Msg_PDI_Available)
                    targetSMI.RtsMsg_PDI_Available()
                    
            End Select
        End Sub
        
    End Class
    
    ''' <summary>
    ''' SMQueueStep drains this queue through GetQueue, so an override changes which queue is
    ''' dispatched.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
        ' SMQueueStep calls this once per step, so the queue returned here is the one drained
        ' before the timer and change events run.
        Return TheQueue
    End Function
    
End Class
End Namespace

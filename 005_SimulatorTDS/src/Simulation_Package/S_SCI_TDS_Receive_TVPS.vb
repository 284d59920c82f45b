' Receives TVPS report messages from a queue and turns each one into display values on output
' ports, followed by a pulse. DispatchOne routes each queued message to a public RtsMsg_ entry
' point. That entry point takes the RtsBusy lock, runs the matching transition handler, then calls
' RtsRunToCompletion until it reports no further transition. Handlers act only in the single
' working state RECEIVING_TVPS_REPORTS; they use the cOp methods to map enum values to strings or
' booleans and write them to the d-ports, then pulse the matching t-port. SMGInitialize must run
' first to set up the lock and the NotIn state, and the first SMQueueStep enters the working state
' before any queued message is dispatched.
Imports SySimFWK
Imports SimSupport
Imports EULYNX_Profile

Namespace Simulation_Package

''' <summary>
''' ToolboxItem(False) keeps the class out of the designer toolbox. The class implements SMQueued so
''' that a queue can call back into it through GetQueue and DispatchOne.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class S_SCI_TDS_Receive_TVPS
    Implements SMSupport.SMQueued

      ''' <summary>
      ''' There are two states: NotIn is the value SMGInitialize sets, and RECEIVING_TVPS_REPORTS is
      ''' the only state in which messages are handled. Because RECEIVING has the value 0, an
      ''' instance reads as RECEIVING before SMGInitialize runs, since that is the field's default.
      ''' </summary>
      Public Enum RtsS_SCI_TDS_Receive_TVPS_States
            RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS = 0
            RtsS_SCI_TDS_Receive_TVPS_States_NotIn_S_SCI_TDS_Receive_TVPS = 1
         End Enum
      ''' <summary>
      ''' Each handler checks this current state, and only RtsEnter_RECEIVING_TVPS_REPORTS and
      ''' SMGInitialize change it. RtsSetAttributeValue can also overwrite it from the framework
      ''' side.
      ''' </summary>
      Private RtsCurrent_S_SCI_TDS_Receive_TVPS As RtsS_SCI_TDS_Receive_TVPS_States
      ''' <summary>
      ''' Created in SMGInitialize and held by each public RtsMsg_ method for the whole
      ''' handler-plus-completion sequence, so two messages cannot interleave their state checks.
      ''' </summary>
      Private RtsBusy As SMSupport.RtsSemaphore
      
      ''' <summary>
      ''' Each of the four If chains has no Else, so an enum value not listed leaves that port
      ''' holding its previous value. The disturbance status goes to the Reason_For_Failure port,
      ''' and the change trigger goes to its own port.
      ''' </summary>
      Public Sub cOp2_Get_Occupancy_Status_Information(ByVal ParameterOccupancyStatus As OccupancyStatus, ByVal ParameterAbilityToBeForcedToClear As AbilityToBeForcedToClear, ByVal ParameterDisturbanceStatus As DisturbanceStatus, ByVal ParameterChangeTrigger As ChangeTrigger)


            If ParameterOccupancyStatus = OccupancyStatus.Vacant Then
                d75out_Occupancy_Status.SetValue("Vacant")
            ElseIf ParameterOccupancyStatus = OccupancyStatus.Occupied Then
                d75out_Occupancy_Status.SetValue("Occupied")
            ElseIf ParameterOccupancyStatus = OccupancyStatus.Disturbed Then
                d75out_Occupancy_Status.SetValue("Disturbed")
            ElseIf ParameterOccupancyStatus = OccupancyStatus.WaitingForASweepingTrain Then
                d75out_Occupancy_Status.SetValue("Waiting for sweeping train")
            ElseIf ParameterOccupancyStatus = OccupancyStatus.SweepingTrainDetected Then
                d75out_Occupancy_Status.SetValue("Sweeping train detected")
            ElseIf ParameterOccupancyStatus = OccupancyStatus.WaitingForAnAcknowledgment Then
                d75out_Occupancy_Status.SetValue("Waiting for acknowledgement")
            End If

            ' Maps the two-valued enum onto a boolean port, for example Able to True and NotAble
            ' to False.
            If ParameterAbilityToBeForcedToClear = AbilityToBeForcedToClear.Able Then
                d75out_Ability_To_Be_Forced_To_Clear.SetValue(True)
            ElseIf ParameterAbilityToBeForcedToClear = AbilityToBeForcedToClear.NotAble Then
                d75out_Ability_To_Be_Forced_To_Clear.SetValue(False)
            End If

            If ParameterChangeTrigger = ChangeTrigger.CommandFromEIL Then
                d75out_Change_Trigger.SetValue("Command from EIL")
            ElseIf ParameterChangeTrigger = ChangeTrigger.PassingDetected Then
                d75out_Change_Trigger.SetValue("Passing detected")
            ElseIf ParameterChangeTrigger = ChangeTrigger.CommandFromMaintainer Then
                d75out_Change_Trigger.SetValue("Command from Maintainer")
            ElseIf ParameterChangeTrigger = ChangeTrigger.TechnicalFailure Then
                d75out_Change_Trigger.SetValue("Technical Failure")
            ElseIf ParameterChangeTrigger = ChangeTrigger.InitialSectionState Then
                d75out_Change_Trigger.SetValue("Initial Section State")
            ElseIf ParameterChangeTrigger = ChangeTrigger.InternalTrigger Then
                d75out_Change_Trigger.SetValue("Internal Trigger")
            End If

            If ParameterDisturbanceStatus = DisturbanceStatus.Operational Then
                d75out_Reason_For_Failure.SetValue("Operational")
            ElseIf ParameterDisturbanceStatus = DisturbanceStatus.Technical Then
                d75out_Reason_For_Failure.SetValue("Technical")
            ElseIf ParameterDisturbanceStatus = DisturbanceStatus.NotApplicable Then
                d75out_Reason_For_Failure.SetValue("Not Applicable")
            End If

        End Sub
 
        ''' <summary>
        ''' Only the FC_P port is written here; the pulse that announces it is sent by the caller
        ''' after this returns.
        ''' </summary>
        Public Sub cOp3_Get_Reason_For_Failure_FC_P(ByVal ParameterReasonForFailure As ReasonForFailure)

            ' String corresponding to Information: Operational and Technical failure states are mutually exclusive, so this information is only useful if the variable "Occupancy Status" is set to "Disturbed" !

            If ParameterReasonForFailure = ReasonForFailure.IncorrectCount Then
                d82out_FC_P_failed.SetValue("Incorrect count")
            ElseIf ParameterReasonForFailure = ReasonForFailure.Timeout_t_Max Then
                d82out_FC_P_failed.SetValue("Timeout t_Max")
            ElseIf ParameterReasonForFailure = ReasonForFailure.NotPermittedPassing Then
                d82out_FC_P_failed.SetValue("Not permitted passing")
            ElseIf ParameterReasonForFailure = ReasonForFailure.OutgoingWheelBefore_t_Min Then
                d82out_FC_P_failed.SetValue("Outgoing Wheel before t_Min")
            ElseIf ParameterReasonForFailure = ReasonForFailure.ProcessCanceled Then
                d82out_FC_P_failed.SetValue("Process canceled")
            End If

        End Sub

        ''' <summary>
        ''' Same mapping as cOp3 but written to the FC_P_A port, so both failure reasons can be
        ''' shown side by side.
        ''' </summary>
        Public Sub cOp4_Get_Reason_For_Failure_FC_P_A(ByVal ParameterReasonForFailure As ReasonForFailure)

            ' String corresponding to Information: Operational and Technical failure states are mutually exclusive, so this information is only useful if the variable "Occupancy Status" is set to "Disturbed" !

            If ParameterReasonForFailure = ReasonForFailure.IncorrectCount Then
                d83out_FC_P_A_failed.SetValue("Incorrect count")
            ElseIf ParameterReasonForFailure = ReasonForFailure.Timeout_t_Max Then
                d83out_FC_P_A_failed.SetValue("Timeout t_Max")
            ElseIf ParameterReasonForFailure = ReasonForFailure.NotPermittedPassing Then
                d83out_FC_P_A_failed.SetValue("Not permitted passing")
            ElseIf ParameterReasonForFailure = ReasonForFailure.OutgoingWheelBefore_t_Min Then
                d83out_FC_P_A_failed.SetValue("Outgoing Wheel before t_Min")
            ElseIf ParameterReasonForFailure = ReasonForFailure.ProcessCanceled Then
                d83out_FC_P_A_failed.SetValue("Process canceled")
            End If

        End Sub


    ''' <summary>
    ''' Performs the one automatic transition, from NotIn into RECEIVING_TVPS_REPORTS, and sets
    ''' RetValue to True only when it fired. Callers loop while it returns True: from NotIn the
    ''' first call enters the state and returns True, and the second returns False, ending the loop
    ''' after two calls.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ChangeEventsActive As Boolean = False)
        Dim RunTrc As String
        RunTrc = Nothing

        If ((RtsCurrent_S_SCI_TDS_Receive_TVPS _
                    = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_NotIn_S_SCI_TDS_Receive_TVPS)) Then 
            RunTrc = "e6975a87-205d-4483-bcc6-0cf7123af968"
            ' Reports OnEnter and OnExit for one element id and PostCheck for another to the
            ' simulation framework, before the state itself is entered.
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.OnEnter, "e6975a87-205d-4483-bcc6-0cf7123af968", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.OnExit, "e6975a87-205d-4483-bcc6-0cf7123af968", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.PostCheck, "c4c8d7a9-a2e3-44d1-919c-be7442f2bce4", 0, SimSupport.SimPrimitives.NullString)
            RtsEnter_RECEIVING_TVPS_REPORTS()
            RetValue = True
        Else
            RetValue = False
        End If
        Return
    End Sub

    ''' <summary>
    ''' Set by SMStep on every step and cleared by SMGInitialize.
    ''' </summary>
    Private CurrentTime As SMSupport.Time
    ''' <summary>
    ''' Pipe-separated list of state ids entered or exited during the current change-event pass. It
    ''' is reset by RunChangeEvents and read by SenseTrigger; each id carries a trailing '|', so
    ''' Contains matches whole entries only.
    ''' </summary>
    Private OperatedStates As String = ""
    Const TickDivider As Single = 0.05

    ''' <summary>
    ''' Registers the instance with the framework, passing the three Rts callbacks, then sets the
    ''' state to NotIn under the new lock. The entry into the working state is left to the first
    ''' RtsRunToCompletion, in SMQueueStep or a message entry point.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimSupport.SimPrimitives.SimInitialize()
        CurrentTime = Nothing
    SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.OnStart, "9be5418b-a1ff-4948-a990-16520cb1c4a8", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_NotIn_S_SCI_TDS_Receive_TVPS
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub SMGTerminate()
        ' Removes this instance from the framework registration made by RtsNotifySynchronous in
        ' SMGInitialize.
        SimSupport.SimPrimitives.RtsUnregister(Me)
    End Sub

        ''' <summary>
        ''' Records the state id in OperatedStates, notifies the framework and SimCore, and only
        ''' then updates the current-state field. A duplicate entry is skipped, so re-entering
        ''' within one pass leaves the list unchanged.
        ''' </summary>
        Private Sub RtsEnter_RECEIVING_TVPS_REPORTS()
        If Not OperatedStates.Contains("c92a75cd-4285-4fb4-af67-2f9ced06ae00|") Then
            OperatedStates = OperatedStates & "c92a75cd-4285-4fb4-af67-2f9ced06ae00|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.OnEnter, "c92a75cd-4285-4fb4-af67-2f9ced06ae00", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("c92a75cd-4285-4fb4-af67-2f9ced06ae00", "RECEIVING_TVPS_REPORTS")
        RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS
    End Sub

    Private Sub RtsExit_RECEIVING_TVPS_REPORTS()
        ' Runs the exit notification only when the machine really is in this state, so calling it
        ' from NotIn has no effect.
        If (RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.OnExit, "c92a75cd-4285-4fb4-af67-2f9ced06ae00", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_RECEIVING_TVPS_REPORTS()
        End If
    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As S_SCI_TDS_Receive_TVPS)
    End Sub

    ''' <summary>
    ''' Lets the framework read named fields as strings. r stays 0 for names that are not converted,
    ''' including the $ names, which set Value to fixed ids directly.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, buflen As Integer, ByRef pInstance As S_SCI_TDS_Receive_TVPS)
        Dim r As Integer = 0
        If (Name = "RtsCurrent_S_SCI_TDS_Receive_TVPS") Then r = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_S_SCI_TDS_Receive_TVPS), "RtsS_SCI_TDS_Receive_TVPS_States")
        If (Name = "RtsBusy") Then r = SMSupport.TypeConverterBase.ConvertToString(Value, CObj(pInstance.RtsBusy), "SMSupport.RtsSemaphore")
        If (Name = "RtsCurrent_S_SCI_TDS_Receive_TVPS") Then r = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_S_SCI_TDS_Receive_TVPS), "RtsS_SCI_TDS_Receive_TVPS_States")
        If (Name = "RtsBusy") Then r = SMSupport.TypeConverterBase.ConvertToString(Value, CObj(pInstance.RtsBusy), "SMSupport.RtsSemaphore")

        If (Name = "$ClassID") Then Value = "9be5418b-a1ff-4948-a990-16520cb1c4a8"
        If (Name = "$Model") Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        ' Builds a count followed by pipe-separated field names, the format this method returns
        ' for the $AttributeNames query.
        If (Name = "$AttributeNames") Then
            Value = "4"
            Value = Value & "|" & "RtsCurrent_S_SCI_TDS_Receive_TVPS"
            Value = Value & "|" & "RtsBusy"
            Value = Value & "|" & "RtsCurrent_S_SCI_TDS_Receive_TVPS"
            Value = Value & "|" & "RtsBusy"
        End If
        RetValue = r
    End Sub

    ''' <summary>
    ''' Writes a field from a string; any other name leaves the instance unchanged and returns 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_TDS_Receive_TVPS)
        Dim r As Integer = 0
        If Name = "RtsCurrent_S_SCI_TDS_Receive_TVPS" Then r = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_TDS_Receive_TVPS, Value, "RtsS_SCI_TDS_Receive_TVPS_States", GetType(S_SCI_TDS_Receive_TVPS.RtsS_SCI_TDS_Receive_TVPS_States))
        If Name = "RtsBusy" Then r = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        RetValue = r
    End Sub
    ''' <summary>
    ''' Like the other three entry points: it runs the handler, then forces Done to True so that
    ''' RtsRunToCompletion runs at least once. If the message arrives while the machine is still
    ''' NotIn, the handler ignores it and the loop then enters RECEIVING, so that message produces
    ''' no output.
    ''' </summary>
    Public Sub RtsMsg_Command_Rejected (ByVal ReportedReasonForRejection As ReasonForRejection)

        Dim Done As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsMsg_Command_Rejected_In_S_SCI_TDS_Receive_TVPS(Done, ReportedReasonForRejection)
        Done = True
        While (Done)
            RtsRunToCompletion(Done)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)


    End Sub
    Public Sub RtsMsg_TVPS_FC_P_A_failed (ByVal ReportedReasonForFailure As ReasonForFailure)

        Dim Done As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsMsg_TVPS_FC_P_A_failed_In_S_SCI_TDS_Receive_TVPS(Done, ReportedReasonForFailure)
        Done = True
        While (Done)
            RtsRunToCompletion(Done)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)


    End Sub
    Public Sub RtsMsg_TVPS_FC_P_failed (ByVal ReportedReasonForFailure As ReasonForFailure)

        Dim Done As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsMsg_TVPS_FC_P_failed_In_S_SCI_TDS_Receive_TVPS(Done, ReportedReasonForFailure)
        Done = True
        While (Done)
            RtsRunToCompletion(Done)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)


    End Sub
    Public Sub RtsMsg_TVPS_Occupancy_Status (ByVal ReportedOccupancyStatus As OccupancyStatus, ByVal ReportedAbilityToBeForcedToClear As AbilityToBeForcedToClear, ByVal ReportedPOM_Status As POM_Status, ByVal FillingLevel As Integer, ByVal ReportedDisturbanceStatus As DisturbanceStatus, ByVal ReportedChangeTrigger As ChangeTrigger)

        Dim Done As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsMsg_TVPS_Occupancy_Status_In_S_SCI_TDS_Receive_TVPS(Done, ReportedOccupancyStatus, ReportedAbilityToBeForcedToClear, ReportedPOM_Status, FillingLevel, ReportedDisturbanceStatus, ReportedChangeTrigger)
        Done = True
        While (Done)
            RtsRunToCompletion(Done)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)


    End Sub
    ''' <summary>
    ''' Only Technical and Operational produce output; any other reason falls through to RetValue =
    ''' False. In each branch the reason text is written before the pulse, so the data port already
    ''' holds the new text when the pulse is raised.
    ''' </summary>
    Private Sub RtsMsg_Command_Rejected_In_S_SCI_TDS_Receive_TVPS(ByRef RetValue As Boolean, ByVal ReportedReasonForRejection As ReasonForRejection)
        If (RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS) Then 
            If (ReportedReasonForRejection = ReasonForRejection.Technical) Then 
                 SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.PostCheck, "9b7e3158-7761-48b1-b057-f7979936eda3", 0, SimSupport.SimPrimitives.NullString)
                 d84out_Command_Rejected.SetValue("Technical")
                 t84out_Command_Rejected.SetValue(CType(True, Data_Types.PulsedOut))
                 RetValue = True
            Return
            End If
            If (ReportedReasonForRejection = ReasonForRejection.Operational) Then 
                 SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.PostCheck, "2d827109-16e4-4638-ac00-a4fc8cf26591", 0, SimSupport.SimPrimitives.NullString)
                 d84out_Command_Rejected.SetValue("Operational")
                 t84out_Command_Rejected.SetValue(CType(True, Data_Types.PulsedOut))
                 RetValue = True
            Return
            End If
        End If
        RetValue = False
        Return
    End Sub

    ''' <summary>
    ''' Delegates the string mapping to cOp4 and then pulses t83out. Outside RECEIVING_TVPS_REPORTS
    ''' it writes nothing and reports False.
    ''' </summary>
    Private Sub RtsMsg_TVPS_FC_P_A_failed_In_S_SCI_TDS_Receive_TVPS(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)

        ' INTERNAL TRANSITION: Message "TVPS FC_P_A - failed" is processed.
        ' TVPS out.FC_P_A -> Operator in.FC_P_A -> processed

        If (RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.PostCheck, "e1c8e076-cd67-46d0-afd7-52d175164715", 0, SimSupport.SimPrimitives.NullString)
            cOp4_Get_Reason_For_Failure_FC_P_A(ReportedReasonForFailure)

            ' OUTPUT: Operator out.FC_P_A -> TVPS in.FC_P_A sent.
            t83out_FC_P_A_failed.SetValue(CType(True, Data_Types.PulsedOut))

            RetValue = True
        Else
            RetValue = False
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the FC_P_A handler, but uses cOp3 and pulses t82out.
    ''' </summary>
    Private Sub RtsMsg_TVPS_FC_P_failed_In_S_SCI_TDS_Receive_TVPS(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As ReasonForFailure)

        ' INTERNAL TRANSITION: Message "TVPS FC_P - failed" is processed.
        ' TVPS out.FC_P -> Operator in.FC_P -> processed

        If (RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.PostCheck, "a69160ff-6467-4861-b0d0-e546c3a6b80b", 0, SimSupport.SimPrimitives.NullString)
            cOp3_Get_Reason_For_Failure_FC_P(ReportedReasonForFailure)

            ' OUTPUT: Operator out.FC_P -> TVPS in.FC_P sent.
            t82out_FC_P_failed.SetValue(CType(True, Data_Types.PulsedOut))

            RetValue = True
        Else
            RetValue = False
        End If

    End Sub

    ''' <summary>
    ''' Writes the four status values through cOp2 and the filling level directly, then pulses
    ''' t75out last so that every d75 port is already updated when the pulse appears.
    ''' </summary>
    Private Sub RtsMsg_TVPS_Occupancy_Status_In_S_SCI_TDS_Receive_TVPS(ByRef RetValue As Boolean, ByVal ReportedOccupancyStatus As OccupancyStatus, ByVal ReportedAbilityToBeForcedToClear As AbilityToBeForcedToClear, ByVal ReportedPOM_Status As POM_Status, ByVal FillingLevel As Integer, ByVal ReportedDisturbanceStatus As DisturbanceStatus, ByVal ReportedChangeTrigger As ChangeTrigger)

        ' INTERNAL TRANSITION: Message "TVPS Occupancy Status" is processed.
        ' TVPS out.Occupancy Status -> Operator in.Occupancy Status -> processed

        If (RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.PostCheck, "7eec3194-d243-4e3f-84b4-45f710ec8d6b", 0, SimSupport.SimPrimitives.NullString)
            cOp2_Get_Occupancy_Status_Information(ReportedOccupancyStatus, ReportedAbilityToBeForcedToClear, ReportedDisturbanceStatus, ReportedChangeTrigger)

            ' OUTPUT: Operator out.Fillinglevel -> TVPS in.Fillinglevel sent.
            d75out_Fillinglevel.SetValue(FillingLevel)

            ' PULSED OUTPUT: Operator t75out.TVPS Occupancy Status -> TVPS in.Occupancy Status pulsed.
            t75out_TVPS_Occupancy_Status.SetValue(CType(True, Data_Types.PulsedOut))

            RetValue = True
        Else
            RetValue = False
        End If

    End Sub

    ''' <summary>
    ''' Only records the state id in OperatedStates, using the same duplicate guard as the entry
    ''' method.
    ''' </summary>
    Private Sub RtsExitSSOf_RECEIVING_TVPS_REPORTS()
        If Not OperatedStates.Contains("c92a75cd-4285-4fb4-af67-2f9ced06ae00|") Then
            OperatedStates = OperatedStates & "c92a75cd-4285-4fb4-af67-2f9ced06ae00|"
        End If

    End Sub

    ''' <summary>
    ''' Stores the new time and reports a fixed time-to-live of 10000.0, whatever the input time is.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        Dim TTLDuration As SMSupport.Duration
        TTLDuration = 10000.0
        CurrentTime = NewCurrentTime : TTL = TTLDuration
        Return
    End Sub

    ''' <summary>
    ''' False until the first SMQueueStep has run the initial completion loop.
    ''' </summary>
    Private SMStarted As Boolean

    ''' <summary>
    ''' The order matters here. The initial completion runs first so that messages dispatched in the
    ''' same step find RECEIVING_TVPS_REPORTS; otherwise the first message would only trigger the
    ''' entry into that state and be lost. After that, all queued messages are dispatched, time
    ''' advances, and change events are evaluated.
    ''' </summary>
    Public Sub SMQueueStep(CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        If Not SMStarted Then
            Dim Done As Boolean = True
            While Done
                RtsRunToCompletion(Done)
            End While
            SMStarted = True
        End If
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    Public Class TypeConverter
         Inherits SMSupport.TypeConverterBase
    End Class

    ''' <summary>
    ''' Turns generic queued messages back into typed handler calls. The Select Case relies on each
    ''' id belonging to one concrete message class, so a mismatched id and type would make the CType
    ''' cast throw, and ids not listed are ignored.
    ''' </summary>
    Protected Class S_SCI_TDS_Receive_TVPSSMQueue
        Inherits SMSupport.SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim Target1 As S_SCI_TDS_Receive_TVPS
            Target1 = CType(Target, S_SCI_TDS_Receive_TVPS)
            ' Sender is set before the handler runs, so it refers to the message now being
            ' handled.
            Target1.Sender = Msg.GetSender()
            Select Case Msg.GetId()
                Case 24
                    Dim tmp As Msg_Command_Rejected
                    tmp = CType(Msg, Msg_Command_Rejected)
                    Target1.RtsMsg_Command_Rejected(tmp.ReportedReasonForRejection)
                Case 9
                    Dim tmp As Msg_TVPS_FC_P_A_failed
                    tmp = CType(Msg, Msg_TVPS_FC_P_A_failed)
                    Target1.RtsMsg_TVPS_FC_P_A_failed(tmp.ReportedReasonForFailure)
                Case 22
                    Dim tmp As Msg_TVPS_FC_P_failed
                    tmp = CType(Msg, Msg_TVPS_FC_P_failed)
                    Target1.RtsMsg_TVPS_FC_P_failed(tmp.ReportedReasonForFailure)
                Case 31
                    Dim tmp As Msg_TVPS_Occupancy_Status
                    tmp = CType(Msg, Msg_TVPS_Occupancy_Status)
                    Target1.RtsMsg_TVPS_Occupancy_Status(tmp.ReportedOccupancyStatus, tmp.ReportedAbilityToBeForcedToClear, tmp.ReportedPOM_Status, tmp.FillingLevel, tmp.ReportedDisturbanceStatus, tmp.ReportedChangeTrigger)
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Created with the instance; GetQueue hands it out to whoever enqueues messages and to
    ''' SMQueueStep for dispatch.
    ''' </summary>
    Private TheQueue As New S_SCI_TDS_Receive_TVPSSMQueue()


    ''' <summary>
    ''' Clears OperatedStates and runs the completion step once with change events active. Then,
    ''' while DecrementInPorts returns True, it masks the input ports and unmasks them again.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim Done as Boolean = False 
        OperatedStates = ""
        RtsRunToCompletion(Done, True)
        Do While DecrementInPorts()
            MaskInPorts(True)
            MaskInPorts(False)
        Loop
    End Sub

    ''' <summary>
    ''' Returns True only if change events are active, the state id is not yet in OperatedStates,
    ''' and the expression holds; this stops a state that was already entered or exited in the
    ''' current pass from firing again.
    ''' </summary>
    Private Function SenseTrigger(ExprValue As Boolean, ChangeEventActive As Boolean, ThisState As String) As Boolean
        SenseTrigger = False
        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState + "|") Then
                If ExprValue Then
                    SenseTrigger = True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Rising-edge test, for example (True, False) gives True, while (True, True) and (False,
    ''' anything) give False.
    ''' </summary>
    Public Function EvalTrigger(ExprValue As Boolean, LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If ExprValue And Not LastExprValue Then
            EvalTrigger = True
        End If
    End Function
    ''' <summary>
    ''' ORs together the Decrement results of every input port; with only P2in here, it returns
    ''' exactly P2in.Decrement().
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        DecrementInPorts = False
        DecrementInPorts = DecrementInPorts Or P2in.Decrement()
    End Function
    Public Sub MaskInPorts(What As Boolean)
        P2in.Mask(What)
    End Sub

    ''' <summary>
    ''' Overridable so that a derived class can supply its own queue, since SMQueueStep always
    ''' dispatches through this method.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
        GetQueue = TheQueue
    End Function
    ''' <summary>
    ''' Hidden from the debugger's variable view. SimCore is told of each state entry through
    ''' EnterState, using the state id and name.
    ''' </summary>
    <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)> _
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore


    ''' <summary>
    ''' The only input port; RunChangeEvents drives it through DecrementInPorts and MaskInPorts.
    ''' </summary>
    Protected P2in As OInputPort(Of SCI_TDS_Report_TVPS)
    
    ''' <summary>
    ''' The d75 ports are all written while handling an occupancy-status message and are then
    ''' announced by the t75out pulse.
    ''' </summary>
    Protected d75out_Occupancy_Status As OOutputPort(Of String)
    Protected d75out_Ability_To_Be_Forced_To_Clear As OOutputPort(Of Boolean)
    Protected d75out_Fillinglevel As OOutputPort(Of Integer)
    Protected d75out_Reason_For_Failure As OOutputPort(Of String)
    Protected d75out_Change_Trigger As OOutputPort(Of String)

    Protected d82out_FC_P_failed As OOutputPort(Of String)

    Protected d83out_FC_P_A_failed As OOutputPort(Of String)

    Protected d84out_Command_Rejected As OOutputPort(Of String)

    ''' <summary>
    ''' Pulse ports carry no data of their own; each is set to PulsedOut True after its matching
    ''' d-ports have been written.
    ''' </summary>
    Protected t75out_TVPS_Occupancy_Status As OOutputPort(Of Data_Types.PulsedOut)

    Protected t84out_Command_Rejected As OOutputPort(Of Data_Types.PulsedOut)

    Protected t82out_FC_P_failed As OOutputPort(Of Data_Types.PulsedOut)

    Protected t83out_FC_P_A_failed As OOutputPort(Of Data_Types.PulsedOut)

    ''' <summary>
    ''' Set by DispatchOne to the sender of the message being handled.
    ''' </summary>
    Protected Sender As Object
End Class
End Namespace

' Receives TVPS report messages and republishes their contents on output ports, each followed by a
' pulse on a matching trigger port. SMQueueStep drains TheQueue through DispatchOne, which picks
' the message type by numeric id and calls a public RtsMsg_ method. That method locks RtsBusy,
' runs the state handler, then repeats RtsRunToCompletion until no transition remains. The single
' real state, RECEIVING_TVPS_REPORTS, is entered by the first run to completion; the handlers act
' only there and never leave it. SMGInitialize must run first, because it creates the semaphore
' and sets the starting NotIn state.
Namespace Simulation_Package

    <System.ComponentModel.ToolboxItem(False)>
    Public Class S_SCI_TDS_Receive_TVPS
        Implements SMSupport.SMQueued

        ''' <summary>
        ''' The machine's one real state, plus the NotIn marker it holds from SMGInitialize until
        ''' the initial transition fires.
        ''' </summary>
        Public Enum RtsS_SCI_TDS_Receive_TVPS_States
            RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS
            RtsS_SCI_TDS_Receive_TVPS_States_NotIn_S_SCI_TDS_Receive_TVPS
        End Enum
        ''' <summary>
        ''' Set to NotIn by SMGInitialize; only RtsEnter_RECEIVING_TVPS_REPORTS moves it to
        ''' RECEIVING_TVPS_REPORTS, and no shown code moves it back.
        ''' </summary>
        Private RtsCurrent_S_SCI_TDS_Receive_TVPS As RtsS_SCI_TDS_Receive_TVPS_States 'Level, 1 states and 0 pseudostates
        ''' <summary>
        ''' Held while SMGInitialize sets the state and across each RtsMsg_ entry point, from its
        ''' handler through its run-to-completion loop.
        ''' </summary>
        Private RtsBusy As SMSupport.RtsSemaphore

        Const TickDivider As Single = 0.05

        Dim CurrentTime As SMSupport.Time
        ''' <summary>
        ''' Pipe-terminated list of state ids touched during the current step, for example
        ''' "c92a75cd-4285-4fb4-af67-2f9ced06ae00|" after entering the receiving state.
        ''' RunChangeEvents clears it, enter and exit append to it, and SenseTrigger reads it.
        ''' </summary>
        Dim OperatedStates As String = ""
        ''' <summary>
        ''' Makes SMQueueStep run the initial transition once, on its first call only.
        ''' </summary>
        Private SMStarted As Boolean
        ''' <summary>
        ''' Overwritten by DispatchOne with each message's sender before that message is handled.
        ''' </summary>
        Protected Sender As Object

        ''' <summary>
        ''' Maps each enum value to the text or Boolean shown on the d75 data ports, so a report of
        ''' Occupied with Disable writes "Occupied" and False. A value matching no branch leaves
        ''' that port's previous value in place. The caller writes the filling level separately, and
        ''' the POM status is not an input here.
        ''' </summary>
        Public Sub cOp2_Get_Occupancy_Status_Information(ByVal ParameterOccupancyStatus As Simulation_Package.OccupancyStatus, ByVal ParameterAbilityToBeForcedToClear As Simulation_Package.AbilityToBeForcedToClear, ByVal ParameterDisturbanceStatus As Simulation_Package.DisturbanceStatus, ByVal ParameterChangeTrigger As Simulation_Package.ChangeTrigger)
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
            ' Only Able and Disable are mapped; any other value leaves the Boolean port unchanged.
            If ParameterAbilityToBeForcedToClear = AbilityToBeForcedToClear.Able Then
                d75out_Ability_To_Be_Forced_To_Clear.SetValue(True)
            ElseIf ParameterAbilityToBeForcedToClear = AbilityToBeForcedToClear.Disable Then
                d75out_Ability_To_Be_Forced_To_Clear.SetValue(False)
            End If
            If ParameterChangeTrigger = ChangeTrigger.CommandFromEIL Then
                d75out_Change_Trigger.SetValue("Command from EIL")
            ElseIf ParameterChangeTrigger = ChangeTrigger.PassingDetection Then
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
            ' The disturbance status is written to the Reason_For_Failure port, not to a port of
            ' its own.
            If ParameterDisturbanceStatus = DisturbanceStatus.Operational Then
                d75out_Reason_For_Failure.SetValue("Operational")
            ElseIf ParameterDisturbanceStatus = DisturbanceStatus.Technical Then
                d75out_Reason_For_Failure.SetValue("Technical")
            ElseIf ParameterDisturbanceStatus = DisturbanceStatus.NotApplicable Then
                d75out_Reason_For_Failure.SetValue("Not Applicable")
            End If
        End Sub

        ''' <summary>
        ''' Writes the text for the failure reason to d82; a reason with no branch leaves the
        ''' previous text in place.
        ''' </summary>
        Public Sub cOp3_Get_Reason_For_Failure_FC_P(ByVal ParameterReasonForFailure As Simulation_Package.ReasonForFailure)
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
        ''' Same mapping as cOp3_Get_Reason_For_Failure_FC_P, but written to the d83 port.
        ''' </summary>
        Public Sub cOp4_Get_Reason_For_Failure_FC_P_A(ByVal ParameterReasonForFailure As Simulation_Package.ReasonForFailure)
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
        ''' The only transition here is the initial one out of NotIn. It sends the trace
        ''' notifications, enters the receiving state and reports True so the caller loops again. On
        ''' the next call the state is RECEIVING_TVPS_REPORTS, so it reports False. A loop starting
        ''' in NotIn therefore makes two calls; one starting in the receiving state makes one.
        ''' </summary>
        Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
            If RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_NotIn_S_SCI_TDS_Receive_TVPS Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsOperationEnter, "e6975a87-205d-4483-bcc6-0cf7123af968", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsOperationExit, "e6975a87-205d-4483-bcc6-0cf7123af968", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsOperationStep, "c4c8d7a9-a2e3-44d1-919c-be7442f2bce4", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_RECEIVING_TVPS_REPORTS()
                RetValue = True
                Return
            End If
            RetValue = False
        End Sub

        ''' <summary>
        ''' Must be called before any message or queue step, because the RtsMsg_ methods lock
        ''' RtsBusy, which is created here. It leaves the machine in NotIn; the receiving state is
        ''' entered later by SMQueueStep.
        ''' </summary>
        Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
            SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
            SimSupport.SimPrimitives.SimInitialize()

            CurrentTime = New SMSupport.Time
            ' Registers this instance together with the three shared callbacks, so the simulation
            ' support can inject events and read or write attributes by name.
            SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.RtsClassCreated, "9be5418b-a1ff-4948-a990-16520cb1c4a8", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
            SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_NotIn_S_SCI_TDS_Receive_TVPS
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub

        ''' <summary>
        ''' Only unregisters the instance; the current state, OperatedStates and the queue are left
        ''' as they are.
        ''' </summary>
        Public Sub SMGTerminate()
            SimSupport.SimPrimitives.RtsUnregister(Me)
        End Sub

        ''' <summary>
        ''' The Contains check keeps the state id from being appended twice in one step. The
        ''' current-state field is set last, after the notification and the SimCore report.
        ''' </summary>
        Private Sub RtsEnter_RECEIVING_TVPS_REPORTS()
            If Not OperatedStates.Contains("c92a75cd-4285-4fb4-af67-2f9ced06ae00|") Then OperatedStates = OperatedStates & "c92a75cd-4285-4fb4-af67-2f9ced06ae00|"
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsOperationEnter, "c92a75cd-4285-4fb4-af67-2f9ced06ae00", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("c92a75cd-4285-4fb4-af67-2f9ced06ae00", "RECEIVING_TVPS_REPORTS")
            RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS
        End Sub

        ''' <summary>
        ''' Acts only while in the receiving state. It notifies and records the exit but does not
        ''' change the current-state field.
        ''' </summary>
        Private Sub RtsExit_RECEIVING_TVPS_REPORTS()
            If RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsOperationExit, "c92a75cd-4285-4fb4-af67-2f9ced06ae00", 0, SimSupport.SimPrimitives.NullString)
                RtsExitSSOf_RECEIVING_TVPS_REPORTS()
            End If
        End Sub

        ''' <summary>
        ''' Has no body, so injected events have no effect and RetValue keeps the value passed in.
        ''' </summary>
        Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As S_SCI_TDS_Receive_TVPS)
        End Sub

        ''' <summary>
        ''' Returns in RetValue the converter's result for a recognised field name, and 0 for any
        ''' other name. The names $ClassID, $Model and $AttributeNames fill Value directly.
        ''' $AttributeNames yields a leading count followed by names, each prefixed with "|".
        ''' </summary>
        Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, buflen As Integer, ByRef pInstance As S_SCI_TDS_Receive_TVPS)
            Dim Res As Integer = 0
            If Name = "RtsCurrent_S_SCI_TDS_Receive_TVPS" Then
                Res = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_TDS_Receive_TVPS, "RtsS_SCI_TDS_Receive_TVPS_States")
            End If
            If Name = "RtsBusy" Then
                Res = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
            End If
            If Name = "RtsCurrent_S_SCI_TDS_Receive_TVPS" Then
                Res = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_TDS_Receive_TVPS, "RtsS_SCI_TDS_Receive_TVPS_States")
            End If
            If Name = "RtsBusy" Then
                Res = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
            End If
            If Name = "$ClassID" Then
                Value = "9be5418b-a1ff-4948-a990-16520cb1c4a8"
            End If
            If Name = "$Model" Then
                Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
            End If
            If Name = "$AttributeNames" Then
                Value = "4"
                Value = Value & "|RtsCurrent_S_SCI_TDS_Receive_TVPS"
                Value = Value & "|RtsBusy"
                Value = Value & "|RtsCurrent_S_SCI_TDS_Receive_TVPS"
                Value = Value & "|RtsBusy"
            End If
            RetValue = Res
        End Sub

        ''' <summary>
        ''' Parses Value into the named field through the base type converter. Any other name
        ''' changes nothing and returns 0.
        ''' </summary>
        Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_TDS_Receive_TVPS)
            Dim Res As Integer = 0
            If Name = "RtsCurrent_S_SCI_TDS_Receive_TVPS" Then
                Res = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_TDS_Receive_TVPS, Value, "RtsS_SCI_TDS_Receive_TVPS_States")
            End If
            If Name = "RtsBusy" Then
                Res = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore")
            End If
            RetValue = Res
        End Sub

        ''' <summary>
        ''' The handler's result is discarded: CmpltRetVal is forced to True, so the completion loop
        ''' runs at least once after every message, whether or not the handler acted. The lock spans
        ''' both steps.
        ''' </summary>
        Public Sub RtsMsg_Command_Rejected(ByVal ReportedReasonForRejection As Simulation_Package.ReasonForRejection)
            Dim CmpltRetVal As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsMsg_Command_Rejected_In_S_SCI_TDS_Receive_TVPS(CmpltRetVal, ReportedReasonForRejection)
            CmpltRetVal = True
            Do While CmpltRetVal
                RtsRunToCompletion(CmpltRetVal)
            Loop
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub

        ''' <summary>
        ''' Same lock, handle and complete pattern as RtsMsg_Command_Rejected, for FC_P_A failure
        ''' reports.
        ''' </summary>
        Public Sub RtsMsg_TVPS_FC_P_A_failed(ByVal ReportedReasonForFailure As Simulation_Package.ReasonForFailure)
            Dim CmpltRetVal As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsMsg_TVPS_FC_P_A_failed_In_S_SCI_TDS_Receive_TVPS(CmpltRetVal, ReportedReasonForFailure)
            CmpltRetVal = True
            Do While CmpltRetVal
                RtsRunToCompletion(CmpltRetVal)
            Loop
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub

        ''' <summary>
        ''' Same pattern again, for FC_P failure reports.
        ''' </summary>
        Public Sub RtsMsg_TVPS_FC_P_failed(ByVal ReportedReasonForFailure As Simulation_Package.ReasonForFailure)
            Dim CmpltRetVal As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsMsg_TVPS_FC_P_failed_In_S_SCI_TDS_Receive_TVPS(CmpltRetVal, ReportedReasonForFailure)
            CmpltRetVal = True
            Do While CmpltRetVal
                RtsRunToCompletion(CmpltRetVal)
            Loop
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub

        ''' <summary>
        ''' Same pattern. All six report fields are passed to the state handler, which forwards
        ''' every field except the POM status to output ports.
        ''' </summary>
        Public Sub RtsMsg_TVPS_Occupancy_Status(ByVal ReportedOccupancyStatus As Simulation_Package.OccupancyStatus, ByVal ReportedAbilityToBeForcedToClear As Simulation_Package.AbilityToBeForcedToClear, ByVal ReportedPOM_Status As Simulation_Package.POM_Status, ByVal FillingLevel As Integer, ByVal ReportedDisturbanceStatus As Simulation_Package.DisturbanceStatus, ByVal ReportedChangeTrigger As Simulation_Package.ChangeTrigger)
            Dim CmpltRetVal As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsMsg_TVPS_Occupancy_Status_In_S_SCI_TDS_Receive_TVPS(CmpltRetVal, ReportedOccupancyStatus, ReportedAbilityToBeForcedToClear, ReportedPOM_Status, FillingLevel, ReportedDisturbanceStatus, ReportedChangeTrigger)
            CmpltRetVal = True
            Do While CmpltRetVal
                RtsRunToCompletion(CmpltRetVal)
            Loop
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub

        ''' <summary>
        ''' An internal transition: in the receiving state, a Technical or Operational reason writes
        ''' its text to d84 and pulses t84, and the state stays the same. Any other reason, or any
        ''' other state, returns False and leaves the ports untouched.
        ''' </summary>
        Private Sub RtsMsg_Command_Rejected_In_S_SCI_TDS_Receive_TVPS(ByRef RetValue As Boolean, ByVal ReportedReasonForRejection As Simulation_Package.ReasonForRejection)
            If RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS Then
                If ReportedReasonForRejection = ReasonForRejection.Technical Then
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsOperationStep, "9b7e3158-7761-48b1-b057-f7979936eda3", 0, SimSupport.SimPrimitives.NullString)
                    d84out_Command_Rejected.SetValue("Technical")
                    t84out_Command_Rejected.SetValue(True)
                    RetValue = True
                    Return
                ElseIf ReportedReasonForRejection = ReasonForRejection.Operational Then
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsOperationStep, "2d827109-16e4-4638-ac00-a4fc8cf26591", 0, SimSupport.SimPrimitives.NullString)
                    d84out_Command_Rejected.SetValue("Operational")
                    t84out_Command_Rejected.SetValue(True)
                    RetValue = True
                    Return
                End If
            End If
            RetValue = False
        End Sub

        ''' <summary>
        ''' The reason text is written through cOp4 before t83 is set, so the data port already
        ''' holds the new reason when the pulse goes out. Outside the receiving state the report is
        ''' dropped.
        ''' </summary>
        Private Sub RtsMsg_TVPS_FC_P_A_failed_In_S_SCI_TDS_Receive_TVPS(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As Simulation_Package.ReasonForFailure)
            If RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsOperationStep, "e1c8e076-cd67-46d0-afd7-52d175164715", 0, SimSupport.SimPrimitives.NullString)
                cOp4_Get_Reason_For_Failure_FC_P_A(ReportedReasonForFailure)
                t83out_FC_P_A_failed.SetValue(True)
                RetValue = True
                Return
            End If
            RetValue = False
        End Sub

        ''' <summary>
        ''' Mirrors the FC_P_A handler, using cOp3, d82 and t82.
        ''' </summary>
        Private Sub RtsMsg_TVPS_FC_P_failed_In_S_SCI_TDS_Receive_TVPS(ByRef RetValue As Boolean, ByVal ReportedReasonForFailure As Simulation_Package.ReasonForFailure)
            If RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsOperationStep, "a69160ff-6467-4861-b0d0-e546c3a6b80b", 0, SimSupport.SimPrimitives.NullString)
                cOp3_Get_Reason_For_Failure_FC_P(ReportedReasonForFailure)
                t82out_FC_P_failed.SetValue(True)
                RetValue = True
                Return
            End If
            RetValue = False
        End Sub

        ''' <summary>
        ''' Writes every d75 data port, including the filling level, before pulsing t75. Outside the
        ''' receiving state the whole report is dropped and False is returned.
        ''' </summary>
        Private Sub RtsMsg_TVPS_Occupancy_Status_In_S_SCI_TDS_Receive_TVPS(ByRef RetValue As Boolean, ByVal ReportedOccupancyStatus As Simulation_Package.OccupancyStatus, ByVal ReportedAbilityToBeForcedToClear As Simulation_Package.AbilityToBeForcedToClear, ByVal ReportedPOM_Status As Simulation_Package.POM_Status, ByVal FillingLevel As Integer, ByVal ReportedDisturbanceStatus As Simulation_Package.DisturbanceStatus, ByVal ReportedChangeTrigger As Simulation_Package.ChangeTrigger)
            If RtsCurrent_S_SCI_TDS_Receive_TVPS = RtsS_SCI_TDS_Receive_TVPS_States.RtsS_SCI_TDS_Receive_TVPS_States_RECEIVING_TVPS_REPORTS Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsOperationStep, "7eec3194-d243-4e3f-84b4-45f710ec8d6b", 0, SimSupport.SimPrimitives.NullString)
                cOp2_Get_Occupancy_Status_Information(ReportedOccupancyStatus, ReportedAbilityToBeForcedToClear, ReportedDisturbanceStatus, ReportedChangeTrigger)
                d75out_Fillinglevel.SetValue(FillingLevel)
                t75out_TVPS_Occupancy_Status.SetValue(True)
                RetValue = True
                Return
            End If
            RetValue = False
        End Sub

        ''' <summary>
        ''' Records the state id with the same duplicate check used on entry.
        ''' </summary>
        Private Sub RtsExitSSOf_RECEIVING_TVPS_REPORTS()
            If Not OperatedStates.Contains("c92a75cd-4285-4fb4-af67-2f9ced06ae00|") Then OperatedStates = OperatedStates & "c92a75cd-4285-4fb4-af67-2f9ced06ae00|"
        End Sub

        ''' <summary>
        ''' Stores the new time and returns as time-to-live 0.05 × 200000 = 10000, converted to a
        ''' Duration. The result is the same in every state.
        ''' </summary>
        Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
            Dim Tmo1 As SMSupport.Duration
            ' The product is computed from literals and does not depend on any field.
            Tmo1 = CType(((0.05 * 200000.0#)), SMSupport.Duration)
            CurrentTime = NewCurrentTime
            TTL = CType((Tmo1), SMSupport.Duration)
        End Sub

        ''' <summary>
        ''' The initial transition must run before dispatch, because every handler ignores messages
        ''' while the machine is still in NotIn. The CurrentTime parameter shadows the field; the
        ''' field is updated only inside SMStep.
        ''' </summary>
        Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
            Dim CmpltRetVal As Boolean
            If Not SMStarted Then
                CmpltRetVal = True
                Do While CmpltRetVal
                    RtsRunToCompletion(CmpltRetVal)
                Loop
                SMStarted = True
            End If
            ' Delivers every message already queued, one by one, through DispatchOne.
            GetQueue.DispatchAllExisting(Me)
            SMStep(CurrentTime, TTL)
            RunChangeEvents()
        End Sub

        ''' <summary>
        ''' Clears OperatedStates and makes one run-to-completion pass with change events enabled.
        ''' Then, as long as P2in.Decrement returns True, it masks and unmasks the input port.
        ''' </summary>
        Sub RunChangeEvents()
            Dim CmpltRetVal As Boolean = False
            OperatedStates = ""
            RtsRunToCompletion(CmpltRetVal, True)
            Do While DecrementInPorts()
                MaskInPorts(True)
                MaskInPorts(False)
            Loop
        End Sub

        ''' <summary>
        ''' Returns True only when change events are active, ThisState is not yet in OperatedStates
        ''' and ExprValue is True. For example, right after entering the receiving state, its id is
        ''' already listed, so the result is False.
        ''' </summary>
        Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
            Dim CmpltRetVal As Boolean = False
            If ChangeEventActive AndAlso Not OperatedStates.Contains(ThisState + "|") Then
                If ExprValue Then
                    CmpltRetVal = True
                End If
            End If
            Return CmpltRetVal
        End Function

        ''' <summary>
        ''' Detects a rising edge: True only for ExprValue True with LastExprValue False. True after
        ''' True, or any False, gives False.
        ''' </summary>
        Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
            Dim CmpltRetVal As Boolean = False
            If ExprValue And Not LastExprValue Then
                CmpltRetVal = True
            End If
            Return CmpltRetVal
        End Function

        ''' <summary>
        ''' ORs the Decrement results of all input ports; with P2in as the only port, the result is
        ''' simply its own.
        ''' </summary>
        Function DecrementInPorts() As Boolean
            Dim CmpltRetVal As Boolean = False
            CmpltRetVal = CmpltRetVal Or P2in.Decrement
            Return CmpltRetVal
        End Function

        Sub MaskInPorts(ByVal What As Boolean)
            P2in.Mask(What)
        End Sub

        ''' <summary>
        ''' DispatchOne sets Sender, then picks the message class by id: 24 for rejection, 9 for
        ''' FC_P_A failure, 22 for FC_P failure and 31 for occupancy status. Any other id is
        ''' ignored. A message whose id does not match its class makes the CType throw.
        ''' </summary>
        Protected Class S_SCI_TDS_Receive_TVPSSMQueue
            Inherits SMSupport.SMQueue

            Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
                Dim SimConcrete As S_SCI_TDS_Receive_TVPS = CType(Target, S_SCI_TDS_Receive_TVPS)
                SimConcrete.Sender = Msg.GetSender
                Select Case Msg.GetId
                    Case 24
                        Dim SimRealMsg_Command_Rejected As Msg_Command_Rejected
                        SimRealMsg_Command_Rejected = CType(Msg, Msg_Command_Rejected)
                        SimConcrete.RtsMsg_Command_Rejected(SimRealMsg_Command_Rejected.ReportedReasonForRejection)
                    Case 9
                        Dim SimRealMsg_TVPS_FC_P_A_failed As Msg_TVPS_FC_P_A_failed
                        SimRealMsg_TVPS_FC_P_A_failed = CType(Msg, Msg_TVPS_FC_P_A_failed)
                        SimConcrete.RtsMsg_TVPS_FC_P_A_failed(SimRealMsg_TVPS_FC_P_A_failed.ReportedReasonForFailure)
                    Case 22
                        Dim SimRealMsg_TVPS_FC_P_failed As Msg_TVPS_FC_P_failed
                        SimRealMsg_TVPS_FC_P_failed = CType(Msg, Msg_TVPS_FC_P_failed)
                        SimConcrete.RtsMsg_TVPS_FC_P_failed(SimRealMsg_TVPS_FC_P_failed.ReportedReasonForFailure)
                    Case 31
                        Dim SimRealMsg_TVPS_Occupancy_Status As Msg_TVPS_Occupancy_Status
                        SimRealMsg_TVPS_Occupancy_Status = CType(Msg, Msg_TVPS_Occupancy_Status)
                        SimConcrete.RtsMsg_TVPS_Occupancy_Status(SimRealMsg_TVPS_Occupancy_Status.ReportedOccupancyStatus, SimRealMsg_TVPS_Occupancy_Status.ReportedAbilityToBeForcedToClear, SimRealMsg_TVPS_Occupancy_Status.ReportedPOM_Status, SimRealMsg_TVPS_Occupancy_Status.FillingLevel, SimRealMsg_TVPS_Occupancy_Status.ReportedDisturbanceStatus, SimRealMsg_TVPS_Occupancy_Status.ReportedChangeTrigger)
                End Select
            End Sub

        End Class

        ''' <summary>
        ''' Adds nothing to SMSupport.TypeConverterBase.
        ''' </summary>
        Public Class TypeConverter
            Inherits SMSupport.TypeConverterBase

        End Class

        ''' <summary>
        ''' Created once per instance and returned by GetQueue; SMQueueStep drains it on every step.
        ''' </summary>
        Private TheQueue As New S_SCI_TDS_Receive_TVPSSMQueue

        Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue
            Return TheQueue
        End Function

        ''' <summary>
        ''' Receives the state id and name whenever the receiving state is entered.
        ''' </summary>
        Private WithEvents SimCore As SySimFWK.OSimDeviceCore

        ''' <summary>
        ''' In the shown code, this input port is touched only by DecrementInPorts and MaskInPorts.
        ''' </summary>
        Protected WithEvents P2in As SySimFWK.OInputPort(Of Simulation_Package.SCI_TDS_Report_TVPS)

        ''' <summary>
        ''' Written by the occupancy status handler, the filling level directly and the rest through
        ''' cOp2.
        ''' </summary>
        Protected WithEvents d75out_Occupancy_Status As SySimFWK.OOutputPort(Of String)
        Protected WithEvents d75out_Ability_To_Be_Forced_To_Clear As SySimFWK.OOutputPort(Of Boolean)
        Protected WithEvents d75out_Fillinglevel As SySimFWK.OOutputPort(Of Integer)
        Protected WithEvents d75out_Reason_For_Failure As SySimFWK.OOutputPort(Of String)
        Protected WithEvents d75out_Change_Trigger As SySimFWK.OOutputPort(Of String)

        ''' <summary>
        ''' Hold the text of the latest FC_P failure, FC_P_A failure and rejection reasons; each
        ''' keeps its old value when an unmapped reason arrives.
        ''' </summary>
        Protected WithEvents d82out_FC_P_failed As SySimFWK.OOutputPort(Of String)
        Protected WithEvents d83out_FC_P_A_failed As SySimFWK.OOutputPort(Of String)
        Protected WithEvents d84out_Command_Rejected As SySimFWK.OOutputPort(Of String)

        ''' <summary>
        ''' Each pulse port is set True only after its matching data ports have been written.
        ''' </summary>
        Protected WithEvents t75out_TVPS_Occupancy_Status As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Protected WithEvents t84out_Command_Rejected As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Protected WithEvents t82out_FC_P_failed As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Protected WithEvents t83out_FC_P_A_failed As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    End Class
End Namespace

' Turns pulses on the input ports into command messages on the P1out port, but only while the
' connection-state input reads "ESTABLISHED". The machine has one working state, SENDING_COMMANDS,
' and every command is a self-transition of that state. SMQueueStep drives everything: on its
' first call it runs RtsRunToCompletion until no transition fires, which enters SENDING_COMMANDS;
' on every call it then dispatches the queue, stores the time and calls RunChangeEvents.
' RunChangeEvents turns rising input edges into ChgFlg fields, and RtsRunToCompletion consumes
' them one per call. OperatedStates and the ChgFlg/ChgFlgLast pairs are the state shared across
' these methods.
Imports SMSupport, SimSupport, System.ComponentModel, System.ComponentModel.Design, SySimAttributes, SySimFWK

Namespace Simulation_Package
    <ToolboxItem(False)> Public Class S_SCI_TDS_Command
        Implements SMQueued

#Region " State Variables "

#Region " State Machine Description "
        ''' <summary>
        ''' NotIn_S_SCI_TDS_Command is the state before startup; SMGInitialize sets it and the first
        ''' RtsRunToCompletion call leaves it.
        ''' </summary>
        Public Enum RtsS_SCI_TDS_Command_States
            RtsS_SCI_TDS_Command_States_SENDING_COMMANDS = 0
            RtsS_SCI_TDS_Command_States_NotIn_S_SCI_TDS_Command = 1
        End Enum
#End Region

        ''' <summary>
        ''' Current state of the machine. It is set under RtsBusy in SMGInitialize, changed by
        ''' RtsEnter_SENDING_COMMANDS, and read and written by name through the attribute callbacks.
        ''' </summary>
        Private RtsCurrent_S_SCI_TDS_Command As RtsS_SCI_TDS_Command_States
        ''' <summary>
        ''' Created in SMGInitialize before its first lock; the lock is held only while the initial
        ''' state is assigned there.
        ''' </summary>
        Private RtsBusy As RtsSemaphore

#End Region

        ''' <summary>
        ''' Each pair belongs to one transition. ChgFlgLast holds the input level sampled at the
        ''' previous RunChangeEvents, and ChgFlg is the armed rising edge that RtsRunToCompletion
        ''' consumes. Flag 8 is DRFC, 7 Cancel, 6 Update_Filling_Level, and 1 to 5 all read the FC
        ''' input, each guarding a different mode value.
        ''' </summary>
        Private ChgFlgLast8 As Boolean
        Private ChgFlg8 As Boolean
        Private ChgFlgLast6 As Boolean
        Private ChgFlg6 As Boolean
        Private ChgFlgLast5 As Boolean
        Private ChgFlg5 As Boolean
        Private ChgFlgLast1 As Boolean
        Private ChgFlg1 As Boolean
        Private ChgFlgLast2 As Boolean
        Private ChgFlg2 As Boolean
        Private ChgFlgLast7 As Boolean
        Private ChgFlg7 As Boolean
        Private ChgFlgLast4 As Boolean
        Private ChgFlg4 As Boolean
        Private ChgFlgLast3 As Boolean
        Private ChgFlg3 As Boolean

        Const TickDivider As Single = 0.05
        ''' <summary>
        ''' Set to the step time by SMStep and reset to Nothing by SMGInitialize.
        ''' </summary>
        Private CurrentTime As Time

        Private WithEvents SimCore As OSimDeviceCore

#Region "Input Ports"
        ''' <summary>
        ''' The t-prefixed ports are read as Booleans for edge detection. The d-prefixed ports carry
        ''' strings that RtsRunToCompletion compares exactly against literal values.
        ''' </summary>
        Protected t70in_FC As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Protected d70in_Mode_Of_FC As OInputPort(Of String)
        Protected t72in_Update_Filling_Level As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Protected t73in_Cancel As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Protected t74in_DRFC As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Protected d50_PDI_Connection_State As OInputPort(Of String)
#End Region

#Region "  Output Ports "
        ''' <summary>
        ''' Every transition out of SENDING_COMMANDS sends exactly one new command object on this
        ''' port before returning.
        ''' </summary>
        Protected P1out As OOutputPort(Of SCI_TDS_Command_TVPS)
#End Region


        ''' <summary>
        ''' The order matters here: the model id and SimInitialize come first, then the instance is
        ''' registered with its inject and attribute callbacks, then the semaphore is created before
        ''' it is locked. The machine starts in the not-in state and only enters SENDING_COMMANDS on
        ''' the first SMQueueStep.
        ''' </summary>
        Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)

            SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
            SimInitialize()
            CurrentTime = Nothing
            RtsNotifySynchronous(Me, NotifyEnum.RtsNotifyEnum_INJECT, "01e9f309-31d5-4ac5-b0f9-106dce004e2d", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
            RtsCreateSemaphore(RtsBusy)

            RtsLock(RtsBusy)
            RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_NotIn_S_SCI_TDS_Command
            RtsUnlock(RtsBusy)

        End Sub

        ''' <summary>
        ''' Undoes the registration made by RtsNotifySynchronous in SMGInitialize.
        ''' </summary>
        Public Sub SMGTerminate()
            RtsUnregister(Me)
        End Sub

#Region "State Variables"
        ''' <summary>
        ''' False until SMQueueStep has run the startup loop, so the startup runs only once per
        ''' instance.
        ''' </summary>
        Private SMStarted As Boolean
        Protected Sender As Object
        ''' <summary>
        ''' Returned by GetQueue; SMQueueStep drains it each step before time and change events are
        ''' processed.
        ''' </summary>
        Private TheQueue As New S_SCI_TDS_CommandSMQueue
        Protected Class S_SCI_TDS_CommandSMQueue
            Inherits SMSupport.SMQueue

            ''' <summary>
            ''' Stores the message's sender on the target instance before branching on the message
            ''' id.
            ''' </summary>
            Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
                Dim TargetInstance As S_SCI_TDS_Command = DirectCast(Target, S_SCI_TDS_Command)

                TargetInstance.Sender = Msg.GetSender()
                Select Case Msg.GetId()

                End Select
            End Sub

        End Class

#End Region

        ''' <summary>
        ''' Supplies the ConvertToString and ConvertFromString calls used by the attribute
        ''' callbacks.
        ''' </summary>
        Public Class TypeConverter
            Inherits TypeConverterBase

        End Class

        ''' <summary>
        ''' Each call fires at most one transition and reports it through RetValue. The command
        ''' checks run in a fixed priority: DRFC, Cancel, Update_Filling_Level, then the FC modes
        ''' FC-C, acknowledgement, FC-P-A, FC-P and FC-U. When a check fires, its flag is cleared,
        ''' so the next call can reach a lower one. With ChangeEventsActive False, SenseTrigger
        ''' blocks every command, so only the startup transition can fire.
        ''' </summary>
        Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
            Dim NewStateStr As String = Nothing

            ' The DRFC command needs both an armed ChgFlg8 and the connection reading exactly
            ' "ESTABLISHED". An edge that arrives while the connection is down is not sent, and
            ' the flag is cleared at the end of RunChangeEvents.
            If (RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS) Then
                NewStateStr = "c8a448ca-5cd4-4936-a0a6-062667858c56"
                If d50_PDI_Connection_State.GetLatchedValue() = ("ESTABLISHED") And SenseTrigger(ChgFlg8, ChangeEventsActive, NewStateStr) Then
                    RtsNotify(Me, NotifyEnum.RtsNotifyEnum_TRANS, "081fbc33-3534-4ed8-b261-068f044b487d", 0, NullString)
                    P1out.SendEvent(New Cd_DRFC())
                    ChgFlg8 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS) Then
                NewStateStr = "c8a448ca-5cd4-4936-a0a6-062667858c56"
                If d50_PDI_Connection_State.GetLatchedValue() = ("ESTABLISHED") And SenseTrigger(ChgFlg7, ChangeEventsActive, NewStateStr) Then
                    RtsNotify(Me, NotifyEnum.RtsNotifyEnum_TRANS, "8648c9bd-b058-44bb-b304-f51ceea8aa01", 0, NullString)
                    P1out.SendEvent(New Cd_Cancel())
                    ChgFlg7 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS) Then
                NewStateStr = "c8a448ca-5cd4-4936-a0a6-062667858c56"
                If d50_PDI_Connection_State.GetLatchedValue() = ("ESTABLISHED") And SenseTrigger(ChgFlg6, ChangeEventsActive, NewStateStr) Then
                    RtsNotify(Me, NotifyEnum.RtsNotifyEnum_TRANS, "3075bb79-78e6-4e8d-b8c5-036e11903d2f", 0, NullString)
                    P1out.SendEvent(New Cd_Update_Filling_Level())
                    ChgFlg6 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS) Then
                NewStateStr = "c8a448ca-5cd4-4936-a0a6-062667858c56"
                ' An FC pulse arms flags 5 to 1 together, and the latched mode string picks which
                ' command is sent. For example, with mode "FC-P" and connection "ESTABLISHED", the
                ' checks for flags 5, 4 and 3 fail on the string and flag 2 sends Cd_FC(FC_P). A
                ' mode matching none of the five strings sends nothing.
                If d70in_Mode_Of_FC.GetLatchedValue() = ("FC-C") And d50_PDI_Connection_State.GetLatchedValue() = ("ESTABLISHED") And SenseTrigger(ChgFlg5, ChangeEventsActive, NewStateStr) Then
                    RtsNotify(Me, NotifyEnum.RtsNotifyEnum_TRANS, "3d3afda9-b7b2-47c1-9221-f1ddbc2985f1", 0, NullString)
                    P1out.SendEvent(New Cd_FC(ModeOfFC.FC_C))
                    ChgFlg5 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS) Then
                NewStateStr = "c8a448ca-5cd4-4936-a0a6-062667858c56"
                If d70in_Mode_Of_FC.GetLatchedValue() = ("Acknowledgement after FC-P-A command") And d50_PDI_Connection_State.GetLatchedValue() = ("ESTABLISHED") And SenseTrigger(ChgFlg4, ChangeEventsActive, NewStateStr) Then
                    RtsNotify(Me, NotifyEnum.RtsNotifyEnum_TRANS, "a960160c-138b-49c5-991e-79aac7c8cbbe", 0, NullString)
                    P1out.SendEvent(New Cd_FC(ModeOfFC.AcknowledgmentAfterFC_P_A_Command))
                    ChgFlg4 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS) Then
                NewStateStr = "c8a448ca-5cd4-4936-a0a6-062667858c56"
                If d70in_Mode_Of_FC.GetLatchedValue() = ("FC-P-A") And d50_PDI_Connection_State.GetLatchedValue() = ("ESTABLISHED") And SenseTrigger(ChgFlg3, ChangeEventsActive, NewStateStr) Then
                    RtsNotify(Me, NotifyEnum.RtsNotifyEnum_TRANS, "e6c13700-5c67-42b9-96c9-626150e31f4b", 0, NullString)
                    P1out.SendEvent(New Cd_FC(ModeOfFC.FC_P_A))
                    ChgFlg3 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS) Then
                NewStateStr = "c8a448ca-5cd4-4936-a0a6-062667858c56"
                If d70in_Mode_Of_FC.GetLatchedValue() = ("FC-P") And d50_PDI_Connection_State.GetLatchedValue() = ("ESTABLISHED") And SenseTrigger(ChgFlg2, ChangeEventsActive, NewStateStr) Then
                    RtsNotify(Me, NotifyEnum.RtsNotifyEnum_TRANS, "84efe263-1b2f-4e56-bfb5-c5bfa2a95a28", 0, NullString)
                    P1out.SendEvent(New Cd_FC(ModeOfFC.FC_P))
                    ChgFlg2 = False
                    RetValue = True
                    Return
                End If
            End If
            If (RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS) Then
                NewStateStr = "c8a448ca-5cd4-4936-a0a6-062667858c56"
                If d70in_Mode_Of_FC.GetLatchedValue() = ("FC-U") And d50_PDI_Connection_State.GetLatchedValue() = ("ESTABLISHED") And SenseTrigger(ChgFlg1, ChangeEventsActive, NewStateStr) Then
                    RtsNotify(Me, NotifyEnum.RtsNotifyEnum_TRANS, "5f863a12-8be4-4e02-bffd-78d10f1a0a68", 0, NullString)
                    P1out.SendEvent(New Cd_FC(ModeOfFC.FC_U))
                    ChgFlg1 = False
                    RetValue = True
                    Return
                End If
            End If
            ' Only reached when no command fired. From the not-in state, the code reports entry to
            ' and exit from the not-in state plus the transition, then enters SENDING_COMMANDS. In
            ' any other state it returns False, and that is what ends the startup loop in
            ' SMQueueStep.
            If (RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_NotIn_S_SCI_TDS_Command) Then
                NewStateStr = "af4a400f-a6c6-4238-ae69-16c94e934e27"
                RtsNotify(Me, NotifyEnum.RtsNotifyEnum_ENTER, "af4a400f-a6c6-4238-ae69-16c94e934e27", 0, NullString)
                RtsNotify(Me, NotifyEnum.RtsNotifyEnum_EXIT, "af4a400f-a6c6-4238-ae69-16c94e934e27", 0, NullString)
                RtsNotify(Me, NotifyEnum.RtsNotifyEnum_TRANS, "178e38fe-5faa-4e14-86be-ee71d6b4a4dc", 0, NullString)
                RtsEnter_SENDING_COMMANDS()
                RetValue = True
            Else
                RetValue = False
            End If

        End Sub

        ''' <summary>
        ''' Holds state ids, each ending in "|", so Contains matches a whole id. SenseTrigger
        ''' refuses to fire while the current state's id is in this list.
        ''' </summary>
        Private OperatedStates As String = ""

        ''' <summary>
        ''' Records the state id in OperatedStates, tells the simulator core which state was
        ''' entered, and only then updates the current state field.
        ''' </summary>
        Private Sub RtsEnter_SENDING_COMMANDS()
            If Not OperatedStates.Contains("c8a448ca-5cd4-4936-a0a6-062667858c56|") Then OperatedStates = OperatedStates & "c8a448ca-5cd4-4936-a0a6-062667858c56|"
            RtsNotify(Me, NotifyEnum.RtsNotifyEnum_ENTER, "c8a448ca-5cd4-4936-a0a6-062667858c56", 0, NullString)
            SimCore.EnterState("c8a448ca-5cd4-4936-a0a6-062667858c56", "SENDING_COMMANDS")
            RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS
        End Sub

        ''' <summary>
        ''' Only acts when the machine is in SENDING_COMMANDS; it reports the exit and records the
        ''' state through RtsExitSSOf_SENDING_COMMANDS.
        ''' </summary>
        Private Sub RtsExit_SENDING_COMMANDS()
            If (RtsCurrent_S_SCI_TDS_Command = RtsS_SCI_TDS_Command_States.RtsS_SCI_TDS_Command_States_SENDING_COMMANDS) Then
                RtsNotify(Me, NotifyEnum.RtsNotifyEnum_EXIT, "c8a448ca-5cd4-4936-a0a6-062667858c56", 0, NullString)
                RtsExitSSOf_SENDING_COMMANDS()
            End If
        End Sub

        Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, _
                                  ByRef TheEvent As String, _
                                  ByRef Params As SimStringArray, _
                                  ByRef pInstance As S_SCI_TDS_Command)

        End Sub

        ''' <summary>
        ''' Renders a named field as a string in Value. "$ClassID" and "$Model" return the same ids
        ''' that SMGInitialize registers and passes to SimSetModelId. For any name not listed,
        ''' tryConvert stays 0, and that becomes RetValue.
        ''' </summary>
        Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, _
                                                ByRef Name As String, _
                                                ByRef Value As String, _
                                                ByVal buflen As Integer, _
                                                ByRef pInstance As S_SCI_TDS_Command)
            Dim tryConvert As Integer

            tryConvert = 0

            If (Name = "RtsCurrent_S_SCI_TDS_Command") Then
                tryConvert = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_TDS_Command, "RtsS_SCI_TDS_Command_States")
            End If
            If (Name = "RtsBusy") Then
                tryConvert = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
            End If

            If (Name = "RtsCurrent_S_SCI_TDS_Command") Then
                tryConvert = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_TDS_Command, "RtsS_SCI_TDS_Command_States")
            End If
            If (Name = "RtsBusy") Then
                tryConvert = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
            End If
            If (Name = "$ClassID") Then
                Value = "01e9f309-31d5-4ac5-b0f9-106dce004e2d"
            End If
            If (Name = "$Model") Then
                Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
            End If

            ' The name list is built as a leading "4" followed by each name after a "|" separator.
            If (Name = "$AttributeNames") Then
                Value = "4"
                Value = Value + "|RtsCurrent_S_SCI_TDS_Command"
                Value = Value + "|RtsBusy"
                Value = Value + "|RtsCurrent_S_SCI_TDS_Command"
                Value = Value + "|RtsBusy"

            End If

            RetValue = tryConvert

        End Sub

        ''' <summary>
        ''' Parses Value into the named field using the field's declared type. Unmatched names leave
        ''' the field unchanged and return 0.
        ''' </summary>
        Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, _
                                                ByRef Name As String, _
                                                ByRef Value As String, _
                                                ByRef pInstance As S_SCI_TDS_Command)

            Dim tryConvert As Integer

            tryConvert = 0

            If (Name = "RtsCurrent_S_SCI_TDS_Command") Then
                tryConvert = TypeConverter.ConvertFromString(pInstance.RtsCurrent_S_SCI_TDS_Command, Value, "RtsS_SCI_TDS_Command_States", GetType(RtsS_SCI_TDS_Command_States))
            End If
            If (Name = "RtsBusy") Then
                tryConvert = TypeConverter.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
            End If

            RetValue = tryConvert

        End Sub

        ''' <summary>
        ''' Adds the SENDING_COMMANDS id to OperatedStates unless it is already there, so repeated
        ''' calls add it only once.
        ''' </summary>
        Private Sub RtsExitSSOf_SENDING_COMMANDS()
            If Not OperatedStates.Contains("c8a448ca-5cd4-4936-a0a6-062667858c56|") Then OperatedStates = OperatedStates & "c8a448ca-5cd4-4936-a0a6-062667858c56|"
        End Sub

        ''' <summary>
        ''' Every step asks for a TTL of 10000 and keeps the caller's time in CurrentTime.
        ''' </summary>
        Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
            TTL = 10000
            CurrentTime = NewCurrentTime
        End Sub

        ''' <summary>
        ''' Startup trace: the first RtsRunToCompletion enters SENDING_COMMANDS and returns True.
        ''' The second call finds no armed command, because ChangeEventsActive is False, and returns
        ''' False, which ends the loop. After that come queued messages, the time update, and
        ''' finally the input edges.
        ''' </summary>
        Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
            If Not SMStarted Then
                Dim RetValue As Boolean = True
                Do While (RetValue)
                    RtsRunToCompletion(RetValue)
                Loop
                SMStarted = True
            End If
            GetQueue().DispatchAllExisting(Me)
            SMStep(CurrentTime, TTL)
            RunChangeEvents()

        End Sub

        ''' <summary>
        ''' Samples each pulse input once and arms a flag on a rising edge. It then runs the machine
        ''' eight times, one run per possible transition, so that every edge armed in this step can
        ''' send its command once. Eight runs are needed because each run returns after a single
        ''' firing. For example, with DRFC and Cancel edges in the same step, the first run sends
        ''' Cd_DRFC, the second sends Cd_Cancel, and the other six return False.
        ''' </summary>
        Public Sub RunChangeEvents()
            Dim RetValue As Boolean
            RetValue = False

            ' The FC input is read into five separate locals, one per FC flag, so that each flag
            ' keeps its own last level in ChgFlgLast1 to 5.
            Dim t74_DRFC As Boolean = t74in_DRFC.GetLatchedValue
            ChgFlg8 = EvalTrigger(t74_DRFC, ChgFlgLast8)
            Dim t72_Update_Filling_Level As Boolean = t72in_Update_Filling_Level.GetLatchedValue
            ChgFlg6 = EvalTrigger(t72_Update_Filling_Level, ChgFlgLast6)
            Dim t70_FC5 As Boolean = t70in_FC.GetLatchedValue
            ChgFlg5 = EvalTrigger(t70_FC5, ChgFlgLast5)
            Dim t70_FC1 As Boolean = t70in_FC.GetLatchedValue
            ChgFlg1 = EvalTrigger(t70_FC1, ChgFlgLast1)
            Dim t70_FC2 As Boolean = t70in_FC.GetLatchedValue
            ChgFlg2 = EvalTrigger(t70_FC2, ChgFlgLast2)
            Dim t73_Cancel As Boolean = t73in_Cancel.GetLatchedValue
            ChgFlg7 = EvalTrigger(t73_Cancel, ChgFlgLast7)
            Dim t70_FC4 As Boolean = t70in_FC.GetLatchedValue
            ChgFlg4 = EvalTrigger(t70_FC4, ChgFlgLast4)
            Dim t70_FC3 As Boolean = t70in_FC.GetLatchedValue
            ChgFlg3 = EvalTrigger(t70_FC3, ChgFlgLast3)
            ' The edges of this step, kept for the replay below: each pass clears the flag it fires.
            Dim ChgFlg8_old As Boolean = ChgFlg8
            Dim ChgFlg6_old As Boolean = ChgFlg6
            Dim ChgFlg5_old As Boolean = ChgFlg5
            Dim ChgFlg1_old As Boolean = ChgFlg1
            Dim ChgFlg2_old As Boolean = ChgFlg2
            Dim ChgFlg7_old As Boolean = ChgFlg7
            Dim ChgFlg4_old As Boolean = ChgFlg4
            Dim ChgFlg3_old As Boolean = ChgFlg3
            ' Cleared before the runs because startup leaves the SENDING_COMMANDS id in this list,
            ' and SenseTrigger would otherwise block every command.
            OperatedStates = ""


            RtsRunToCompletion(RetValue, True)
            RtsRunToCompletion(RetValue, True)
            RtsRunToCompletion(RetValue, True)
            RtsRunToCompletion(RetValue, True)
            RtsRunToCompletion(RetValue, True)
            RtsRunToCompletion(RetValue, True)
            RtsRunToCompletion(RetValue, True)
            RtsRunToCompletion(RetValue, True)


            ' The last levels come from the samples taken before the runs, not from a fresh read.
            ' The next step therefore detects edges relative to this step's starting values.
            ChgFlgLast8 = t74_DRFC
            ChgFlgLast6 = t72_Update_Filling_Level
            ChgFlgLast5 = t70_FC5
            ChgFlgLast1 = t70_FC1
            ChgFlgLast2 = t70_FC2
            ChgFlgLast7 = t73_Cancel
            ChgFlgLast4 = t70_FC4
            ChgFlgLast3 = t70_FC3

            ' Because DecrementInPorts combines with Or rather than OrElse, every port's Decrement
            ' runs on each pass. The loop continues while any of the six ports returns True.
            Do While (DecrementInPorts())
                ' Each input is read twice: the "new" set with the ports masked and the "old" set
                ' unmasked. The loop ends with the mask switched off.
                MaskInPorts(True)
                Dim t74_DRFC_new As Boolean = t74in_DRFC.GetLatchedValue
                Dim t72_Update_Filling_Level_new As Boolean = t72in_Update_Filling_Level.GetLatchedValue
                Dim t70_FC5_new As Boolean = t70in_FC.GetLatchedValue
                Dim t70_FC1_new As Boolean = t70in_FC.GetLatchedValue
                Dim t70_FC2_new As Boolean = t70in_FC.GetLatchedValue
                Dim t73_Cancel_new As Boolean = t73in_Cancel.GetLatchedValue
                Dim t70_FC4_new As Boolean = t70in_FC.GetLatchedValue
                Dim t70_FC3_new As Boolean = t70in_FC.GetLatchedValue

                MaskInPorts(False)
                Dim t74_DRFC_old As Boolean = t74in_DRFC.GetLatchedValue
                Dim t72_Update_Filling_Level_old As Boolean = t72in_Update_Filling_Level.GetLatchedValue
                Dim t70_FC5_old As Boolean = t70in_FC.GetLatchedValue
                Dim t70_FC1_old As Boolean = t70in_FC.GetLatchedValue
                Dim t70_FC2_old As Boolean = t70in_FC.GetLatchedValue
                Dim t73_Cancel_old As Boolean = t73in_Cancel.GetLatchedValue
                Dim t70_FC4_old As Boolean = t70in_FC.GetLatchedValue
                Dim t70_FC3_old As Boolean = t70in_FC.GetLatchedValue

                ' A flag kept from this step's edges is replayed while that input's old value is
                ' high and its new value low, that is for each further pulse: only that flag is
                ' re-armed and one more run is tried.
                If ChgFlg8_old And t74_DRFC_old And Not t74_DRFC_new Then
                    ' Only this flag is re-armed, and OperatedStates is cleared, so the single
                    ' replay run can fire no transition other than this input's own command.
                    ChgFlg8 = True
                    ChgFlg6 = False
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg3 = False
                    OperatedStates = ""
                    RtsRunToCompletion(RetValue, True)

                End If
                If ChgFlg6_old And t72_Update_Filling_Level_old And Not t72_Update_Filling_Level_new Then
                    ChgFlg8 = False
                    ChgFlg6 = True
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg3 = False
                    OperatedStates = ""
                    RtsRunToCompletion(RetValue, True)

                End If
                ' All five FC branches see the same FC values and each replays its own flag in a
                ' separate run. The mode-string checks still let only the matching FC command be
                ' sent for each pulse.
                If ChgFlg5_old And t70_FC5_old And Not t70_FC5_new Then
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg5 = True
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg3 = False
                    OperatedStates = ""
                    RtsRunToCompletion(RetValue, True)

                End If
                If ChgFlg1_old And t70_FC1_old And Not t70_FC1_new Then
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg5 = False
                    ChgFlg1 = True
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg3 = False
                    OperatedStates = ""
                    RtsRunToCompletion(RetValue, True)

                End If
                If ChgFlg2_old And t70_FC2_old And Not t70_FC2_new Then
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg2 = True
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg3 = False
                    OperatedStates = ""
                    RtsRunToCompletion(RetValue, True)

                End If
                If ChgFlg7_old And t73_Cancel_old And Not t73_Cancel_new Then
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg7 = True
                    ChgFlg4 = False
                    ChgFlg3 = False
                    OperatedStates = ""
                    RtsRunToCompletion(RetValue, True)

                End If
                If ChgFlg4_old And t70_FC4_old And Not t70_FC4_new Then
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg4 = True
                    ChgFlg3 = False
                    OperatedStates = ""
                    RtsRunToCompletion(RetValue, True)

                End If
                If ChgFlg3_old And t70_FC3_old And Not t70_FC3_new Then
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg5 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg3 = True
                    OperatedStates = ""
                    RtsRunToCompletion(RetValue, True)

                End If
            Loop
            ' The flags are cleared so that no edge remains armed after the step returns. The next
            ' call recomputes them from fresh samples.
            ChgFlg8 = False
            ChgFlg6 = False
            ChgFlg5 = False
            ChgFlg1 = False
            ChgFlg2 = False
            ChgFlg7 = False
            ChgFlg4 = False
            ChgFlg3 = False

        End Sub

        ''' <summary>
        ''' Returns True only when change events are active, the state id is absent from
        ''' OperatedStates, and the guard value is True. For example, a call with (True, False, id)
        ''' returns False, and so does (True, True, id) while id is in OperatedStates.
        ''' </summary>
        Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
            Dim ReturnValue As Boolean = False

            If ChangeEventActive Then
                If Not OperatedStates.Contains(ThisState & "|") Then
                    If ExprValue Then
                        ReturnValue = True
                    End If
                End If
            End If

            Return ReturnValue
        End Function


        ''' <summary>
        ''' Rising-edge test. The pair (True, False) returns True, while (True, True), (False, True)
        ''' and (False, False) all return False.
        ''' </summary>
        Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
            Dim ReturnValue As Boolean = False
            If ExprValue And Not LastExprValue Then
                ReturnValue = True
            End If
            Return ReturnValue
        End Function

        Function DecrementInPorts() As Boolean
            Dim ReturnValue As Boolean
            ReturnValue = False
            ReturnValue = ReturnValue Or d50_PDI_Connection_State.Decrement
            ReturnValue = ReturnValue Or d70in_Mode_Of_FC.Decrement
            ReturnValue = ReturnValue Or t70in_FC.Decrement
            ReturnValue = ReturnValue Or t72in_Update_Filling_Level.Decrement
            ReturnValue = ReturnValue Or t73in_Cancel.Decrement
            ReturnValue = ReturnValue Or t74in_DRFC.Decrement
            DecrementInPorts = ReturnValue
        End Function

        ''' <summary>
        ''' Applies the same mask setting to all six input ports, so the following reads all come
        ''' from a single mask state.
        ''' </summary>
        Sub MaskInPorts(ByVal What As Boolean)
            d50_PDI_Connection_State.Mask(What)
            d70in_Mode_Of_FC.Mask(What)
            t70in_FC.Mask(What)
            t72in_Update_Filling_Level.Mask(What)
            t73in_Cancel.Mask(What)
            t74in_DRFC.Mask(What)
        End Sub

        ''' <summary>
        ''' Returns the instance's own queue, the one SMQueueStep drains through
        ''' DispatchAllExisting.
        ''' </summary>
        Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
            Return TheQueue
        End Function

    End Class
End Namespace

Option Strict Off
Imports System.Math
Imports SMSupport
Imports SMSupport.RtsBase
Imports SimSupport
Imports SimSupport.SimPrimitives
Namespace Simulation_Package
<System.ComponentModel.ToolboxItem(False)> _
Partial Public Class Hilfsblock
    Implements SMQueued

    Public Enum RtsHilfsblock_States
        RtsHilfsblock_States_Atomic_State = 0
        RtsHilfsblock_States_NotIn_Hilfsblock = 1
    End Enum
    Private RtsCurrent_Hilfsblock As RtsHilfsblock_States
    Private RtsBusy As RtsSemaphore

    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean

    Const TickDivider As Single = 0.05
    Private CurrentTime As Time

    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim TriggerID As String = vbNullString
        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State Then
            TriggerID = "b3f817ed-41df-4fe0-b10d-7f9507522f96"
            If SenseTrigger(Me.ChgFlg5, ChangeEventActive:=ChangeEventsActive, ThisState:="b3f817ed-41df-4fe0-b10d-7f9507522f96") Then
                RtsNotify(Me, NotifyEnum.EnumSendEvent, "17751181-c49a-46ec-ae44-5e75e942c4b4", 0, NullString)
                F_Specific.SendEvent(New Status_Report_Completed)
                Me.ChgFlg5 = False
                RetValue = True
                Exit Sub
            End If
        End If

        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State Then
            TriggerID = "b3f817ed-41df-4fe0-b10d-7f9507522f96"
            If SenseTrigger(Me.ChgFlg4, ChangeEventActive:=ChangeEventsActive, ThisState:="b3f817ed-41df-4fe0-b10d-7f9507522f96") Then
                RtsNotify(Me, NotifyEnum.EnumSendEvent, "d2954d56-5e11-494b-b088-6540e7f305d1", 0, NullString)
                SMI_Gen.SendEvent(New MDM_Triggered_Reset)
                Me.ChgFlg4 = False
                RetValue = True
                Exit Sub
            End If
        End If

        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State Then
            TriggerID = "b3f817ed-41df-4fe0-b10d-7f9507522f96"
            If SenseTrigger(Me.ChgFlg3, ChangeEventActive:=ChangeEventsActive, ThisState:="b3f817ed-41df-4fe0-b10d-7f9507522f96") Then
                RtsNotify(Me, NotifyEnum.EnumSendEvent, "d59808c2-a6a8-4276-87cf-a5e84f875f91", 0, NullString)
                SMI_Gen.SendEvent(New Reboot_Required)
                Me.ChgFlg3 = False
                RetValue = True
                Exit Sub
            End If
        End If

        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State Then
            TriggerID = "b3f817ed-41df-4fe0-b10d-7f9507522f96"
            If SenseTrigger(Me.ChgFlg2, ChangeEventActive:=ChangeEventsActive, ThisState:="b3f817ed-41df-4fe0-b10d-7f9507522f96") Then
                RtsNotify(Me, NotifyEnum.EnumSendEvent, "87fbb01d-c273-4b61-a71d-dade38085b1f", 0, NullString)
                SMI_Gen.SendEvent(New MDM_Commanded_Maintenance)
                Me.ChgFlg2 = False
                RetValue = True
                Exit Sub
            End If
        End If

        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State Then
            TriggerID = "b3f817ed-41df-4fe0-b10d-7f9507522f96"
            If SenseTrigger(Me.ChgFlg1, ChangeEventActive:=ChangeEventsActive, ThisState:="b3f817ed-41df-4fe0-b10d-7f9507522f96") Then
                RtsNotify(Me, NotifyEnum.EnumSendEvent, "02c19d1c-8c96-4c9b-aae3-bdeeae2a8eda", 0, NullString)
                SMI_Gen.SendEvent(New Data_Update_Finished)
                Me.ChgFlg1 = False
                RetValue = True
                Exit Sub
            End If
        End If

        If RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_NotIn_Hilfsblock Then
            TriggerID = "79caf505-81a3-46a0-a1a4-03be6a32b8a6"
            RtsNotify(Me, NotifyEnum.EnumEnterState, "79caf505-81a3-46a0-a1a4-03be6a32b8a6", 0, NullString)
            RtsNotify(Me, NotifyEnum.EnumExitState, "79caf505-81a3-46a0-a1a4-03be6a32b8a6", 0, NullString)
            RtsNotify(Me, NotifyEnum.EnumSendEvent, "d92cfa26-9431-49c9-9e1d-2903895131d0", 0, NullString)
            RtsEnter_Atomic_State()
            RetValue = True
            Exit Sub
        End If

        RetValue = False
    End Sub


    Private OperatedStates As String = ""

    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelID("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        CurrentTime = New Time
        RtsNotifySynchronous(Me, NotifyEnum.EnumInjectEvent, "712af389-a8e6-4723-9809-7d0dbb9ea416", 0, NullString, AddressOf Me.RtsInjectEvent, AddressOf Me.RtsGetAttributeValue, AddressOf Me.RtsSetAttributeValue)
        RtsCreateSemaphore(RtsBusy)
        RtsLock(RtsBusy)

        RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_NotIn_Hilfsblock
        RtsUnlock(RtsBusy)
    End Sub


    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub

    Private Sub RtsEnter_Atomic_State()
        If Not (OperatedStates.Contains("b3f817ed-41df-4fe0-b10d-7f9507522f96" & "|")) Then
            OperatedStates += "b3f817ed-41df-4fe0-b10d-7f9507522f96" & "|"
        End If
        RtsNotify(Me, NotifyEnum.EnumEnterState, "b3f817ed-41df-4fe0-b10d-7f9507522f96", 0, NullString)
        Me.SimCore.EnterState("b3f817ed-41df-4fe0-b10d-7f9507522f96", "Atomic State")
        Me.RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State

    End Sub


    Private Sub RtsExit_Atomic_State()
        If Me.RtsCurrent_Hilfsblock = RtsHilfsblock_States.RtsHilfsblock_States_Atomic_State Then
            RtsNotify(Me, NotifyEnum.EnumExitState, "b3f817ed-41df-4fe0-b10d-7f9507522f96", 0, NullString)
            RtsExitSSOf_Atomic_State()

        End If
    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As Hilfsblock)

    End Sub
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As Hilfsblock)
        Dim Status As Integer = 0
        If (Name = "RtsCurrent_Hilfsblock") Then
            Status = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_Hilfsblock, "RtsHilfsblock_States")
        End If
        If (Name = "RtsBusy") Then
            Status = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "RtsCurrent_Hilfsblock") Then
            Status = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_Hilfsblock, "RtsHilfsblock_States")
        End If
        If (Name = "RtsBusy") Then
            Status = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        If Name = "$ClassID" Then
            Value = "712af389-a8e6-4723-9809-7d0dbb9ea416"
        End If
        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        If Name = "$AttributeNames" Then
            Value = "4"
            Value = Value & "|" & "RtsCurrent_Hilfsblock"
            Value = Value & "|" & "RtsBusy"
            Value = Value & "|" & "RtsCurrent_Hilfsblock"
            Value = Value & "|" & "RtsBusy"
        End If

        RetValue = Status
    End Sub

    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As Hilfsblock)
        Dim Status As Integer = 0
        If (Name = "RtsCurrent_Hilfsblock") Then
            Status = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_Hilfsblock, Value, "RtsHilfsblock_States", pInstance.RtsCurrent_Hilfsblock.GetType)
        End If
        If (Name = "RtsBusy") Then
            Status = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", pInstance.RtsBusy.GetType)
        End If
        RetValue = Status
    End Sub

    Private Sub RtsExitSSOf_Atomic_State()
        If Not (OperatedStates.Contains("b3f817ed-41df-4fe0-b10d-7f9507522f96" & "|")) Then
            OperatedStates += "b3f817ed-41df-4fe0-b10d-7f9507522f96" & "|"
        End If

    End Sub

    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)

        Dim Next_TTL_out As Duration = 10000

        CurrentTime = NewCurrentTime
        TTL = Next_TTL_out
    End Sub


    Private SMStarted As Boolean
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If Not SMStarted Then
            Dim RetValue As Boolean = True
            Do While RetValue
                RtsRunToCompletion(RetValue)
            Loop
            SMStarted = True
        End If
        GetQueue().DispatchAllExisting(Me)



        SMStep(CurrentTime, TTL)


        RunChangeEvents()

    End Sub


    Public Sub RunChangeEvents()
        Dim RetValue As Boolean

        Dim F_HilfFinished_Data_Update As Boolean = CBool(HilfFinished_Data_Update.GetLatchedValue)
        Me.ChgFlg1 = EvalTrigger(F_HilfFinished_Data_Update, Me.ChgFlgLast1)
        Dim F_HilfStatus_Update_Completed As Boolean = CBool(HilfStatus_Update_Completed.GetLatchedValue)
        Me.ChgFlg5 = EvalTrigger(F_HilfStatus_Update_Completed, Me.ChgFlgLast5)
        Dim F_SMIGen_Maintenance_Commanded As Boolean = CBool(HilfMDM_Maintenance_Commanded.GetLatchedValue)
        Me.ChgFlg2 = EvalTrigger(F_SMIGen_Maintenance_Commanded, Me.ChgFlgLast2)

        Dim F_HilfMDM_Triggered_Reset As Boolean = CBool(HilfMDM_Triggered_Reset.GetLatchedValue)
        Me.ChgFlg4 = EvalTrigger(F_HilfMDM_Triggered_Reset, Me.ChgFlgLast4)

        Dim F_SMIGen_Reboot_Required As Boolean = CBool(HilfMDM_Reboot_Required.GetLatchedValue)
        Me.ChgFlg3 = EvalTrigger(F_SMIGen_Reboot_Required, Me.ChgFlgLast3)

        ' The edges of this step, kept for the replay below: each pass clears the flag it fires.
        Dim Fc1 As Boolean = ChgFlg1
        Dim Fc5 As Boolean = ChgFlg5
        Dim Fc2 As Boolean = ChgFlg2
        Dim Fc4 As Boolean = ChgFlg4
        Dim Fc3 As Boolean = ChgFlg3

        OperatedStates = ""
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)

        RtsRunToCompletion(RetValue, True)

        RtsRunToCompletion(RetValue, True)

        RtsRunToCompletion(RetValue, True)


        Me.ChgFlgLast1 = F_HilfFinished_Data_Update
        Me.ChgFlgLast5 = F_HilfStatus_Update_Completed
        Me.ChgFlgLast2 = F_SMIGen_Maintenance_Commanded
        Me.ChgFlgLast4 = F_HilfMDM_Triggered_Reset
        Me.ChgFlgLast3 = F_SMIGen_Reboot_Required

        Do While DecrementInPorts()
            MaskInPorts(True)
            Dim F_HilfFinished_Data_Update1 As Boolean = CBool(HilfFinished_Data_Update.GetLatchedValue)
            Dim F_HilfStatus_Update_Completed1 As Boolean = CBool(HilfStatus_Update_Completed.GetLatchedValue)
            Dim F_SMIGen_Maintenance_Commanded1 As Boolean = CBool(HilfMDM_Maintenance_Commanded.GetLatchedValue)
            Dim F_HilfMDM_Triggered_Reset1 As Boolean = CBool(HilfMDM_Triggered_Reset.GetLatchedValue)
            Dim F_SMIGen_Reboot_Required1 As Boolean = CBool(HilfMDM_Reboot_Required.GetLatchedValue)
            MaskInPorts(False)
            Dim D_HilfFinished_Data_Update As Boolean = CBool(HilfFinished_Data_Update.GetLatchedValue)
            Dim D_HilfStatus_Update_Completed As Boolean = CBool(HilfStatus_Update_Completed.GetLatchedValue)
            Dim D_SMIGen_Maintenance_Commanded As Boolean = CBool(HilfMDM_Maintenance_Commanded.GetLatchedValue)
            Dim D_HilfMDM_Triggered_Reset As Boolean = CBool(HilfMDM_Triggered_Reset.GetLatchedValue)
            Dim D_SMIGen_Reboot_Required As Boolean = CBool(HilfMDM_Reboot_Required.GetLatchedValue)
            If Fc1 And D_HilfFinished_Data_Update And Not F_HilfFinished_Data_Update1 Then
                Me.ChgFlg1 = True
                Me.ChgFlg5 = False
                Me.ChgFlg2 = False
                Me.ChgFlg4 = False
                Me.ChgFlg3 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If Fc5 And D_HilfStatus_Update_Completed And Not F_HilfStatus_Update_Completed1 Then
                Me.ChgFlg1 = False
                Me.ChgFlg5 = True
                Me.ChgFlg2 = False
                Me.ChgFlg4 = False
                Me.ChgFlg3 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If Fc2 And D_SMIGen_Maintenance_Commanded And Not F_SMIGen_Maintenance_Commanded1 Then
                Me.ChgFlg1 = False
                Me.ChgFlg5 = False
                Me.ChgFlg2 = True
                Me.ChgFlg4 = False
                Me.ChgFlg3 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If Fc4 And D_HilfMDM_Triggered_Reset And Not F_HilfMDM_Triggered_Reset1 Then
                Me.ChgFlg1 = False
                Me.ChgFlg5 = False
                Me.ChgFlg2 = False
                Me.ChgFlg4 = True
                Me.ChgFlg3 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            If Fc3 And D_SMIGen_Reboot_Required And Not F_SMIGen_Reboot_Required1 Then
                Me.ChgFlg1 = False
                Me.ChgFlg5 = False
                Me.ChgFlg2 = False
                Me.ChgFlg4 = False
                Me.ChgFlg3 = True
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
        Loop
        Me.ChgFlg1 = False
        Me.ChgFlg5 = False
        Me.ChgFlg2 = False
        Me.ChgFlg4 = False
        Me.ChgFlg3 = False
    End Sub
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        SenseTrigger = False
        If ChangeEventActive Then
            If Not (OperatedStates.Contains(ThisState & "|")) Then
                If ExprValue Then SenseTrigger = True
            End If
        End If
    End Function

    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If ExprValue And (Not LastExprValue) Then EvalTrigger = True
    End Function
    Public Function DecrementInPorts() As Boolean
        DecrementInPorts = False
        DecrementInPorts = DecrementInPorts Or HilfFinished_Data_Update.Decrement()
        DecrementInPorts = DecrementInPorts Or HilfMDM_Maintenance_Commanded.Decrement()
        DecrementInPorts = DecrementInPorts Or HilfMDM_Reboot_Required.Decrement()
        DecrementInPorts = DecrementInPorts Or HilfMDM_Triggered_Reset.Decrement()
        DecrementInPorts = DecrementInPorts Or HilfStatus_Update_Completed.Decrement()
    End Function
    Public Sub MaskInPorts(ByVal What As Boolean)
        HilfFinished_Data_Update.Mask(What)
        HilfMDM_Maintenance_Commanded.Mask(What)
        HilfMDM_Reboot_Required.Mask(What)
        HilfMDM_Triggered_Reset.Mask(What)
        HilfStatus_Update_Completed.Mask(What)
    End Sub
    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function
    Private TheQueue As HilfsblockSMQueue = New HilfsblockSMQueue
    Protected Class HilfsblockSMQueue
        Inherits SMQueue
        Public Sub New()
        End Sub
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            CType(Target, Hilfsblock).Sender = Msg.GetSender
            Msg.GetId()
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
        Public Sub New()
        End Sub
    End Class
End Class
End Namespace

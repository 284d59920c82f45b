Imports SMSupport
Imports SimSupport

Namespace Simulation_Package
''' <summary>
''' Interlocking side of the point interface. Each rising edge of t1 Move_Point sends one
''' Cd_Move_Point with the position chosen on d2 (LEFT or RIGHT) to P3out, but only while the PDI
''' connection state reads ESTABLISHED.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class S_SCI_P_Command
    Implements SMQueued

    Public Enum RtsS_SCI_P_Command_States
        RtsS_SCI_P_Command_States_SENDING_COMMANDS = 0
        RtsS_SCI_P_Command_States_NotIn_S_SCI_P_Command = 1
    End Enum

    Private RtsCurrent_S_SCI_P_Command As RtsS_SCI_P_Command_States = RtsS_SCI_P_Command_States.RtsS_SCI_P_Command_States_NotIn_S_SCI_P_Command
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private CurrentTime As Time
    Private SMStarted As Boolean
    Protected Sender As Object
    Private TheQueue As New S_SCI_P_CommandSMQueue
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected d2in_Move_Point As SySimFWK.OInputPort(Of String)
    Protected d50in_PDI_Connection_State As SySimFWK.OInputPort(Of String)
    Protected P3out As SySimFWK.OOutputPort(Of Simulation_Package.SCI_P_1)
    Protected t1in_Move_Point As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Public Sub New()
        MyBase.New
    End Sub

    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        CurrentTime = New Time
        SMStarted = False
        ChgFlgLast1 = False
        RtsCurrent_S_SCI_P_Command = RtsS_SCI_P_Command_States.RtsS_SCI_P_Command_States_NotIn_S_SCI_P_Command
    End Sub

    Private Sub RtsEnter_SENDING_COMMANDS()
        SimCore.EnterState("5d1c2b7e-0f3a-4e61-b8a2-6c9d4e2f7a11", "SENDING_COMMANDS")
        RtsCurrent_S_SCI_P_Command = RtsS_SCI_P_Command_States.RtsS_SCI_P_Command_States_SENDING_COMMANDS
    End Sub

    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If (Not (SMStarted)) Then
            RtsEnter_SENDING_COMMANDS()
            SMStarted = True
        End If
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    Public Sub RunChangeEvents()
        Dim t1 As Boolean = t1in_Move_Point.GetLatchedValue
        ChgFlg1 = EvalTrigger(t1, ChgFlgLast1)
        ChgFlgLast1 = t1
        ' A pulse acts only in the step its rising edge is seen; without an established connection
        ' or with no position chosen it is dropped.
        If (RtsCurrent_S_SCI_P_Command = RtsS_SCI_P_Command_States.RtsS_SCI_P_Command_States_SENDING_COMMANDS) Then
            Dim Position As String = d2in_Move_Point.GetLatchedValue
            If ChgFlg1 And (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") _
                        And (Position = "LEFT" Or Position = "RIGHT") Then
                P3out.SendEvent(New Cd_Move_Point(Position))
            End If
        End If
        ChgFlg1 = False
    End Sub

    ''' <summary>
    ''' Rising edge: True only when the last value is False and the new one is True.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = (ExprValue And Not LastExprValue)
    End Function

    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        CurrentTime = NewCurrentTime
        TTL = CType(10000.0, Duration)
    End Sub

    Public Sub SMGTerminate()
        SimPrimitives.RtsUnregister(Me)
    End Sub

    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function

    Protected Class S_SCI_P_CommandSMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Inst As S_SCI_P_Command = CType(Target, S_SCI_P_Command)
            Inst.Sender = Msg.GetSender
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
End Class
End Namespace

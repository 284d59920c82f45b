Imports SMSupport
Imports SimSupport

Namespace Simulation_Package
''' <summary>
''' Point side of the point interface: receives Cd_Move_Point on P3in. While the PDI connection is
''' ESTABLISHED and the point is able to move, the commanded position goes out on d10 Required
''' Point Position, where the point controller takes every one as a new command, also one equal to
''' the last. Once the point controller withdraws its command again (d12 back to UNCOMMANDED), d10
''' returns to UNCOMMANDED.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_SCI_P_Recieve
    Implements SMQueued

    Public Enum RtsF_SCI_P_Recieve_States
        RtsF_SCI_P_Recieve_States_RECEIVING_COMMANDS = 0
        RtsF_SCI_P_Recieve_States_NotIn_F_SCI_P_Recieve = 1
    End Enum

    Private RtsCurrent_F_SCI_P_Recieve As RtsF_SCI_P_Recieve_States = RtsF_SCI_P_Recieve_States.RtsF_SCI_P_Recieve_States_NotIn_F_SCI_P_Recieve
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private CurrentTime As Time
    Private SMStarted As Boolean
    Protected Sender As Object
    Private TheQueue As New F_SCI_P_RecieveSMQueue
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected d10out_Required_Point_Position As SySimFWK.OOutputPort(Of String)
    Protected d11in_Observed_Ability_To_Move As SySimFWK.OInputPort(Of String)
    Protected d12in_Required_PM_Position As SySimFWK.OInputPort(Of String)
    Protected d50in_PDI_Connection_State As SySimFWK.OInputPort(Of String)
    Protected P3in As SySimFWK.OInputPort(Of Simulation_Package.SCI_P_1)

    Public Sub New()
        MyBase.New
    End Sub

    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        CurrentTime = New Time
        SMStarted = False
        ChgFlgLast1 = False
        RtsCurrent_F_SCI_P_Recieve = RtsF_SCI_P_Recieve_States.RtsF_SCI_P_Recieve_States_NotIn_F_SCI_P_Recieve
    End Sub

    Private Sub RtsEnter_RECEIVING_COMMANDS()
        SimCore.EnterState("6e2d3c8f-1a4b-4f72-c9b3-7d0e5f3a8b21", "RECEIVING_COMMANDS")
        RtsCurrent_F_SCI_P_Recieve = RtsF_SCI_P_Recieve_States.RtsF_SCI_P_Recieve_States_RECEIVING_COMMANDS
        d10out_Required_Point_Position.SetValue("UNCOMMANDED")
    End Sub

    ''' <summary>
    ''' Cd_Move_Point: refused without an established connection or when the point is unable to move.
    ''' </summary>
    Friend Sub RtsCd_Move_Point(ByVal Msg As Cd_Move_Point)
        If (RtsCurrent_F_SCI_P_Recieve = RtsF_SCI_P_Recieve_States.RtsF_SCI_P_Recieve_States_RECEIVING_COMMANDS) _
                    And (d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED") _
                    And (d11in_Observed_Ability_To_Move.GetLatchedValue <> "UNABLE_TO_MOVE") Then
            d10out_Required_Point_Position.SetValue(Msg.CommandedPointPosition)
        End If
    End Sub

    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If (Not (SMStarted)) Then
            RtsEnter_RECEIVING_COMMANDS()
            SMStarted = True
        End If
        RunChangeEvents()
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
    End Sub

    Public Sub RunChangeEvents()
        Dim t1 As Boolean = (d12in_Required_PM_Position.GetLatchedValue = "UNCOMMANDED")
        ChgFlg1 = EvalTrigger(t1, ChgFlgLast1)
        ChgFlgLast1 = t1
        If ChgFlg1 Then d10out_Required_Point_Position.SetValue("UNCOMMANDED")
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

    Protected Class F_SCI_P_RecieveSMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Inst As F_SCI_P_Recieve = CType(Target, F_SCI_P_Recieve)
            Inst.Sender = Msg.GetSender
            Select Case Msg.GetId
                Case Cd_Move_Point.Id
                    Inst.RtsCd_Move_Point(CType(Msg, Cd_Move_Point))
            End Select
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
End Class
End Namespace

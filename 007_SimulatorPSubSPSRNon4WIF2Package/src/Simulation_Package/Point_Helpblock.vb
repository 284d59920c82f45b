Imports SMSupport
Imports SimSupport

Namespace Simulation_Package
''' <summary>
''' Help block of the point. It feeds the constant TRUE to the inputs of PM1, the crucial point
''' machine that is always there (its activation and drive capability).
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class Point_Helpblock
    Implements SMQueued

    Private CurrentTime As Time
    Protected Sender As Object
    Private TheQueue As New Point_HelpblockSMQueue
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected dout_Constant_TRUE As SySimFWK.OOutputPort(Of Boolean)

    Public Sub New()
        MyBase.New
    End Sub

    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        CurrentTime = New Time
    End Sub

    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        dout_Constant_TRUE.SetValue(True)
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

    Protected Class Point_HelpblockSMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Inst As Point_Helpblock = CType(Target, Point_Helpblock)
            Inst.Sender = Msg.GetSender
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
End Class
End Namespace

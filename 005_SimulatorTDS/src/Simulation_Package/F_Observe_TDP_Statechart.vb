Imports SMSupport
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace Simulation_Package
Partial Public Class F_Observe_TDP
    Inherits SMQueued

    ' Current state

    ' Used to support PO-notifications and changed events

    ' Used to support changed events

    ' Volatile declarations

    ' Sender of PO-Notification

    ' State machine queue

    ''' <summary>
    ''' Only records the sender. No message ID has a case, so a queued message never changes state.
    ''' </summary>
    Protected Class F_Observe_TDPSMQueue
        Inherits SMQueue

        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            DirectCast(Target, F_Observe_TDP).Sender = Msg.GetSender()
            Dim MsgId As String = Msg.GetId()
            Select Case MsgId
                Case Else
            End Select

        End Sub
    End Class


    ''' <summary>
    ''' Runs on every entry into NOT_FAILED, including after fallback or a reboot, so both reports
    ''' read "undefined" until a monitoring state is entered.
    ''' </summary>
    Public Sub cOp1_init()
        'compose(*"undefined"*) toReportTdpPassingStatus
        d53out_Report_TDP_Passing_Status.SetValue("undefined")
        'compose(*"undefined"*) toReportTDPDirection
        d54out_Report_TDP_Direction.SetValue("undefined")
    End Sub


End Class
End Namespace

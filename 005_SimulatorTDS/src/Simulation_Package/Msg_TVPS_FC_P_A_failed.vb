' Defines an event message numbered 9 that carries a failure reason. One constructor sets the
' reason and leaves the sender Nothing; the other records a sender and leaves the reason at its
' type's default. Copy moves the reason across and reports whether it changed, and ToText writes
' it into a comma-separated text, bracketed when ShowContainment is set.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
<Serializable()> _
Class Msg_TVPS_FC_P_A_failed
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable
    ''' <summary>
    ''' The message's only data, read and written by Copy and ToText.
    ''' </summary>
    Public ReportedReasonForFailure As ReasonForFailure
    Public Const Id As Integer = 9

    ''' <summary>
    ''' Sends Nothing as the sender to the base class.
    ''' </summary>
    Public Sub New(ByVal ReportedReasonForFailure As ReasonForFailure)
        MyBase.New(9, Nothing)
        Me.ReportedReasonForFailure = ReportedReasonForFailure
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "3c6194b6-5c51-4f34-8e65-6455b0b27b8d"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Msg_TVPS_FC_P_A_failed"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.SM_EventMsg
    End Function

    ''' <summary>
    ''' The reason is left at its type's default value.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(9, Sndr)
    End Sub

    ''' <summary>
    ''' True only when the incoming reason differs from the current one; copying a message onto an
    ''' equal one returns False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim Modified As Boolean = False

        If POrigin IsNot Nothing Then

            ' A non-null argument of another type throws InvalidCastException.
            Dim Origin As Msg_TVPS_FC_P_A_failed = DirectCast(POrigin, Msg_TVPS_FC_P_A_failed)

            If Me.ReportedReasonForFailure <> Origin.ReportedReasonForFailure Then
                Me.ReportedReasonForFailure = Origin.ReportedReasonForFailure
                Modified = True
            End If

        End If

        Return Modified

    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt = Txt & "("
        End If

        ' Puts a comma before the reason unless Txt is empty or ends with "(": for example "a"
        ' with ShowContainment False gives "a,", while "a(" gives no comma.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
            Txt = Txt & ","
        End If
        ' Containment is off, so no extra brackets are added around the reason.
        SySimFWK.ODataUtils.ToText(Me.ReportedReasonForFailure, Txt, False)

        If ShowContainment Then
            Txt = Txt & ")"
        End If
    End Sub

End Class
End Namespace

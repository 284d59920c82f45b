' Declares Ready_For_PDI_Connection as a State-kind event with no payload and gives the framework
' its Id, display name and studio Id. Copy and ToText exist only to satisfy ICopyable and
' ITextable, since there is nothing to transfer or print.
Imports SMSupport
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable()> _
Friend Class Ready_For_PDI_Connection
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    ''' <summary>
    ''' Forwarded to SMEventMessage whether or not a sender is supplied.
    ''' </summary>
    Public Const Id As Integer = 106


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "95b88f34-42f9-4414-9071-1a912f517fb9"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Ready_For_PDI_Connection"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.State
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

#Region "Protocol Management"
    ''' <summary>
    ''' The result starts False and nothing sets it, so callers are never told of a change. An
    ''' origin of Nothing is skipped.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            With CType(POrigin, Ready_For_PDI_Connection)
            End With
        End If
        Return result
    End Function


    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

    
#End Region


End Class

End Namespace

' Provides the Release for maintenance event, classed as Pseudo_State, with no data of its own.
' Its overrides expose the Id, display name and studio Id that the framework looks up, while Copy
' and ToText are empty forms of the common protocols.
Imports SMSupport
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable()> _
Friend Class Release_for_maintenance
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 108


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "409b14af-ca63-4393-ac17-20588d91b1b9"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Release for maintenance"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Pseudo_State
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

#Region "Protocol Management"
    ''' <summary>
    ''' Casting POrigin to this class throws for any other event type. A matching origin copies
    ''' nothing, and the call returns False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            With CType(POrigin, Release_for_maintenance)
            End With
        End If
        Return result
    End Function


    ''' <summary>
    ''' Appends "()" when ShowContainment is set, since there are no values to place inside.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

    
#End Region


End Class

End Namespace

' Models the SCP connection established notification as a payload-free Pseudo_State event. The
' framework obtains its Id, name and studio Id from the overrides, and Copy and ToText fulfil
' ICopyable and ITextable without any field work.
Imports SMSupport
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable()> _
Friend Class SCP_connection_established
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 109


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "4ab3b38e-99e8-4e80-a33f-cdd26cee6a6e"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.SCP connection established"
    End Function

    ''' <summary>
    ''' Returns Pseudo_State here, whereas several sibling events return State.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Pseudo_State
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

#Region "Protocol Management"
    ''' <summary>
    ''' Returns False on every path.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            With CType(POrigin, SCP_connection_established)
            End With
        End If
        Return result
    End Function


    ''' <summary>
    ''' Leaves Txt untouched unless ShowContainment is True, in which case it adds an empty "()".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

    
#End Region


End Class

End Namespace

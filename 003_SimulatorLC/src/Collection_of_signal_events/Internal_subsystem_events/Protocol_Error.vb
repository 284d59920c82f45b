' Defines a data-free event for the SMSupport framework that reports its Id, name and Pseudo_State
' kind. Because it has no fields, Copy never changes anything and ToText writes at most an empty
' pair of brackets.
Imports SMSupport
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable()> _
Friend Class Protocol_Error
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    ''' <summary>
    ''' Event number that both constructors hand to the base class.
    ''' </summary>
    Public Const Id As Integer = 105


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "88eff041-6d2e-4ab1-afef-56485db4bab8"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Protocol Error"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Pseudo_State
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

#Region "Protocol Management"
    ''' <summary>
    ''' Always returns False because there is no field to transfer. An origin of any other class
    ''' still fails the CType cast and throws.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            With CType(POrigin, Protocol_Error)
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

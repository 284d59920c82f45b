' Defines a State-kind event that carries one commanded activation state. Senders build it with
' that value, and the framework reads its identity through the overrides. Copy transfers the value
' from another Cd_Activation and reports whether it changed, and ToText appends the value to
' comma-separated text.
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Collection_of_signal_events.LC_Events
<Serializable()> _
Friend Class Cd_Activation
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 114
    ''' <summary>
    ''' The sender-only constructor leaves this at its type's default.
    ''' </summary>
    Public CommandedActivationState As ActivationControlableState

    Public Sub New(ByVal CommandedActivationState As ActivationControlableState)
        MyBase.New(Id, Nothing)
        Me.CommandedActivationState = CommandedActivationState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "76a36768-e460-4340-9059-af9fa5f2e0ac"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "LC Events.Cd_Activation"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.State
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

#Region "Protocol Management"
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            With CType(POrigin, Cd_Activation)
                ' Assigns only when the values differ, so True means the copy changed this
                ' instance.
                If CommandedActivationState <> .CommandedActivationState Then CommandedActivationState = .CommandedActivationState : result = True
            End With
        End If
        Return result
    End Function


    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        ' Adds a separator after earlier text but not straight after an opening bracket. For
        ' example, "a" becomes "a," while "(" stays "(".
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        Call ODataUtils.ToText(CommandedActivationState, Txt, False)

        If ShowContainment Then Txt += ")"
    End Sub

#End Region


End Class

End Namespace

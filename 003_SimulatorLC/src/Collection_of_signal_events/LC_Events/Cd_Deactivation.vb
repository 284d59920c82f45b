' Declares a State-kind event that holds one commanded deactivation state. The value is set at
' construction or pulled from another Cd_Deactivation by Copy, which signals whether anything
' changed. ToText passes it to ODataUtils along with a shared text buffer.
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Collection_of_signal_events.LC_Events
<Serializable()> _
Friend Class Cd_Deactivation
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 115
    Public CommandedDeactivationState As DeactivationControlableState

    ''' <summary>
    ''' Creates the event with no sender, passing Nothing to the base, and stores the commanded
    ''' state.
    ''' </summary>
    Public Sub New(ByVal CommandedDeactivationState As DeactivationControlableState)
        MyBase.New(Id, Nothing)
        Me.CommandedDeactivationState = CommandedDeactivationState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "8cb5eb92-b5ac-4efb-a330-9082505a1d48"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "LC Events.Cd_Deactivation"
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
            With CType(POrigin, Cd_Deactivation)
                ' Example: if this instance holds X and the origin holds Y, the field becomes Y
                ' and True is returned. Equal values return False.
                If CommandedDeactivationState <> .CommandedDeactivationState Then CommandedDeactivationState = .CommandedDeactivationState : result = True
            End With
        End If
        Return result
    End Function


    ''' <summary>
    ''' With Txt = "" and ShowContainment True, the steps give "(", then no comma, then whatever
    ''' ODataUtils.ToText writes, then ")".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        Call ODataUtils.ToText(CommandedDeactivationState, Txt, False)

        If ShowContainment Then Txt += ")"
    End Sub

#End Region


End Class

End Namespace

' Defines Cd_Local_Operation_Handover, a State-kind event carrying one commanded handover state.
' The value-taking constructor creates it without a sender. Copy synchronises the value from
' another instance and returns True only on a change, and ToText appends it to a text buffer
' shared with other ITextable calls.
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Collection_of_signal_events.LC_Events
<Serializable()> _
Friend Class Cd_Local_Operation_Handover
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 117
    Public CommandedHandoverState As LocalOperationHandoverControlableState

    ''' <summary>
    ''' This is the only constructor that sets CommandedHandoverState; New(Sndr) leaves it at its
    ''' default.
    ''' </summary>
    Public Sub New(ByVal CommandedHandoverState As LocalOperationHandoverControlableState)
        MyBase.New(Id, Nothing)
        Me.CommandedHandoverState = CommandedHandoverState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "f3d8afba-a59c-44be-a5df-d2d3f71dfb8e"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "LC Events.Cd_Local_Operation_Handover"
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
            With CType(POrigin, Cd_Local_Operation_Handover)
                ' Comparing first avoids reporting a change when the origin already holds the same
                ' value.
                If CommandedHandoverState <> .CommandedHandoverState Then CommandedHandoverState = .CommandedHandoverState : result = True
            End With
        End If
        Return result
    End Function


    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        ' Given Txt = "Cd" with ShowContainment False, this adds "," before the state is written.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        Call ODataUtils.ToText(CommandedHandoverState, Txt, False)

        If ShowContainment Then Txt += ")"
    End Sub

#End Region


End Class

End Namespace

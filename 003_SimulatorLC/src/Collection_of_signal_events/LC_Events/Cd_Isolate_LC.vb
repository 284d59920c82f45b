' Provides Cd_Isolate_LC, a State-kind event carrying a commanded isolate state. Construction sets
' either the value or only the sender. Copy brings the value over from another Cd_Isolate_LC and
' reports a change, and ToText emits it as one comma-separated item.
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Collection_of_signal_events.LC_Events
<Serializable()> _
Friend Class Cd_Isolate_LC
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 116
    ''' <summary>
    ''' Keeps its type's default when the instance is built through New(Sndr).
    ''' </summary>
    Public CommandedIsolateState As IsolateLevelCrossingControlableState

    Public Sub New(ByVal CommandedIsolateState As IsolateLevelCrossingControlableState)
        MyBase.New(Id, Nothing)
        Me.CommandedIsolateState = CommandedIsolateState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "5c02172a-6a2e-426a-a3e4-f2cae1c53393"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "LC Events.Cd_Isolate_LC"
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
            ' The cast throws for an origin of any other event class. An origin of Nothing skips
            ' the block and returns False.
            With CType(POrigin, Cd_Isolate_LC)
                If CommandedIsolateState <> .CommandedIsolateState Then CommandedIsolateState = .CommandedIsolateState : result = True
            End With
        End If
        Return result
    End Function


    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        ' The comma check skips empty text and text ending in "(", so an item never starts with a
        ' stray separator.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        Call ODataUtils.ToText(CommandedIsolateState, Txt, False)

        If ShowContainment Then Txt += ")"
    End Sub

#End Region


End Class

End Namespace

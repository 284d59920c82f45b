' Represents Status_Report_Completed as a State-kind event without parameters. Its overrides give
' the framework the Id, display name and studio Id, while Copy and ToText only honour the
' ICopyable and ITextable contracts.
Imports SMSupport
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable()> _
Friend Class Status_Report_Completed
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 113


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "a127c479-939f-4cec-bf78-5240468f37b1"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.State
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

#Region "Protocol Management"
    ''' <summary>
    ''' The With block is empty, so the origin only has to cast to this class, and the result stays
    ''' False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            With CType(POrigin, Status_Report_Completed)
            End With
        End If
        Return result
    End Function


    ''' <summary>
    ''' Only the brackets are written, and only when ShowContainment is True.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

    
#End Region


End Class

End Namespace

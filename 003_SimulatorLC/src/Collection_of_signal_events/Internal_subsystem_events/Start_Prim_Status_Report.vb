' Defines Start_Prim_Status_Report as a State-kind event with no fields. It supplies the Id, name
' and studio Id the framework asks for, and its Copy and ToText do no field work.
Imports SMSupport
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable()> _
Friend Class Start_Prim_Status_Report
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    ''' <summary>
    ''' Passed unchanged to SMEventMessage by both constructors.
    ''' </summary>
    Public Const Id As Integer = 111


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "027787a1-8a78-4437-b5df-3c8d3a825bf7"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Prim_Status_Report"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.State
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

#Region "Protocol Management"
    ''' <summary>
    ''' Returns False whatever the origin.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            With CType(POrigin, Start_Prim_Status_Report)
            End With
        End If
        Return result
    End Function


    ''' <summary>
    ''' For Txt = "" with ShowContainment True the result is "()". With ShowContainment False it
    ''' stays "".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

    
#End Region


End Class

End Namespace

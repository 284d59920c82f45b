' Declares Sec_Status_Report_Completed as a State-kind SMEventMessage carrying no parameters.
' Either constructor stamps the class Id onto the base message, optionally with a sender. The
' empty Copy and ToText keep it interchangeable with the parameterised events in the generic copy
' and text paths.
Imports SMSupport
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable()> _
Friend Class Sec_Status_Report_Completed
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 110


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "d5ad6537-c24e-403e-b5fb-3991e5da7201"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Sec_Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.State
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

#Region "Protocol Management"
    ''' <summary>
    ''' An origin of Nothing and a same-type origin both yield False. Any other type throws on the
    ''' cast.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            With CType(POrigin, Sec_Status_Report_Completed)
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

' Supplies Start_Status_Report, a State-kind SMEventMessage with no payload. The overrides return
' its fixed identity data, and the empty Copy and ToText satisfy the interfaces that every event
' class here implements.
Imports SMSupport
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable()> _
Friend Class Start_Status_Report
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 112


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "47bb0048-88db-4c87-9299-afca6f6388ab"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Status_Report"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.State
    End Function
    ''' <summary>
    ''' Keeps the sender on the base message, whereas New() stores Nothing.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

#Region "Protocol Management"
    ''' <summary>
    ''' No field is compared, so the returned flag is always False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            With CType(POrigin, Start_Status_Report)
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

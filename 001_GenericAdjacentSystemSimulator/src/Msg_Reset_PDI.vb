Imports SMSupport

' ORIGINAL STUDIO ID: 59f44418-b2ea-4434-a5dc-da0f853a262b
'''<summary>
'''MESSAGE: Reset PDI
'''</summary>
<Serializable>
Friend Class Msg_Reset_PDI
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    ''' <summary>
    ''' Passed to the base constructor. No other message class here uses this Id.
    ''' </summary>
    Public Const Id As Integer = 5

    Public Overrides Function GetStudioId() As String
        Return "59f44418-b2ea-4434-a5dc-da0f853a262b"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Generic Adjacent System Simulator.Msg_Reset_PDI"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EventMessage
    End Function

    '''<summary>
    '''Reporting the type of the reset (hard or soft). In case of hard reset, a cold start of the components is be performed, in case of soft reset, all services but the communication instances start to be re-initialized
    '''</summary>
    Public ReportedResetReason As ResetReason

    Public Sub New(ByVal ReportedResetReason As ResetReason)
        MyBase.New(Id, Nothing)
        Me.ReportedResetReason = ReportedResetReason
    End Sub

    ''' <summary>
    ''' ReportedResetReason keeps its default value when the message is built with a sender.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns True only when ReportedResetReason differed and was overwritten. An equal value
    ''' leaves the result False. A non-null POrigin of another type throws InvalidCastException.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As Msg_Reset_PDI = POrigin
            If Not Me.ReportedResetReason = Casted.ReportedResetReason Then Me.ReportedResetReason = Casted.ReportedResetReason : Copy = True
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then Txt = Txt + "("
        ' Adds no comma when Txt is empty or ends with "(". So "A" becomes "A," before the value,
        ' while "" or "A(" get no separator.
        If Not Txt = "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
        SySimFWK.ODataUtils.ToText(Me.ReportedResetReason, Txt, False)
        If ShowContainment = True Then Txt = Txt + ")"
    End Sub

End Class

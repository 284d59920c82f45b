' Event message that carries a single CloseReason. Copy pulls the reason over from another
' instance and reports whether it changed. ToText appends the reason to a running text, optionally
' inside parentheses.
Imports SMSupport

' ORIGINAL STUDIO ID: 8a06f369-7e07-4a25-a713-b731c808b2c4
'''<summary>
'''MESSAGE: Cd Close PDI
'''</summary>
<Serializable>
Friend Class Cd_Close_PDI
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    ''' <summary>
    ''' Handed to the base constructor by both constructors; the message classes in this document
    ''' use 0 to 19, each once.
    ''' </summary>
    Public Const Id As Integer = 9

    Public Overrides Function GetStudioId() As String
        Return "8a06f369-7e07-4a25-a713-b731c808b2c4"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Generic Adjacent System Simulator.Cd_Close_PDI"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EventMessage
    End Function

    '''<summary>
    '''Reporting close reason. F.e. close, because of version mismatch, because soft reset requested, etc.
    '''</summary>
    Public RequestedCloseReason As CloseReason

    Public Sub New(ByVal RequestedCloseReason As CloseReason)
        MyBase.New(Id, Nothing)
        Me.RequestedCloseReason = RequestedCloseReason
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns True only if the origin's reason differed and was copied. A Nothing origin changes
    ''' nothing and returns False, and an origin of another class fails at the cast.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As Cd_Close_PDI = POrigin
            If Not Me.RequestedCloseReason = Casted.RequestedCloseReason Then Me.RequestedCloseReason = Casted.RequestedCloseReason : Copy = True
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then Txt = Txt + "("
        ' No comma when Txt is empty or ends with "(", so Txt "A" with ShowContainment False
        ' becomes "A," before the reason.
        If Not Txt = "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
        SySimFWK.ODataUtils.ToText(Me.RequestedCloseReason, Txt, False)
        If ShowContainment = True Then Txt = Txt + ")"
    End Sub

End Class

' Event message, Id 11, carrying three strings: Result, ChecksumData and PDIVersion. Copy takes
' over whichever of them differ in another instance and reports whether any did. ToText appends
' all three, comma-separated, in that order.
Imports SMSupport

' ORIGINAL STUDIO ID: 98271aba-44ee-4a93-bb41-b93b4051d9ea
'''<summary>
'''MESSAGE: PDI Version Check
'''</summary>
<Serializable>
Friend Class Msg_PDI_Version_Check
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    Public Const Id As Integer = 11

    Public Overrides Function GetStudioId() As String
        Return "98271aba-44ee-4a93-bb41-b93b4051d9ea"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Generic Adjacent System Simulator.Msg_PDI_Version_Check"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EventMessage
    End Function

    '''<summary>
    '''Comparison result
    '''</summary>
    Public Result As String

    '''<summary>
    '''Checksum data
    '''</summary>
    Public ChecksumData As String

    '''<summary>
    '''PDI version string
    '''</summary>
    Public PDIVersion As String

    Public Sub New(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
        MyBase.New(Id, Nothing)
        Me.Result = Result
        Me.ChecksumData = ChecksumData
        Me.PDIVersion = PDIVersion
    End Sub

    ''' <summary>
    ''' Leaves all three strings as Nothing.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Each field is compared and copied on its own, so the result is True if at least one changed.
    ''' For example, if only ChecksumData differs, the call still returns True and leaves Result and
    ''' PDIVersion untouched.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As Msg_PDI_Version_Check = POrigin
            ' VB string = treats Nothing and "" as equal, so such a pair is neither copied nor
            ' counted as a change.
            If Not Me.Result = Casted.Result Then Me.Result = Casted.Result : Copy = True
            If Not Me.ChecksumData = Casted.ChecksumData Then Me.ChecksumData = Casted.ChecksumData : Copy = True
            If Not Me.PDIVersion = Casted.PDIVersion Then Me.PDIVersion = Casted.PDIVersion : Copy = True
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then Txt = Txt + "("
        If Not Txt = "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
        SySimFWK.ODataUtils.ToText(Me.Result, Txt, False)
        ' The comma test looks at Txt as it is now, so it depends on what was appended for Result:
        ' if Txt still ends in "(", no comma is written.
        If Not Txt = "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
        SySimFWK.ODataUtils.ToText(Me.ChecksumData, Txt, False)
        If Not Txt = "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
        SySimFWK.ODataUtils.ToText(Me.PDIVersion, Txt, False)
        If ShowContainment = True Then Txt = Txt + ")"
    End Sub

End Class

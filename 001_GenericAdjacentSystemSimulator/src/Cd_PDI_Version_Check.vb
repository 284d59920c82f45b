' Event message carrying a PDI version string. It is built either with that string or with a
' sender alone. Copy takes the string from another instance and reports a change, and ToText
' appends it to a running text.
Imports SMSupport

' ORIGINAL STUDIO ID: ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05
'''<summary>
'''MESSAGE: Cd PDI Version Check
'''</summary>
<Serializable>
Friend Class Cd_PDI_Version_Check
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    Public Const Id As Integer = 14

    Public Overrides Function GetStudioId() As String
        Return "ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Generic Adjacent System Simulator.Cd_PDI_Version_Check"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EventMessage
    End Function

    '''<summary>
    '''Contains the supported version of the PDI software
    '''</summary>
    Public PDI_Version As String

    Public Sub New(ByVal PDI_Version As String)
        MyBase.New(Id, Nothing)
        Me.PDI_Version = PDI_Version
    End Sub

    ''' <summary>
    ''' PDI_Version stays Nothing when built this way.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As Cd_PDI_Version_Check = POrigin
            ' VB's = treats Nothing and "" as equal, so copying "" onto a field that is Nothing
            ' returns False and leaves it Nothing.
            If Not Me.PDI_Version = Casted.PDI_Version Then Me.PDI_Version = Casted.PDI_Version : Copy = True
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then Txt = Txt + "("
        ' A comma is added only after existing text that does not end in "(", so an empty Txt with
        ' ShowContainment False receives just the version.
        If Not Txt = "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
        SySimFWK.ODataUtils.ToText(Me.PDI_Version, Txt, False)
        If ShowContainment = True Then Txt = Txt + ")"
    End Sub

End Class

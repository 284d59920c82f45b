' Defines a serializable user event message, Id 28, that carries a PDI version string. Copy takes
' the string from another instance of the same class and returns True only when it changed. ToText
' appends the string, with a comma first if text already precedes it.
Namespace Simulation_Package
<Serializable()>
Friend Class Cd_PDI_Version_Check
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    Public PDI_Version As String


    Public Const Id As Integer = 28

    Public Sub New(PDI_Version As String)
        MyBase.New(Id, Nothing)
        Me.PDI_Version = PDI_Version
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Cd_PDI_Version_Check"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.User_Message
    End Function
    ''' <summary>
    ''' This constructor leaves PDI_Version as Nothing until Copy or an assignment sets it.
    ''' </summary>
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub
    Public Overridable Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If POrigin Is Nothing Then Return False
        With CType(POrigin, Cd_PDI_Version_Check)
            ' VB string <> treats Nothing and "" as equal, so copying "" onto Nothing returns
            ' False and keeps Nothing.
            If Me.PDI_Version <> .PDI_Version Then
                Me.PDI_Version = .PDI_Version
                Copy = True
            End If
        End With
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        ' With an empty Txt and no containment, the version text is appended with no comma before
        ' it.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
            Txt += ","
        End If
        SySimFWK.ODataUtils.ToText(Me.PDI_Version, Txt, False)
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

End Namespace

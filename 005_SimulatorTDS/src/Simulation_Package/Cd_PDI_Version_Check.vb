' Defines a serializable request message that carries a PDI_Version string under message Id 53.
' Both constructors pass Id to the SMEventMessage base. Copy transfers the string between
' instances and reports whether it changed, and ToText appends it to a caller's text.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
<Serializable()>
Friend Class Cd_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public PDI_Version As String
    Public Const Id As Integer = 53
    ''' <summary>
    ''' Stores the given string as is. The Sndr overload leaves PDI_Version as Nothing.
    ''' </summary>
    Public Sub New(PDI_Version As String)
        MyBase.New(Id, Nothing)
        Me.PDI_Version = PDI_Version
    End Sub
    Public Overrides Function GetStudioId() As String
        'IMPORTANT
        'THIS STRING MUST BE OVERRIDDEN FOR EVERY CLASS   
        Return "ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05"
    End Function
    Public Overrides Function GetMessageName() As String
        'IMPORTANT
        'CAREFULLY WRITE THIS STRING 
        'NEVER COPY FROM OTHER OVERRIDDEN CLASS
        Return "Simulation_Package.Cd_PDI_Version_Check"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.REQUEST
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Returns True only when the string differs and is copied. Under Visual Basic's = operator,
    ''' Nothing and "" compare equal, so copying "" onto Nothing returns False and keeps Nothing. A
    ''' wrong origin type throws InvalidCastException.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim BaseCopied As Boolean
        Dim Origin As Cd_PDI_Version_Check

        BaseCopied = False
        If POrigin Is Nothing Then Return BaseCopied
        Origin = DirectCast(POrigin, Cd_PDI_Version_Check)

        If PDI_Version = Origin.PDI_Version Then
        Else
            PDI_Version = Origin.PDI_Version
            BaseCopied = True
        End If


        Return BaseCopied
    End Function

    ''' <summary>
    ''' The comma is added only when Txt already holds text that does not end in "(". For example,
    ''' "x" becomes "x," plus the version, while an empty Txt gets no separator.
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText

        If ShowContainment Then
            Txt = Txt & "("
        End If

        If Txt <> "" Then
            If Not Txt.EndsWith("(") Then
                Txt = Txt & ","
            End If
        End If

        ODataUtils.ToText(PDI_Version, Txt, False)

        If ShowContainment Then
            Txt = Txt & ")"
        End If

    End Sub
End Class
End Namespace

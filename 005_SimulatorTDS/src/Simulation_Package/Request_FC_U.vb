' Defines a serializable request message that carries a SourceOfCommand value under message Id 35.
' Both constructors pass that Id to the SMEventMessage base. Copy moves the source between
' instances and reports any change, and ToText adds it to the caller's text.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
<Serializable()>
Friend Class Request_FC_U
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public ReportedSource As SourceOfCommand
    Public Const Id As Integer = 35
    ''' <summary>
    ''' Sets the source with a Nothing sender. The Sndr overload leaves ReportedSource at its type's
    ''' default value.
    ''' </summary>
    Public Sub New(ReportedSource As SourceOfCommand)
        MyBase.New(Id, Nothing)
        Me.ReportedSource = ReportedSource
    End Sub
    Public Overrides Function GetStudioId() As String
        'IMPORTANT
        'THIS STRING MUST BE OVERRIDDEN FOR EVERY CLASS   
        Return "bd99b808-2934-45ee-965e-1395f2d775d4"
    End Function
    Public Overrides Function GetMessageName() As String
        'IMPORTANT
        'CAREFULLY WRITE THIS STRING 
        'NEVER COPY FROM OTHER OVERRIDDEN CLASS
        Return "Simulation_Package.Request_FC_U"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.REQUEST
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Returns True only when a differing source is copied in. It returns False for a Nothing
    ''' origin or an equal source, and an origin of another type throws InvalidCastException.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim BaseCopied As Boolean
        Dim Origin As Request_FC_U

        BaseCopied = False
        If POrigin Is Nothing Then Return BaseCopied
        Origin = DirectCast(POrigin, Request_FC_U)

        If ReportedSource = Origin.ReportedSource Then
        Else
            ReportedSource = Origin.ReportedSource
            BaseCopied = True
        End If


        Return BaseCopied
    End Function

    ''' <summary>
    ''' With Txt = "" and ShowContainment True the output is "(" plus the source plus ")". No comma
    ''' is added because Txt then ends in "(".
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

        ODataUtils.ToText(ReportedSource, Txt, False)

        If ShowContainment Then
            Txt = Txt & ")"
        End If

    End Sub
End Class
End Namespace

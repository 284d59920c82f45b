' Defines a serializable request message that carries one ReasonForRejection value, registered
' under message Id 52. Both constructors pass that Id to the SMEventMessage base. Copy keeps two
' instances' values in step and signals whether anything changed, while ToText renders the value
' into caller-supplied text.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
<Serializable()>
Friend Class Report_Command_Rejected
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public ReportedReasonForRejection As ReasonForRejection
    Public Const Id As Integer = 52
    ''' <summary>
    ''' Sets the reason with a Nothing sender. The Sndr overload keeps ReportedReasonForRejection at
    ''' its type's default value.
    ''' </summary>
    Public Sub New(ReportedReasonForRejection As ReasonForRejection)
        MyBase.New(Id, Nothing)
        Me.ReportedReasonForRejection = ReportedReasonForRejection
    End Sub
    Public Overrides Function GetStudioId() As String
        'IMPORTANT
        'THIS STRING MUST BE OVERRIDDEN FOR EVERY CLASS   
        Return "fa56c8b2-a785-4aa9-9343-6ea6df8acb9a"
    End Function
    Public Overrides Function GetMessageName() As String
        'IMPORTANT
        'CAREFULLY WRITE THIS STRING 
        'NEVER COPY FROM OTHER OVERRIDDEN CLASS
        Return "Simulation_Package.Report_Command_Rejected"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.REQUEST
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Returns True only after overwriting a different reason. It returns False on a Nothing origin
    ''' or an equal value, and an origin that is not this type makes DirectCast throw
    ''' InvalidCastException.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim BaseCopied As Boolean
        Dim Origin As Report_Command_Rejected

        BaseCopied = False
        If POrigin Is Nothing Then Return BaseCopied
        Origin = DirectCast(POrigin, Report_Command_Rejected)

        If ReportedReasonForRejection = Origin.ReportedReasonForRejection Then
        Else
            ReportedReasonForRejection = Origin.ReportedReasonForRejection
            BaseCopied = True
        End If


        Return BaseCopied
    End Function

    ''' <summary>
    ''' Txt is extended in place. An empty Txt gets no comma before the value, and a Txt ending in
    ''' "(" also gets none, so "(" plus the reason plus ")" results when containment is shown.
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

        ODataUtils.ToText(ReportedReasonForRejection, Txt, False)

        If ShowContainment Then
            Txt = Txt & ")"
        End If

    End Sub
End Class
End Namespace

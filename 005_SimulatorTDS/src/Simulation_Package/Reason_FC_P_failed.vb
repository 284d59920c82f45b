' Defines a serializable request message that carries one ReasonForFailure value under message Id
' 36. Both constructors give that Id to the SMEventMessage base. Copy moves the value between
' instances and reports change, and ToText appends the value, optionally bracketed, to a shared
' string.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
<Serializable()>
Friend Class Reason_FC_P_failed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public ReportedReasonForFailure As ReasonForFailure
    Public Const Id As Integer = 36
    ''' <summary>
    ''' Stores the reason with a Nothing sender. The Sndr overload instead leaves
    ''' ReportedReasonForFailure at its type's default value.
    ''' </summary>
    Public Sub New(ReportedReasonForFailure As ReasonForFailure)
        MyBase.New(Id, Nothing)
        Me.ReportedReasonForFailure = ReportedReasonForFailure
    End Sub
    Public Overrides Function GetStudioId() As String
        'IMPORTANT
        'THIS STRING MUST BE OVERRIDDEN FOR EVERY CLASS   
        Return "bfddaed9-182c-422d-bfaa-3aaff37a5092"
    End Function
    Public Overrides Function GetMessageName() As String
        'IMPORTANT
        'CAREFULLY WRITE THIS STRING 
        'NEVER COPY FROM OTHER OVERRIDDEN CLASS
        Return "Simulation_Package.Reason_FC_P_failed"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.REQUEST
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Returns True only if the origin's reason differs and is copied over. A Nothing origin or an
    ''' equal reason returns False, and an origin of another type throws InvalidCastException.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim BaseCopied As Boolean
        Dim Origin As Reason_FC_P_failed

        BaseCopied = False
        If POrigin Is Nothing Then Return BaseCopied
        Origin = DirectCast(POrigin, Reason_FC_P_failed)

        If ReportedReasonForFailure = Origin.ReportedReasonForFailure Then
        Else
            ReportedReasonForFailure = Origin.ReportedReasonForFailure
            BaseCopied = True
        End If


        Return BaseCopied
    End Function

    ''' <summary>
    ''' The comma separates this value from earlier text. For Txt = "p" and ShowContainment False
    ''' the result is "p," plus the reason, and for True it is "p(" plus the reason plus ")".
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

        ODataUtils.ToText(ReportedReasonForFailure, Txt, False)

        If ShowContainment Then
            Txt = Txt & ")"
        End If

    End Sub
End Class
End Namespace

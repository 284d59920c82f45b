' Defines a serializable request message that carries one ReportedChangeTrigger value of type
' ChangeTrigger under message Id 43. Both constructors pass Id to the SMEventMessage base. Copy
' synchronises the value between two instances, and ToText appends it to a caller-owned string for
' display.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
<Serializable()>
Friend Class Change_Trigger
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public ReportedChangeTrigger As ChangeTrigger
    Public Const Id As Integer = 43
    ''' <summary>
    ''' Sets a Nothing sender. The Sndr overload below keeps ReportedChangeTrigger at its type's
    ''' default value instead.
    ''' </summary>
    Public Sub New(ReportedChangeTrigger As ChangeTrigger)
        MyBase.New(Id, Nothing)
        Me.ReportedChangeTrigger = ReportedChangeTrigger
    End Sub
    Public Overrides Function GetStudioId() As String
        'IMPORTANT
        'THIS STRING MUST BE OVERRIDDEN FOR EVERY CLASS   
        Return "e05eb385-2786-4931-97c1-59bf13ce7b6a"
    End Function
    Public Overrides Function GetMessageName() As String
        'IMPORTANT
        'CAREFULLY WRITE THIS STRING 
        'NEVER COPY FROM OTHER OVERRIDDEN CLASS
        Return "Simulation_Package.Change_Trigger"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.REQUEST
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' The return value tells whether anything changed. It is False on a Nothing origin or an equal
    ''' value and True after an overwrite. An origin of another type makes DirectCast throw
    ''' InvalidCastException.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim BaseCopied As Boolean
        Dim Origin As Change_Trigger

        BaseCopied = False
        If POrigin Is Nothing Then Return BaseCopied
        Origin = DirectCast(POrigin, Change_Trigger)

        If ReportedChangeTrigger = Origin.ReportedChangeTrigger Then
        Else
            ReportedChangeTrigger = Origin.ReportedChangeTrigger
            BaseCopied = True
        End If


        Return BaseCopied
    End Function

    ''' <summary>
    ''' Traced with Txt = "" and ShowContainment True: "(" is appended, no comma follows because Txt
    ''' ends in "(", then the value is appended, then ")".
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

        ODataUtils.ToText(ReportedChangeTrigger, Txt, False)

        If ShowContainment Then
            Txt = Txt & ")"
        End If

    End Sub
End Class
End Namespace

' Message with Id 100 and no data, whose kind is Event rather than Signal. Its name spells the
' class name with spaces.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable> Friend Class Release_for_maintenance
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 100
    
''' <summary>
''' Creates the message without a sender. The other constructor supplies one.
''' </summary>
Public Sub New()
MyBase.New(Release_for_maintenance.Id, Nothing)
    End Sub
public Overrides Function GetStudioId() As String
        Return "409b14af-ca63-4393-ac17-20588d91b1b9"
    End Function
   Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Release for maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function
    
Public Sub New(ByVal Sndr As Object)
MyBase.New(Release_for_maintenance.Id, Sndr)
    End Sub
''' <summary>
''' There is nothing to copy, so the result is False for every origin. The cast fails with
''' InvalidCastException if the origin is of another class.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As Release_for_maintenance = POrigin
    End If
End Function

''' <summary>
''' Emits "()" only when ShowContainment is True.
''' </summary>
Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt += "("
        End If
        If (ShowContainment) Then
            Txt += ")"
        End If
    End Sub
End Class
End Namespace

' Signal message with Id 98 and no payload. The parameterless constructor creates it without a
' sender, and the other constructor records one.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable> Friend Class Ready_For_PDI_Connection
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 98
    
Public Sub New()
MyBase.New(Ready_For_PDI_Connection.Id, Nothing)
    End Sub
public Overrides Function GetStudioId() As String
        Return "95b88f34-42f9-4414-9071-1a912f517fb9"
    End Function
   Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Ready_For_PDI_Connection"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Signal
    End Function
    
Public Sub New(ByVal Sndr As Object)
MyBase.New(Ready_For_PDI_Connection.Id, Sndr)
    End Sub
''' <summary>
''' There is nothing to compare or assign, so this returns False. An origin of a different class
''' makes the implicit cast throw InvalidCastException.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As Ready_For_PDI_Connection = POrigin
    End If
End Function

''' <summary>
''' Output is "()" or nothing. Unlike the channel messages, no comma is ever added before it.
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

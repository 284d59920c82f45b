' Event-kind message with Id 101 and no payload. Both constructors forward that Id to the base,
' one with a Nothing sender and one with the given sender.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable> Friend Class SCP_connection_established
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 101
    
Public Sub New()
MyBase.New(SCP_connection_established.Id, Nothing)
    End Sub
public Overrides Function GetStudioId() As String
        Return "4ab3b38e-99e8-4e80-a33f-cdd26cee6a6e"
    End Function
   Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.SCP connection established"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function
    
Public Sub New(ByVal Sndr As Object)
MyBase.New(SCP_connection_established.Id, Sndr)
    End Sub
''' <summary>
''' Leaves the instance untouched and returns False. A Nothing origin skips the cast, and an origin
''' of any other type throws there.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As SCP_connection_established = POrigin
    End If
End Function

''' <summary>
''' Writes only the brackets: "()" when ShowContainment is True, nothing otherwise.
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

' Message with Id 97 and no data. Unlike most of its neighbours, it reports its kind as Event
' rather than Signal.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable> Friend Class Protocol_Error
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 97
    
Public Sub New()
MyBase.New(Protocol_Error.Id, Nothing)
    End Sub
public Overrides Function GetStudioId() As String
        Return "88eff041-6d2e-4ab1-afef-56485db4bab8"
    End Function
   ''' <summary>
   ''' The returned name uses a space, "Protocol Error", where the class name has an underscore.
   ''' </summary>
   Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Protocol Error"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function
    
Public Sub New(ByVal Sndr As Object)
MyBase.New(Protocol_Error.Id, Sndr)
    End Sub
''' <summary>
''' Returns False in every case, as there are no fields to transfer.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As Protocol_Error = POrigin
    End If
End Function

''' <summary>
''' Only emits the containment brackets, "()", when ShowContainment is True.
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

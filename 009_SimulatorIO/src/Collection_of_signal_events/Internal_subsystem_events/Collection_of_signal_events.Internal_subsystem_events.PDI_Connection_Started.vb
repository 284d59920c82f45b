' Defines a signal message with Id 94 and no payload. It carries only its Id, an optional sender,
' a fixed studio identifier string and its name.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable> Friend Class PDI_Connection_Started
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 94
    
Public Sub New()
MyBase.New(PDI_Connection_Started.Id, Nothing)
    End Sub
public Overrides Function GetStudioId() As String
        Return "96694ad1-1380-43ff-9c39-016a73b841f3"
    End Function
   Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.PDI_Connection_Started"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Signal
    End Function
    
Public Sub New(ByVal Sndr As Object)
MyBase.New(PDI_Connection_Started.Id, Sndr)
    End Sub
''' <summary>
''' There are no fields, so the result is False for every origin. A non-Nothing origin of another
''' type still throws at the cast.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As PDI_Connection_Started = POrigin
    End If
End Function

''' <summary>
''' Produces "()" when ShowContainment is True and leaves Txt unchanged when it is False.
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

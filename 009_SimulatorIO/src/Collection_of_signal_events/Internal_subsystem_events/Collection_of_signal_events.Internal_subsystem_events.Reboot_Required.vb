' Signal message with Id 99 and no payload, with a fixed studio identifier string and a name
' prefixed by its event group.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable> Friend Class Reboot_Required
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 99
    
Public Sub New()
MyBase.New(Reboot_Required.Id, Nothing)
    End Sub
public Overrides Function GetStudioId() As String
        Return "baa70868-a006-4d40-8231-d1939a17f02a"
    End Function
   Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Reboot_Required"
    End Function
    ''' <summary>
    ''' Reports Signal. Protocol_Error, Release_for_maintenance and SCP_connection_established
    ''' report Event instead.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Signal
    End Function
    
Public Sub New(ByVal Sndr As Object)
MyBase.New(Reboot_Required.Id, Sndr)
    End Sub
''' <summary>
''' The result stays False for any origin, since no field could differ.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As Reboot_Required = POrigin
    End If
End Function

''' <summary>
''' A Txt of "" with ShowContainment True becomes "()". With ShowContainment False it stays "".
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

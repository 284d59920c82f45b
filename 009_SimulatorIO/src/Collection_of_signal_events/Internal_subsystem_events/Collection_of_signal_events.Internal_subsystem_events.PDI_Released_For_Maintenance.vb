' Signal message with Id 95 and no payload, built either without a sender or with a given one.
' Both constructors only forward the Id and the sender to the base.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable> Friend Class PDI_Released_For_Maintenance
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 95
    
Public Sub New()
MyBase.New(PDI_Released_For_Maintenance.Id, Nothing)
    End Sub
public Overrides Function GetStudioId() As String
        Return "2b8501ee-7c09-41c7-950f-3e6a1ff2a718"
    End Function
   Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.PDI_Released_For_Maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Signal
    End Function
    
Public Sub New(ByVal Sndr As Object)
MyBase.New(PDI_Released_For_Maintenance.Id, Sndr)
    End Sub
''' <summary>
''' Always yields False, since there is nothing to copy. The local cast only matters because an
''' origin of the wrong type raises InvalidCastException.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As PDI_Released_For_Maintenance = POrigin
    End If
End Function

''' <summary>
''' Appends "(" and ")" together or nothing at all, depending on ShowContainment.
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

' Signal message with Id 96 and no data. Its members only identify it by Id, name, kind and a
' fixed studio identifier string.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable> Friend Class Prim_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 96
    
''' <summary>
''' Leaves the sender as Nothing. Use the other constructor to record a sender.
''' </summary>
Public Sub New()
MyBase.New(Prim_Status_Report_Completed.Id, Nothing)
    End Sub
public Overrides Function GetStudioId() As String
        Return "3fc4aca1-441b-4d01-81d5-2e1a7dca9b54"
    End Function
   Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Prim_Status_Report_Completed"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Signal
    End Function
    
Public Sub New(ByVal Sndr As Object)
MyBase.New(Prim_Status_Report_Completed.Id, Sndr)
    End Sub
''' <summary>
''' Copy = False is the only assignment, so callers always see no change, whatever the origin.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As Prim_Status_Report_Completed = POrigin
    End If
End Function

''' <summary>
''' With ShowContainment True, an existing Txt of "a," becomes "a,()". No separator is ever added.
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

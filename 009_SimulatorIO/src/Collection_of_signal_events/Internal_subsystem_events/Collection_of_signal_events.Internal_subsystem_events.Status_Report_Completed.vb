' Signal message with Id 105 and no payload. Apart from the Id and the optional sender, it holds
' no state.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable> Friend Class Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 105
    
Public Sub New()
MyBase.New(Status_Report_Completed.Id, Nothing)
    End Sub
public Overrides Function GetStudioId() As String
        Return "a127c479-939f-4cec-bf78-5240468f37b1"
    End Function
   Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Status_Report_Completed"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Signal
    End Function
    
''' <summary>
''' Passes the given sender, which may be any object, to the base along with Id 105.
''' </summary>
Public Sub New(ByVal Sndr As Object)
MyBase.New(Status_Report_Completed.Id, Sndr)
    End Sub
''' <summary>
''' Returns False regardless of origin. A non-Nothing origin must still be this class, or the cast
''' throws InvalidCastException.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As Status_Report_Completed = POrigin
    End If
End Function

''' <summary>
''' Output is "()" when ShowContainment is True and nothing otherwise.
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

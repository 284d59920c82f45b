' Signal message with Id 103 and no payload, identified by its name, its kind and a fixed studio
' identifier string.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable> Friend Class Start_Prim_Status_Report
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 103
    
''' <summary>
''' Creates the message with no sender. The Sndr constructor records who sent it.
''' </summary>
Public Sub New()
MyBase.New(Start_Prim_Status_Report.Id, Nothing)
    End Sub
public Overrides Function GetStudioId() As String
        Return "027787a1-8a78-4437-b5df-3c8d3a825bf7"
    End Function
   Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Prim_Status_Report"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Signal
    End Function
    
Public Sub New(ByVal Sndr As Object)
MyBase.New(Start_Prim_Status_Report.Id, Sndr)
    End Sub
''' <summary>
''' Always returns False. An origin of another type raises InvalidCastException at the cast, while a
''' Nothing origin skips it.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As Start_Prim_Status_Report = POrigin
    End If
End Function

''' <summary>
''' Appends "()" to Txt when ShowContainment is True. Otherwise Txt is unchanged.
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

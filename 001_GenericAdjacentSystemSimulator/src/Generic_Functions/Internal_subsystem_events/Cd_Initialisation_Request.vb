' Payload-free event message in the Internal subsystem events group. It shares its class name with
' a message outside this namespace but has Id 16 and an "Internal subsystem events." name prefix,
' so the namespace decides which one code refers to.
Imports Generic_Adjacent_System_Simulator
Imports SMSupport

Namespace Global.Generic_Functions.Internal_subsystem_events
' ORIGINAL STUDIO ID: ba56b09f-438d-4fc1-ad6d-db3c482e50e6
'''<summary>
'''MESSAGE: Cd Initialisation Request
'''<para>Shall only initialize general functionality, shall not initialize the PDI by its own</para>
'''</summary>
<Serializable>
Friend Class Cd_Initialisation_Request
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    Public Const Id As Integer = 16

    Public Overrides Function GetStudioId() As String
        Return "ba56b09f-438d-4fc1-ad6d-db3c482e50e6"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Cd_Initialisation_Request"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EventMessage
    End Function

    ''' <summary>
    ''' Sender is left as Nothing; the other constructor takes one.
    ''' </summary>
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Always returns False; no fields exist to copy.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As Cd_Initialisation_Request = POrigin
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        ' Appends "()" only when ShowContainment is True, e.g. "Init" becomes "Init()".
        If ShowContainment Then Txt = Txt + "("
        If ShowContainment Then Txt = Txt + ")"
    End Sub

End Class
End Namespace

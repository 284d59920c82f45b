' Payload-free event message, Id 18, in the Internal subsystem events group, known only by that Id
' and its name. Copy never reports a change, and ToText can only add an empty pair of parentheses.
Imports Generic_Adjacent_System_Simulator
Imports SMSupport

Namespace Global.Generic_Functions.Internal_subsystem_events
' ORIGINAL STUDIO ID: 7e00eff7-aecc-46c7-8578-8436a6d6dbdb
'''<summary>
'''MESSAGE: Cd Release PDI for Maintenance
'''<para>This message shall be sent, when the maintenance functions are actively triggered</para>
'''</summary>
<Serializable>
Friend Class Cd_Release_PDI_for_Maintenance
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    Public Const Id As Integer = 18

    Public Overrides Function GetStudioId() As String
        Return "7e00eff7-aecc-46c7-8578-8436a6d6dbdb"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Cd_Release_PDI_for_Maintenance"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EventMessage
    End Function

    ''' <summary>
    ''' Passes Nothing as the sender to the base class.
    ''' </summary>
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Always returns False because no field can differ.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As Cd_Release_PDI_for_Maintenance = POrigin
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        ' With ShowContainment True, "Msg" becomes "Msg()"; with False, Txt is returned as it came
        ' in.
        If ShowContainment Then Txt = Txt + "("
        If ShowContainment Then Txt = Txt + ")"
    End Sub

End Class
End Namespace

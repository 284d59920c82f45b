Imports Generic_Adjacent_System_Simulator
Imports SMSupport

Namespace Global.Generic_Functions.Internal_subsystem_events
' ORIGINAL STUDIO ID: 679a6a80-bf6c-4128-8040-66391633d8d1
'''<summary>
'''MESSAGE: Cd Close PDI
'''<para>Define Message as base for Base PDI management component to allow closing of a particular PDI, like for example in case of version mismatch</para>
'''</summary>
<Serializable>
Friend Class Cd_Close_PDI
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    ''' <summary>
    ''' Passed to the base constructor. This differs from
    ''' Generic_Adjacent_System_Simulator.Cd_Close_PDI, which uses Id 9, and the message name prefix
    ''' differs too.
    ''' </summary>
    Public Const Id As Integer = 15

    Public Overrides Function GetStudioId() As String
        Return "679a6a80-bf6c-4128-8040-66391633d8d1"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Cd_Close_PDI"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EventMessage
    End Function

    '''<summary>
    '''Indicates the close reason
    '''</summary>
    Public RequestedCloseReason As Generic_Adjacent_System_Simulator.CloseReason

    Public Sub New(ByVal RequestedCloseReason As Generic_Adjacent_System_Simulator.CloseReason)
        MyBase.New(Id, Nothing)
        Me.RequestedCloseReason = RequestedCloseReason
    End Sub

    ''' <summary>
    ''' RequestedCloseReason keeps its default value when the message is built with a sender.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns True only when RequestedCloseReason differed and was overwritten. A non-null POrigin
    ''' of the other Cd_Close_PDI class throws InvalidCastException.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As Cd_Close_PDI = POrigin
            If Not Me.RequestedCloseReason = Casted.RequestedCloseReason Then Me.RequestedCloseReason = Casted.RequestedCloseReason : Copy = True
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then Txt = Txt + "("
        ' Adds no comma when Txt is empty or ends with "(".
        If Not Txt = "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
        SySimFWK.ODataUtils.ToText(Me.RequestedCloseReason, Txt, False)
        If ShowContainment = True Then Txt = Txt + ")"
    End Sub

End Class
End Namespace

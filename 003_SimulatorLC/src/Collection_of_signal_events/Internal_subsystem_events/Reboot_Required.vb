' Represents Reboot_Required as a State-kind SMEventMessage without parameters. The framework
' reads its Id, name, kind and studio Id through the overrides, and the empty Copy and ToText keep
' the shared copy and text protocols uniform.
Imports SMSupport
Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable()> _
Friend Class Reboot_Required
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 107


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "baa70868-a006-4d40-8231-d1939a17f02a"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Reboot_Required"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.State
    End Function
    ''' <summary>
    ''' Records the given sender with the base class, whereas the parameterless constructor passes
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

#Region "Protocol Management"
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            With CType(POrigin, Reboot_Required)
            End With
        End If
        Return result
    End Function


    ''' <summary>
    ''' With ShowContainment True, an input of "x" becomes "x()". Otherwise Txt is left unchanged.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

    
#End Region


End Class

End Namespace

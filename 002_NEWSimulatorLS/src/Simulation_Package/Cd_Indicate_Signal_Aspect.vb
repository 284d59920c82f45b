' Defines a serializable user event message, Id 26, carrying a commanded signal aspect and a
' dark-state flag. It is built either from both values or from a sender alone. Copy takes both
' fields from another instance of the same class and reports whether anything changed. ToText
' appends both fields to a text buffer, separated by commas.
Namespace Simulation_Package
<Serializable()>
Friend Class Cd_Indicate_Signal_Aspect
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    Public CommandedSignalAspectState As Simulation_Package.SignalAspectControlableState
    Public CommandedDarkState As Boolean


    ''' <summary>
    ''' Both constructors pass this value to the base class; the other messages here use 27 and 28.
    ''' </summary>
    Public Const Id As Integer = 26

    Public Sub New(CommandedSignalAspectState As Simulation_Package.SignalAspectControlableState, CommandedDarkState As Boolean)
        MyBase.New(Id, Nothing)
        Me.CommandedSignalAspectState = CommandedSignalAspectState
        Me.CommandedDarkState = CommandedDarkState
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "e57027d2-fc80-42b8-84d4-bd112a17f041"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Cd_Indicate_Signal_Aspect"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.User_Message
    End Function
    ''' <summary>
    ''' This constructor leaves CommandedSignalAspectState at Signal_Aspect_1, the enum's zero
    ''' value, and CommandedDarkState at False.
    ''' </summary>
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub
    Public Overridable Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If POrigin Is Nothing Then Return False
        ' CType throws if POrigin is a different ICopyable type; only a Nothing origin returns
        ' False without an error.
        With CType(POrigin, Cd_Indicate_Signal_Aspect)
            ' The result is True if either field differed, so an equal aspect with a different
            ' dark flag still returns True.
            If Me.CommandedSignalAspectState <> .CommandedSignalAspectState Then
                Me.CommandedSignalAspectState = .CommandedSignalAspectState
                Copy = True
            End If
            If Me.CommandedDarkState <> .CommandedDarkState Then
                Me.CommandedDarkState = .CommandedDarkState
                Copy = True
            End If
        End With
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        ' A comma is added only after text that does not end with an open parenthesis, so an empty
        ' Txt with ShowContainment becomes (aspect,dark).
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
            Txt += ","
        End If
        SySimFWK.ODataUtils.ToText(Me.CommandedSignalAspectState, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
            Txt += ","
        End If
        SySimFWK.ODataUtils.ToText(Me.CommandedDarkState, Txt, False)
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

End Namespace

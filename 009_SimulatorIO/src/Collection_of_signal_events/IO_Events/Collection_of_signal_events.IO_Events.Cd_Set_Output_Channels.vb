' Carries two commanded output channel states as a signal message with Id 106, which both
' constructors pass to the base. The value constructor sets both fields and passes a Nothing
' sender. The sender constructor leaves both fields at their defaults. Copy takes the states from
' another instance, and ToText appends them as comma-separated text.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.IO_Events
<Serializable> Friend Class Cd_Set_Output_Channels
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 106
    Public CommandedOutputState1 As OutputChannelControllableState
Public CommandedOutputStateN As OutputChannelControllableState
    Public Sub New(ByVal CommandedOutputState1 As OutputChannelControllableState, ByVal CommandedOutputStateN As OutputChannelControllableState)
    MyBase.New(Cd_Set_Output_Channels.Id, Nothing)
Me.CommandedOutputState1 = CommandedOutputState1
Me.CommandedOutputStateN = CommandedOutputStateN
    End Sub
Public Overrides Function GetStudioId() As String
        Return "80dca90d-1226-42ae-ba52-a1fbdb5d8f39"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "IO Events.Cd_Set_Output_Channels"
    End Function

Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Signal
    End Function

Public Sub New(ByVal Sndr As Object)
MyBase.New(Cd_Set_Output_Channels.Id, Sndr)
    End Sub
''' <summary>
''' Overwrites a field only when it differs, so True means at least one field changed. A Nothing
''' origin returns False, and an origin of another type throws InvalidCastException at the cast.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As Cd_Set_Output_Channels = POrigin
    If(CommandedOutputState1<>Origin.CommandedOutputState1) Then
    CommandedOutputState1 = Origin.CommandedOutputState1
    Copy = True
    End If

    If(CommandedOutputStateN<>Origin.CommandedOutputStateN) Then
    CommandedOutputStateN = Origin.CommandedOutputStateN
    Copy = True
    End If

    End If
End Function

Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt += "("
        End If
        ' No comma is added at the start of Txt or right after "(". With Txt "" and
        ' ShowContainment True, the result is "(", then state 1, ",", state N, then ")".
        If (Txt<>"" AndAlso Not Txt.EndsWith("(")) Then
            Txt += ","
        End If
        ODataUtils.ToText(CommandedOutputState1,Txt,False)
        If (Txt<>"" AndAlso Not Txt.EndsWith("(")) Then
            Txt += ","
        End If
        ODataUtils.ToText(CommandedOutputStateN,Txt,False)
        If (ShowContainment) Then
            Txt += ")"
        End If
    End Sub
End Class
End Namespace

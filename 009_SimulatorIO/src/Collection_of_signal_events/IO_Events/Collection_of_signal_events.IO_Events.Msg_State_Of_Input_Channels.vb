' Reports two input channel states as a signal message with Id 107. The value constructor passes
' Nothing as the sender and stores both states. The sender constructor leaves them at their
' defaults for the caller to fill. Copy mirrors another instance's states, and ToText writes them
' as a comma-separated pair.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.IO_Events
<Serializable> Friend Class Msg_State_Of_Input_Channels
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 107
    Public ResportedInputState1 As InputChannelState
Public ResportedInputStateN As InputChannelState
    Public Sub New(ByVal ResportedInputState1 As InputChannelState, ByVal ResportedInputStateN As InputChannelState)
    MyBase.New(Msg_State_Of_Input_Channels.Id, Nothing)
Me.ResportedInputState1 = ResportedInputState1
Me.ResportedInputStateN = ResportedInputStateN
    End Sub
Public Overrides Function GetStudioId() As String
        Return "0bf4758f-277d-4d19-8a19-71d19208b5e7"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "IO Events.Msg_State_Of_Input_Channels"
    End Function

Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Signal
    End Function

Public Sub New(ByVal Sndr As Object)
MyBase.New(Msg_State_Of_Input_Channels.Id, Sndr)
    End Sub
''' <summary>
''' Compares each field with the origin's through the state type's &lt;&gt; operator and assigns it
''' on a difference. If only ResportedInputStateN differs, only that field changes and True is
''' returned.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As Msg_State_Of_Input_Channels = POrigin
    If(ResportedInputState1<>Origin.ResportedInputState1) Then
    ResportedInputState1 = Origin.ResportedInputState1
    Copy = True
    End If

    If(ResportedInputStateN<>Origin.ResportedInputStateN) Then
    ResportedInputStateN = Origin.ResportedInputStateN
    Copy = True
    End If

    End If
End Function

Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt += "("
        End If
        ' A Nothing Txt equals "" under VB string comparison, so AndAlso stops before EndsWith
        ' would be called on Nothing.
        If (Txt<>"" AndAlso Not Txt.EndsWith("(")) Then
            Txt += ","
        End If
        ODataUtils.ToText(ResportedInputState1,Txt,False)
        If (Txt<>"" AndAlso Not Txt.EndsWith("(")) Then
            Txt += ","
        End If
        ODataUtils.ToText(ResportedInputStateN,Txt,False)
        If (ShowContainment) Then
            Txt += ")"
        End If
    End Sub
End Class
End Namespace

' Reports two output channel disturbance states as a signal message with Id 108. Both constructors
' pass that Id to the base, the value constructor with a Nothing sender. Copy takes field values
' from another instance of this class and reports whether anything changed. ToText writes both
' states in field order.
Imports SMSupport
Imports Simulation_Package
Imports SySimFWK

Namespace Collection_of_signal_events.IO_Events
<Serializable> Friend Class Msg_State_Of_Output_Channels
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 108
    Public ResportedDisturbanceState1 As OutputChannelDisturbanceState
Public ResportedDisturbanceStateN As OutputChannelDisturbanceState
    Public Sub New(ByVal ResportedDisturbanceState1 As OutputChannelDisturbanceState, ByVal ResportedDisturbanceStateN As OutputChannelDisturbanceState)
    MyBase.New(Msg_State_Of_Output_Channels.Id, Nothing)
Me.ResportedDisturbanceState1 = ResportedDisturbanceState1
Me.ResportedDisturbanceStateN = ResportedDisturbanceStateN
    End Sub
Public Overrides Function GetStudioId() As String
        Return "db7d5dd5-ae15-45d5-ad93-0ba7a4d08556"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "IO Events.Msg_State_Of_Output_Channels"
    End Function

Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Signal
    End Function

Public Sub New(ByVal Sndr As Object)
MyBase.New(Msg_State_Of_Output_Channels.Id, Sndr)
    End Sub
''' <summary>
''' Returns False for a Nothing origin or when both fields already match. The cast below throws
''' InvalidCastException if POrigin is not this class.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
    Copy = False
    If (POrigin Is Nothing = False) Then
    Dim Origin As Msg_State_Of_Output_Channels = POrigin
    If(ResportedDisturbanceState1<>Origin.ResportedDisturbanceState1) Then
    ResportedDisturbanceState1 = Origin.ResportedDisturbanceState1
    Copy = True
    End If

    If(ResportedDisturbanceStateN<>Origin.ResportedDisturbanceStateN) Then
    ResportedDisturbanceStateN = Origin.ResportedDisturbanceStateN
    Copy = True
    End If

    End If
End Function

Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt += "("
        End If
        ' Starting from Txt "x" with ShowContainment False, the result is "x," then state 1, then
        ' a comma if Txt is non-empty and does not end in "(", then state N, with no brackets.
        If (Txt<>"" AndAlso Not Txt.EndsWith("(")) Then
            Txt += ","
        End If
        ODataUtils.ToText(ResportedDisturbanceState1,Txt,False)
        If (Txt<>"" AndAlso Not Txt.EndsWith("(")) Then
            Txt += ","
        End If
        ODataUtils.ToText(ResportedDisturbanceStateN,Txt,False)
        If (ShowContainment) Then
            Txt += ")"
        End If
    End Sub
End Class
End Namespace

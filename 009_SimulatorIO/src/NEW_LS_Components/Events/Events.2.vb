' Defines four event messages on top of SMEventMessage, each with a fixed integer Id passed to the
' base constructor, a fixed studio GUID string, an "Events."-prefixed name and the Event_message
' kind. The first two carry no payload, so Copy never changes them and ToText writes at most "()".
' The last two carry two channel-state fields. For those, Copy transfers the fields and ToText
' writes them as a comma-separated list, both in declaration order.
Imports SySimFWK
Imports SMSupport
Imports NEW_LS_Components

Namespace NEW_LS_Components.Events

    ''' <summary>
    ''' Carries no fields, so the Id, studio GUID and name are all that distinguish it from the
    ''' other messages here.
    ''' </summary>
    <Serializable()>
    Class Msg_Indicated_Signal_Aspect
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

        ''' <summary>
        ''' Each class in this file passes its own value, 3 through 6, to MyBase.New from both
        ''' constructors.
        ''' </summary>
        Public Const Id As Integer = 3

        ''' <summary>
        ''' Passes Nothing as the sender; use the Sndr overload to hand a sender object to the base.
        ''' </summary>
        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub



        Public Overrides Function GetStudioId() As String
            Return "e7c5af0f-22e2-4f7c-81aa-d004323fcbca"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Events.Msg_Indicated_Signal_Aspect"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Event_message
        End Function

        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' CType throws InvalidCastException if POrigin is another type; otherwise the result is
        ''' always False, because there is no field to change.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim result As Boolean = False
            If POrigin IsNot Nothing Then
                Dim p As Msg_Indicated_Signal_Aspect = CType(POrigin, Msg_Indicated_Signal_Aspect)
            End If
            Return result
        End Function

        ''' <summary>
        ''' Appends "()" when ShowContainment is True and leaves Txt untouched otherwise.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Same payload-free shape as Msg_Indicated_Signal_Aspect, differing only in Id, studio GUID
    ''' and name.
    ''' </summary>
    <Serializable()>
    Class Msg_Set_Luminosity
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

        Public Const Id As Integer = 4

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub



        Public Overrides Function GetStudioId() As String
            Return "c1f0aca4-f3fe-4732-9f88-5b9b63ee6eb8"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Events.Msg_Set_Luminosity"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Event_message
        End Function

        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim result As Boolean = False
            If POrigin IsNot Nothing Then
                Dim p As Msg_Set_Luminosity = CType(POrigin, Msg_Set_Luminosity)
            End If
            Return result
        End Function

        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    <Serializable()>
    Class Msg_State_Of_Input_Channels
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

        Public ResportedInputState1 As InputChannelState

        Public ResportedInputStateN As InputChannelState

        Public Const Id As Integer = 5

        ''' <summary>
        ''' Fills both fields but passes Nothing as the sender to the base.
        ''' </summary>
        Public Sub New(ByVal ResportedInputState1 As InputChannelState, ByVal ResportedInputStateN As InputChannelState)
            MyBase.New(Id, Nothing)

            Me.ResportedInputState1 = ResportedInputState1
            Me.ResportedInputStateN = ResportedInputStateN
        End Sub


        Public Overrides Function GetStudioId() As String
            Return "0bf4758f-277d-4d19-8a19-71d19208b5e7"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Events.Msg_State_Of_Input_Channels"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Event_message
        End Function

        ''' <summary>
        ''' Leaves both state fields at their default values until Copy or direct assignment sets
        ''' them.
        ''' </summary>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Returns True if at least one field differed and was overwritten. Returns False if
        ''' POrigin is Nothing or both fields already match. For example, with this message at (A,
        ''' B) and POrigin at (A, C), only the second field is assigned and the result is True.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim result As Boolean = False
            If POrigin IsNot Nothing Then
                Dim p As Msg_State_Of_Input_Channels = CType(POrigin, Msg_State_Of_Input_Channels)

                If Not (Me.ResportedInputState1 = p.ResportedInputState1) Then
                    Me.ResportedInputState1 = p.ResportedInputState1
                    result = True
                End If

                If Not (Me.ResportedInputStateN = p.ResportedInputStateN) Then
                    Me.ResportedInputStateN = p.ResportedInputStateN
                    result = True
                End If

            End If
            Return result
        End Function

        ''' <summary>
        ''' Each field is written through ODataUtils.ToText, preceded by a comma unless Txt is empty
        ''' or ends with "(". For example, Txt = "" with ShowContainment True gives
        ''' "(first,second)". Txt = "x" with ShowContainment False gives "x,first,second".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            SySimFWK.ODataUtils.ToText(Me.ResportedInputState1, Txt, False)
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            SySimFWK.ODataUtils.ToText(Me.ResportedInputStateN, Txt, False)
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Mirror of Msg_State_Of_Input_Channels for OutputChannelDisturbanceState values, with the
    ''' same constructors, change-reporting Copy and comma-separated ToText.
    ''' </summary>
    <Serializable()>
    Class Msg_State_Of_Output_Channels
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable


        Public ResportedDisturbanceState1 As OutputChannelDisturbanceState

        Public ResportedDisturbanceStateN As OutputChannelDisturbanceState

        Public Const Id As Integer = 6

        Public Sub New(ByVal ResportedDisturbanceState1 As OutputChannelDisturbanceState, ByVal ResportedDisturbanceStateN As OutputChannelDisturbanceState)
            MyBase.New(Id, Nothing)

            Me.ResportedDisturbanceState1 = ResportedDisturbanceState1
            Me.ResportedDisturbanceStateN = ResportedDisturbanceStateN
        End Sub


        Public Overrides Function GetStudioId() As String
            Return "db7d5dd5-ae15-45d5-ad93-0ba7a4d08556"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Events.Msg_State_Of_Output_Channels"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Event_message
        End Function

        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' True only when ResportedDisturbanceState1 or ResportedDisturbanceStateN differed and was
        ''' overwritten. A non-matching POrigin type throws in CType.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim result As Boolean = False
            If POrigin IsNot Nothing Then
                Dim p As Msg_State_Of_Output_Channels = CType(POrigin, Msg_State_Of_Output_Channels)

                If Not (Me.ResportedDisturbanceState1 = p.ResportedDisturbanceState1) Then
                    Me.ResportedDisturbanceState1 = p.ResportedDisturbanceState1
                    result = True
                End If

                If Not (Me.ResportedDisturbanceStateN = p.ResportedDisturbanceStateN) Then
                    Me.ResportedDisturbanceStateN = p.ResportedDisturbanceStateN
                    result = True
                End If

            End If
            Return result
        End Function

        ''' <summary>
        ''' The comma rule also separates this output from any text already in Txt that does not end
        ''' with "(".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            SySimFWK.ODataUtils.ToText(Me.ResportedDisturbanceState1, Txt, False)
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            SySimFWK.ODataUtils.ToText(Me.ResportedDisturbanceStateN, Txt, False)
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

End Namespace

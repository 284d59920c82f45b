Imports SMSupport

Namespace NEW_LS_Components.Events
    ''' <summary>
    ''' Command event with id 0 and no data fields.
    ''' </summary>
    <Serializable>
    Friend Class Cd_Indicate_Signal_Aspect
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable

        ''' <summary>
        ''' Must equal the number both constructors pass to MyBase.New.
        ''' </summary>
        Public Const Id As Integer = 0

        Public Sub New()
            MyBase.New(0, Nothing)
        End Sub

        ''' <summary>
        ''' Fixed identifier returned for this message type; each message class here returns a
        ''' different one.
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "009f79f5-6c9c-470f-9efc-a780d728031f"
        End Function
        Public Overrides Function GetMessageName() As String
            Return "Events.Cd_Indicate_Signal_Aspect"
        End Function
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.EventWM
        End Function

        ''' <summary>Constructs a message instance and copies data from the sender.</summary>
        ''' <param name="Sndr">The object instance which is the sender of the message.</param>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(0, Sndr)
        End Sub

#Region " ICopyable Members"
        ''' <summary>
        ''' The message has no fields, so this always returns False. A non-null origin of another
        ''' type still makes DirectCast throw InvalidCastException.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin Is Nothing = False Then
                Dim Cpy As Cd_Indicate_Signal_Aspect = DirectCast(POrigin, Cd_Indicate_Signal_Aspect)
            End If
            Return Res
        End Function
#End Region

#Region "ITextable Members"
        '<summary>
        '    Generates the text representing the object.
        '</summary>
        '<param name="Txt">
        '    Text to contain the result.
        '</param>
        '<remarks>
        '    It is checked that TextTag contains no whites to avoid confusion.
        '</remarks>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            ' With no fields, the text with containment is just "()", and without containment
            ' nothing is written.
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Command event with id 1 and no data fields.
    ''' </summary>
    <Serializable>
    Friend Class Cd_Set_Luminosity
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable

        ''' <summary>
        ''' Must equal the number both constructors pass to MyBase.New.
        ''' </summary>
        Public Const Id As Integer = 1

        Public Sub New()
            MyBase.New(1, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "2f01c193-7d8a-405e-b2cd-36a55b14920c"
        End Function
        Public Overrides Function GetMessageName() As String
            Return "Events.Cd_Set_Luminosity"
        End Function
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.EventWM
        End Function

        ''' <summary>Constructs a message instance and copies data from the sender.</summary>
        ''' <param name="Sndr">The object instance which is the sender of the message.</param>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(1, Sndr)
        End Sub

#Region " ICopyable Members"
        ''' <summary>
        ''' The message has no fields, so this always returns False. A non-null origin of another
        ''' type still makes DirectCast throw InvalidCastException.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin Is Nothing = False Then
                Dim Cpy As Cd_Set_Luminosity = DirectCast(POrigin, Cd_Set_Luminosity)
            End If
            Return Res
        End Function
#End Region

#Region "ITextable Members"
        '<summary>
        '    Generates the text representing the object.
        '</summary>
        '<param name="Txt">
        '    Text to contain the result.
        '</param>
        '<remarks>
        '    It is checked that TextTag contains no whites to avoid confusion.
        '</remarks>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Command event with id 2 that carries two commanded output states.
    ''' </summary>
    <Serializable>
    Friend Class Cd_Set_Output_Channels
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable

        Public CommandedOutputState1 As OutputChannelControllableState
        Public CommandedOutputStateN As OutputChannelControllableState
        ''' <summary>
        ''' Must equal the number all constructors pass to MyBase.New.
        ''' </summary>
        Public Const Id As Integer = 2

        ''' <summary>
        ''' Sets both states with no sender. The Sndr constructor below leaves both states at their
        ''' default values.
        ''' </summary>
        Public Sub New(ByVal CommandedOutputState1 As OutputChannelControllableState, ByVal CommandedOutputStateN As OutputChannelControllableState)
            MyBase.New(2, Nothing)
            Me.CommandedOutputState1 = CommandedOutputState1
            Me.CommandedOutputStateN = CommandedOutputStateN
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "80dca90d-1226-42ae-ba52-a1fbdb5d8f39"
        End Function
        Public Overrides Function GetMessageName() As String
            Return "Events.Cd_Set_Output_Channels"
        End Function
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.EventWM
        End Function

        ''' <summary>Constructs a message instance and copies data from the sender.</summary>
        ''' <param name="Sndr">The object instance which is the sender of the message.</param>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(2, Sndr)
        End Sub

#Region " ICopyable Members"
        ''' <summary>
        ''' Compares and copies each state on its own, so one call can update both. Returns True if
        ''' either one changed.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin Is Nothing = False Then
                Dim Cpy As Cd_Set_Output_Channels = DirectCast(POrigin, Cd_Set_Output_Channels)
                If CommandedOutputState1 <> Cpy.CommandedOutputState1 Then
                    CommandedOutputState1 = Cpy.CommandedOutputState1
                    Res = True
                End If
                If CommandedOutputStateN <> Cpy.CommandedOutputStateN Then
                    CommandedOutputStateN = Cpy.CommandedOutputStateN
                    Res = True
                End If
            End If
            Return Res
        End Function
#End Region

#Region "ITextable Members"
        '<summary>
        '    Generates the text representing the object.
        '</summary>
        '<param name="Txt">
        '    Text to contain the result.
        '</param>
        '<remarks>
        '    It is checked that TextTag contains no whites to avoid confusion.
        '</remarks>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            ' Writes CommandedOutputState1 and then CommandedOutputStateN, separated by a comma.
            ' Any reader of this text depends on that order.
            If ShowContainment Then Txt &= "("
            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt &= ","
            SySimFWK.ODataUtils.ToText(CommandedOutputState1, Txt, False)
            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt &= ","
            SySimFWK.ODataUtils.ToText(CommandedOutputStateN, Txt, False)
            If ShowContainment Then Txt &= ")"
        End Sub
#End Region

    End Class

End Namespace

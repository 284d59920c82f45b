' Declares 24 serializable internal-subsystem event messages. Each one derives from
' SMSupport.SMEventMessage and implements SySimFWK.ICopyable and ITextable. Every class passes its
' own Id constant (one value each in the run 84 to 107) and an optional sender to the base
' constructor. Each also returns a fixed studio identifier, a display name that starts with
' "Internal subsystem events." and a message kind of DATA_MSG or ERROR_MSG. Most classes carry no
' payload, so their Copy returns False and their ToText writes at most a pair of parentheses.
' Msg_PDI_Version_Check and Msg_Reset_PDI hold public fields, which Copy overwrites field by field
' and ToText writes as a comma-separated list.
Imports SySimFWK
Imports SMSupport


Namespace Collection_of_signal_events.Internal_subsystem_events
''' <summary>
''' Payload-free DATA_MSG event with Id 84. The Serializable attribute lets the .NET runtime
''' serializers persist or transfer instances, and Friend keeps the type visible only inside this
''' assembly.
''' </summary>
<Serializable()> _
Friend Class Cd_Release_PDI_for_Maintenance
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Compile-time message identifier handed to the base constructor by both constructors. Each
    ''' class in this namespace has its own value, so two events never share an Id here.
    ''' </summary>
    Public Const Id As Integer = 84

    ''' <summary>
    ''' Parameterless form passes Nothing as the sender, for events that are raised without an
    ''' originating object.
    ''' </summary>
    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Cd_Release_PDI_for_Maintenance.Id, Nothing)
    End Sub

    ''' <summary>
    ''' Returns a constant identifier string that is different for every class in this namespace. It
    ''' is not derived from Id or from the message name.
    ''' </summary>
    Public Overrides Function GetStudioId() As String
      Return "7e00eff7-aecc-46c7-8578-8436a6d6dbdb"
    End Function

    ''' <summary>
    ''' The category prefix is followed by the class name with its underscores kept. Some classes
    ''' below use spaces instead, so the display name is not always the class name verbatim.
    ''' </summary>
    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Cd_Release_PDI_for_Maintenance"
    End Function

    ''' <summary>
    ''' DATA_MSG marks an ordinary event. Only Content_Telegram_Error, Disconnection_requested and
    ''' Formal_Telegram_Error_Detected return ERROR_MSG in this namespace.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    ''' <summary>
    ''' Sender overload forwards Sndr to the base unchanged, together with this class's Id.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Cd_Release_PDI_for_Maintenance.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Copy is meant to pull payload from another instance of the same class and report whether
    ''' anything changed. This class has no fields, so nothing is copied and Res stays False on
    ''' every path.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        ' A Nothing origin skips the cast and still yields False.
        If POrigin Is Nothing = False Then
            ' CType throws InvalidCastException when POrigin is an ICopyable of a different class,
            ' so only Nothing or a Cd_Release_PDI_for_Maintenance returns normally.
            Dim MyRef As Cd_Release_PDI_for_Maintenance = CType(POrigin, Cd_Release_PDI_for_Maintenance)

        End If
        Return Res
    End Function

    ''' <summary>
    ''' Shadows means this method does not override a base ToText. A call through an
    ''' SMEventMessage-typed reference binds to the base member; only calls through this class or
    ''' through ITextable run this body. Txt is ByRef and is extended in place.
    ''' </summary>
    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        ' With no fields, the two checks together append "()" when ShowContainment is True and
        ' leave Txt untouched when it is False. For example, Txt = "E" becomes "E()".
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free event with Id 85, one of the three classes here whose kind is ERROR_MSG rather than
''' DATA_MSG.
''' </summary>
<Serializable()> _
Friend Class Content_Telegram_Error
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 85

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Content_Telegram_Error.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "c90aa269-155e-4246-8fea-40ddb54ef496"
    End Function

    Public Overrides Function GetMessageName() As String
      ' This display name uses spaces ("Content Telegram Error") where the class name has
      ' underscores, so it does not match the class name character for character.
      Return "Internal subsystem events.Content Telegram Error"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      ' ERROR_MSG is the only thing that sets this class apart in kind. Its constructors, Copy and
      ' ToText behave exactly like those of the DATA_MSG payload-free events.
      Return SMMessageType.ERROR_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Content_Telegram_Error.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Same contract as the other payload-free classes: False for Nothing, False for a matching
    ''' instance, and an InvalidCastException for any other ICopyable type.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Content_Telegram_Error = CType(POrigin, Content_Telegram_Error)

        End If
        Return Res
    End Function

    ''' <summary>
    ''' The opening and closing brackets are guarded by the same flag, so the output is always
    ''' balanced: either both are appended or neither is.
    ''' </summary>
    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 86.
''' </summary>
<Serializable()> _
Friend Class Data_Update_Finished
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 86

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Data_Update_Finished.Id, Nothing)
    End Sub

    ''' <summary>
    ''' Fixed studio identifier for this class; GetMessageName below supplies the readable
    ''' counterpart.
    ''' </summary>
    Public Overrides Function GetStudioId() As String
      Return "dd962973-cc90-400f-9edc-7ceefed78120"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Data_Update_Finished"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Data_Update_Finished.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Res is never assigned inside the If block, so the function can only return False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Data_Update_Finished = CType(POrigin, Data_Update_Finished)

        End If
        Return Res
    End Function

    ''' <summary>
    ''' Adds only the bracket pair when containment is requested; there is no field text to place
    ''' between them.
    ''' </summary>
    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 87. It has the same shape as Data_Update_Finished but a
''' different Id and studio identifier, so the two stay distinguishable.
''' </summary>
<Serializable()> _
Friend Class Data_Update_Stop
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 87

    ''' <summary>
    ''' Builds the event with no sender; use the Sndr overload when the originator must travel with
    ''' the message.
    ''' </summary>
    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Data_Update_Stop.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "76761c6f-e7a3-49a0-9f26-bd3163f578f7"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Data_Update_Stop"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Data_Update_Stop.Id, Sndr)
    End Sub

    ''' <summary>
    ''' The cast doubles as a type check: a Data_Update_Finished passed here throws, even though
    ''' both classes carry no data.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Data_Update_Stop = CType(POrigin, Data_Update_Stop)

        End If
        Return Res
    End Function

    ''' <summary>
    ''' ShowContainment False leaves Txt exactly as passed in, which lets a caller embed this event
    ''' in a longer text without extra characters.
    ''' </summary>
    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free event with Id 88, classed as ERROR_MSG.
''' </summary>
<Serializable()> _
Friend Class Disconnection_requested
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 88

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Disconnection_requested.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "20be1435-e633-4871-9c3e-f0c03ccad159"
    End Function

    Public Overrides Function GetMessageName() As String
      ' Uses a space in "Disconnection requested" and keeps the lowercase "r" of the class name.
      Return "Internal subsystem events.Disconnection requested"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      ' Second of the three ERROR_MSG events in this namespace.
      Return SMMessageType.ERROR_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Disconnection_requested.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Nothing to transfer, so the result is False regardless of the origin's state.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Disconnection_requested = CType(POrigin, Disconnection_requested)

        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 89.
''' </summary>
<Serializable()> _
Friend Class EST_Ready_For_Maintenance
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 89

    ''' <summary>
    ''' Sender is Nothing here; the base receives the same Id as with the Sndr overload.
    ''' </summary>
    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.EST_Ready_For_Maintenance.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "a5077d3a-c33b-4edc-9a47-6dba0a628c1d"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.EST_Ready_For_Maintenance"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.EST_Ready_For_Maintenance.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Copying between two instances of this class leaves both unchanged and returns False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As EST_Ready_For_Maintenance = CType(POrigin, EST_Ready_For_Maintenance)

        End If
        Return Res
    End Function

    ''' <summary>
    ''' Output for an empty Txt with containment requested is exactly "()".
    ''' </summary>
    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free event with Id 90 and the third of the ERROR_MSG kinds here.
''' </summary>
<Serializable()> _
Friend Class Formal_Telegram_Error_Detected
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 90

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Formal_Telegram_Error_Detected.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "2f6d2e4d-f880-4e85-8f4b-f88a941895cd"
    End Function

    Public Overrides Function GetMessageName() As String
      ' Spaces replace the underscores of the class name in this display string.
      Return "Internal subsystem events.Formal Telegram Error Detected"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      ' ERROR_MSG, like Content_Telegram_Error and Disconnection_requested.
      Return SMMessageType.ERROR_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Formal_Telegram_Error_Detected.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Follows the shared payload-free pattern: the cast is checked, but no field comparison can
    ''' set Res.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Formal_Telegram_Error_Detected = CType(POrigin, Formal_Telegram_Error_Detected)

        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 91.
''' </summary>
<Serializable()> _
Friend Class MDM_Commanded_Maintenance
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Id 91 sits between Formal_Telegram_Error_Detected (90) and MDM_Triggered_Reset (92) in the
    ''' sequence.
    ''' </summary>
    Public Const Id As Integer = 91

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.MDM_Commanded_Maintenance.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "b39ed89f-6e22-453c-af7f-99c05a8e0f3d"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.MDM_Commanded_Maintenance"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.MDM_Commanded_Maintenance.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Always False; an origin of the wrong class throws instead of returning.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As MDM_Commanded_Maintenance = CType(POrigin, MDM_Commanded_Maintenance)

        End If
        Return Res
    End Function

    ''' <summary>
    ''' Appends the bracket pair or nothing; no separator comma is ever written by this class.
    ''' </summary>
    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 92.
''' </summary>
<Serializable()> _
Friend Class MDM_Triggered_Reset
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 92

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.MDM_Triggered_Reset.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "b51552ea-b226-40f2-849a-33886fcd4d94"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.MDM_Triggered_Reset"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    ''' <summary>
    ''' Sndr is stored only through the base constructor; this class keeps no copy of its own.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.MDM_Triggered_Reset.Id, Sndr)
    End Sub

    ''' <summary>
    ''' There are no fields to compare, so a True result is impossible here.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As MDM_Triggered_Reset = CType(POrigin, MDM_Triggered_Reset)

        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 93.
''' </summary>
<Serializable()> _
Friend Class Msg_Initialisation_Completed
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 93

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_Initialisation_Completed.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "2bb5640a-ca59-4836-a584-03f6392104c1"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Msg_Initialisation_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_Initialisation_Completed.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False for Nothing and for any Msg_Initialisation_Completed, since no fields exist to
    ''' differ.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Msg_Initialisation_Completed = CType(POrigin, Msg_Initialisation_Completed)

        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 94. Msg_PDI_Not_Available (95) is a separate class and
''' carries no flag of its own, so availability is expressed by which class is sent.
''' </summary>
<Serializable()> _
Friend Class Msg_PDI_Available
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 94

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_PDI_Available.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "f7d3ddcd-b556-4619-ab43-ccf8f025f697"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Msg_PDI_Available"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_PDI_Available.Id, Sndr)
    End Sub

    ''' <summary>
    ''' A Msg_PDI_Not_Available origin is a different class and makes CType throw.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Msg_PDI_Available = CType(POrigin, Msg_PDI_Available)

        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 95, the counterpart class to Msg_PDI_Available.
''' </summary>
<Serializable()> _
Friend Class Msg_PDI_Not_Available
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 95

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_PDI_Not_Available.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "e527c1fd-9336-45c6-974e-b341e1937039"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Msg_PDI_Not_Available"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_PDI_Not_Available.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Msg_PDI_Not_Available = CType(POrigin, Msg_PDI_Not_Available)

        End If
        Return Res
    End Function

    ''' <summary>
    ''' "(" then ")" when containment is on, for example "X" becomes "X()"; otherwise Txt is
    ''' unchanged.
    ''' </summary>
    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Carries three string fields. Unlike the payload-free classes it has no parameterless
''' constructor, so it is built either with all three values (no sender) or with only a sender,
''' which leaves the fields at Nothing.
''' </summary>
<Serializable()> _
Friend Class Msg_PDI_Version_Check
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Public, with no validation: any string, including Nothing, is accepted, and ToText writes it
    ''' first.
    ''' </summary>
    Public Result As String
    ''' <summary>
    ''' Compared and copied in Copy exactly like Result, and written second by ToText.
    ''' </summary>
    Public ChecksumData As String
    ''' <summary>
    ''' Written last by ToText, after a separating comma.
    ''' </summary>
    Public PDIVersion As String
    Public Const Id As Integer = 96

    ''' <summary>
    ''' Field constructor passes Nothing as the sender. Its three-argument signature cannot be
    ''' confused with the one-argument Object overload.
    ''' </summary>
    Public Sub New(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_PDI_Version_Check.Id, Nothing)

        ' Me is required because the parameters have the same names as the fields and would
        ' otherwise hide them.
        Me.Result = Result
        Me.ChecksumData = ChecksumData
        Me.PDIVersion = PDIVersion
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "10c840e9-6d03-4c2f-96fb-53a45c06aeec"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Msg_PDI_Version_Check"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    ''' <summary>
    ''' With only a sender, Result, ChecksumData and PDIVersion all stay Nothing until set directly
    ''' or through Copy.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_PDI_Version_Check.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Overwrites each field that differs from POrigin and returns True if at least one changed.
    ''' For example, if this holds ("OK","A1","2") and the origin holds ("OK","B7","2"), only
    ''' ChecksumData is overwritten and the result is True. An identical origin returns False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Msg_PDI_Version_Check = CType(POrigin, Msg_PDI_Version_Check)

            ' VB string comparison treats Nothing and "" as equal, so a Nothing field is not
            ' replaced by "" and that pair does not set Res.
            If Me.Result <> MyRef.Result Then
                Me.Result = MyRef.Result
                Res = True
            End If
            ' Each field is checked on its own; Res only moves from False to True and is never
            ' reset within the call.
            If Me.ChecksumData <> MyRef.ChecksumData Then
                Me.ChecksumData = MyRef.ChecksumData
                Res = True
            End If
            If Me.PDIVersion <> MyRef.PDIVersion Then
                Me.PDIVersion = MyRef.PDIVersion
                Res = True
            End If
        End If
        Return Res
    End Function

    ''' <summary>
    ''' Writes the fields in declaration order, each formatted by SySimFWK.ODataUtils.ToText with
    ''' containment off.
    ''' </summary>
    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        ' Skips the separator when Txt is empty or has just been opened with "(", so the first
        ' field gets no leading comma. For example, with Txt = "" and ShowContainment True: "(" is
        ' added, no comma, Result is written, then a comma precedes ChecksumData and another
        ' precedes PDIVersion, then ")" closes.
        If Txt = "" = False AndAlso Txt.EndsWith("(") = False Then
            Txt = Txt + ","
        End If
        SySimFWK.ODataUtils.ToText(Me.Result, Txt, False)
        ' If a field adds no text, Txt still ends as before this check, so the next field is
        ' separated or not on the same basis as the previous one.
        If Txt = "" = False AndAlso Txt.EndsWith("(") = False Then
            Txt = Txt + ","
        End If
        SySimFWK.ODataUtils.ToText(Me.ChecksumData, Txt, False)
        ' When Txt arrives as "X" with ShowContainment False, the first guard already added a
        ' comma, so the three fields continue a list the caller began, as in "X," followed by the
        ' fields.
        If Txt = "" = False AndAlso Txt.EndsWith("(") = False Then
            Txt = Txt + ","
        End If
        SySimFWK.ODataUtils.ToText(Me.PDIVersion, Txt, False)
        ' The closing bracket is added only when the opening one was, so the output stays
        ' balanced.
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Carries a single Simulation_Package.ResetReason value reported with the reset.
''' </summary>
<Serializable()> _
Friend Class Msg_Reset_PDI
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Enumeration field; Copy compares it by value and ToText hands it to ODataUtils.
    ''' </summary>
    Public ReportedResetReason As Simulation_Package.ResetReason
    Public Const Id As Integer = 97

    ''' <summary>
    ''' A call passing a ResetReason value binds to this overload rather than the Object sender
    ''' overload, because the enum parameter is the more specific match. The sender is Nothing here.
    ''' </summary>
    Public Sub New(ByVal ReportedResetReason As Simulation_Package.ResetReason)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_Reset_PDI.Id, Nothing)

        Me.ReportedResetReason = ReportedResetReason
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "6a95b9a6-50df-459c-b8d2-ae8ff489713e"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Msg_Reset_PDI"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    ''' <summary>
    ''' Through this overload, ReportedResetReason keeps the default value of its enum type.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_Reset_PDI.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns True only when the origin's reason differs; copying from an instance with the same
    ''' reason leaves this one untouched and returns False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Msg_Reset_PDI = CType(POrigin, Msg_Reset_PDI)

            If Me.ReportedResetReason <> MyRef.ReportedResetReason Then
                Me.ReportedResetReason = MyRef.ReportedResetReason
                Res = True
            End If
        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        ' With an empty Txt and ShowContainment True the result is "(" plus the reason's text plus
        ' ")". The comma is added only when the caller's Txt already ends in something other than
        ' "(".
        If Txt = "" = False AndAlso Txt.EndsWith("(") = False Then
            Txt = Txt + ","
        End If
        SySimFWK.ODataUtils.ToText(Me.ReportedResetReason, Txt, False)
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 98.
''' </summary>
<Serializable()> _
Friend Class Msg_Start_Initialisation
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 98

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_Start_Initialisation.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "9880750c-21e7-4174-839e-84a065047e8f"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Msg_Start_Initialisation"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_Start_Initialisation.Id, Sndr)
    End Sub

    ''' <summary>
    ''' No fields means no change to report: False on every non-throwing path.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Msg_Start_Initialisation = CType(POrigin, Msg_Start_Initialisation)

        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 99, the unsuffixed member of the Msg_Status_Report_Completed
''' group.
''' </summary>
<Serializable()> _
Friend Class Msg_Status_Report_Completed
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 99

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_Status_Report_Completed.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "842557fc-85b8-4062-8267-f3631add9188"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Msg_Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_Status_Report_Completed.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Instances of the _Prim or _Sec variants are different classes and make this cast throw.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Msg_Status_Report_Completed = CType(POrigin, Msg_Status_Report_Completed)

        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 100. Despite the similar name it is a separate class from
''' Prim_Status_Report_Completed (Id 107), with its own studio identifier.
''' </summary>
<Serializable()> _
Friend Class Msg_Status_Report_Completed_Prim
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 100

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_Status_Report_Completed_Prim.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "f4d3741a-1b7a-4361-acc9-35240f78358f"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Msg_Status_Report_Completed_Prim"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_Status_Report_Completed_Prim.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False; the cast only confirms that the origin is this exact variant.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Msg_Status_Report_Completed_Prim = CType(POrigin, Msg_Status_Report_Completed_Prim)

        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 101, the _Sec counterpart of Id 100.
''' </summary>
<Serializable()> _
Friend Class Msg_Status_Report_Completed_Sec
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 101

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_Status_Report_Completed_Sec.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "8c9954e5-b247-49e8-af2b-0555030319e6"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Msg_Status_Report_Completed_Sec"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Msg_Status_Report_Completed_Sec.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Msg_Status_Report_Completed_Sec = CType(POrigin, Msg_Status_Report_Completed_Sec)

        End If
        Return Res
    End Function

    ''' <summary>
    ''' Emits only "()" or nothing, like the other status-report variants.
    ''' </summary>
    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 102. Readiness is signalled by which class is sent; no
''' boolean field exists.
''' </summary>
<Serializable()> _
Friend Class NotReady_For_PDI_Connection
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 102

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.NotReady_For_PDI_Connection.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "d311257e-4b59-44c9-ab48-6b3d9e0f87ea"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.NotReady_For_PDI_Connection"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.NotReady_For_PDI_Connection.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Always False; nothing is copied.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As NotReady_For_PDI_Connection = CType(POrigin, NotReady_For_PDI_Connection)

        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 103.
''' </summary>
<Serializable()> _
Friend Class PDI_Connection_Closed
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 103

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.PDI_Connection_Closed.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "24ced0b6-9cf2-42fb-85e3-fbf7917b3dec"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.PDI_Connection_Closed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.PDI_Connection_Closed.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Because Res is never set to True, callers cannot use the return value to detect a changed
    ''' close event.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As PDI_Connection_Closed = CType(POrigin, PDI_Connection_Closed)

        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 104.
''' </summary>
<Serializable()> _
Friend Class PDI_Connection_Established
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 104

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.PDI_Connection_Established.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "04df990a-6eba-4e23-a57b-5eab14676c39"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.PDI_Connection_Established"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.PDI_Connection_Established.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Casting a PDI_Connection_Closed or PDI_Connection_Started origin here throws, since each is
    ''' its own class.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As PDI_Connection_Established = CType(POrigin, PDI_Connection_Established)

        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 105.
''' </summary>
<Serializable()> _
Friend Class PDI_Connection_Started
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 105

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.PDI_Connection_Started.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "96694ad1-1380-43ff-9c39-016a73b841f3"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.PDI_Connection_Started"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.PDI_Connection_Started.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As PDI_Connection_Started = CType(POrigin, PDI_Connection_Started)

        End If
        Return Res
    End Function

    ''' <summary>
    ''' Containment on gives "()", off gives no change. There are no fields, so no comma logic is
    ''' needed.
    ''' </summary>
    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 106. Cd_Release_PDI_for_Maintenance (84) is a different
''' class with a different Id.
''' </summary>
<Serializable()> _
Friend Class PDI_Released_For_Maintenance
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 106

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.PDI_Released_For_Maintenance.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
      Return "2b8501ee-7c09-41c7-950f-3e6a1ff2a718"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.PDI_Released_For_Maintenance"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.PDI_Released_For_Maintenance.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Same fixed False result as the other payload-free events.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As PDI_Released_For_Maintenance = CType(POrigin, PDI_Released_For_Maintenance)

        End If
        Return Res
    End Function

    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free DATA_MSG event with Id 107, the highest Id in this namespace.
''' </summary>
<Serializable()> _
Friend Class Prim_Status_Report_Completed
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Const Id As Integer = 107

    Public Sub New()
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Prim_Status_Report_Completed.Id, Nothing)
    End Sub

    ''' <summary>
    ''' Studio identifier distinct from that of Msg_Status_Report_Completed_Prim, despite the
    ''' similar name.
    ''' </summary>
    Public Overrides Function GetStudioId() As String
      Return "3fc4aca1-441b-4d01-81d5-2e1a7dca9b54"
    End Function

    Public Overrides Function GetMessageName() As String
      Return "Internal subsystem events.Prim_Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.DATA_MSG
    End Function


    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Collection_of_signal_events.Internal_subsystem_events.Prim_Status_Report_Completed.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False for Nothing and for any Prim_Status_Report_Completed; any other ICopyable
    ''' makes CType throw.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean = False

        If POrigin Is Nothing = False Then
            Dim MyRef As Prim_Status_Report_Completed = CType(POrigin, Prim_Status_Report_Completed)

        End If
        Return Res
    End Function

    ''' <summary>
    ''' Appends "()" when ShowContainment is True; otherwise Txt is left exactly as received.
    ''' </summary>
    Public Overridable Shadows Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment = True Then
            Txt = Txt + "("
        End If
        If ShowContainment = True Then
            Txt = Txt + ")"
        End If
    End Sub
End Class
End Namespace

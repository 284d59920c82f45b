' Defines the event messages used by the NEW_LS components and by the internal subsystem events,
' each a class that passes a fixed numeric Id, and a sender when one is given, to the
' SMEventMessage base. Every class follows one pattern. Its constructors feed the Id to the base,
' and three overrides return a fixed identifier string, a display name and a message kind. Copy
' pulls field values from another instance of the same class and reports whether any of them
' changed, and ToText appends the payload to a string the caller owns. Most classes carry no
' payload, so their Copy only checks the argument and their ToText writes at most a pair of
' brackets. EST_Ready_For_Maintenance and Cd_PDI_Version_Check are each declared in both
' namespaces with different Ids, so code outside these namespaces must qualify the name to get the
' intended type.
Imports SySimFWK
Imports SMSupport
Namespace NEW_LS_Components
''' <summary>
''' This file contains definitions of Payload Data Interface message classes
''' used by the NEW_LS Subsystem Components of the SubS_IO_SR
''' application.
''' </summary>
<Serializable()> Friend Class EST_Ready_For_Maintenance
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    ''' <summary>
    ''' Id of this NEW_LS message. Both constructors pass the literal 79 to the base rather than
    ''' this constant, so the constant and the literals must change together, or the declared Id and
    ''' the Id the base receives will differ.
    ''' </summary>
    Public Const Id As Integer = 79
    ''' <summary>
    ''' Builds the message with no sender: the base receives Nothing where the sender object would
    ''' go.
    ''' </summary>
    Public Sub New()
        MyBase.New(79, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        ' Fixed identifier string for this class. It differs from the one returned by the
        ' same-named class in Internal_subsystem_events, so the two types can be told apart by it
        ' even though their class names match.
        Return "dd9a0c5d-58f3-4355-8a11-22d041169de2"
    End Function
    Public Overrides Function GetMessageName() As String
        ' The display name starts with "NEW LS Components." written with spaces, not with the
        ' underscores of the namespace, so any lookup by name must use this spelling.
        Return "NEW LS Components.EST_Ready_For_Maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        ' Every class in this namespace returns Msg_Suicidal; only three of the internal events
        ' return Msg_Reporting.
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        ' Same as the parameterless constructor, except that Sndr goes to the base together with
        ' Id 79.
        MyBase.New(79, Sndr)
    End Sub
    ''' <summary>
    ''' There are no fields to copy, so the method returns False whenever it returns. A Nothing
    ''' argument returns at once. Any other argument is cast to this class, and the cast throws
    ''' InvalidCastException if a different ICopyable message type is passed.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As EST_Ready_For_Maintenance = CType(POrigin, EST_Ready_For_Maintenance)
        ' End Tag: copy-local

        Return RetVal
    End Function
    ''' <summary>
    ''' With no payload, ShowContainment True appends "()" (for example, Txt "A" becomes "A()"), and
    ''' False leaves Txt unchanged.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free NEW_LS event with Id 80, built exactly like EST_Ready_For_Maintenance above.
''' </summary>
<Serializable()> Friend Class PDI_Connection_Started
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    ''' <summary>
    ''' Must stay equal to the literal 80 that both constructors pass to the base.
    ''' </summary>
    Public Const Id As Integer = 80
    Public Sub New()
        MyBase.New(80, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "f9c3330c-5b9a-46fc-b4d3-866c48edbe02"
    End Function
    Public Overrides Function GetMessageName() As String
        ' Uses the same spaced "NEW LS Components." prefix as the other names in this namespace.
        Return "NEW LS Components.PDI_Connection_Started"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        ' Sender constructor; the Id is the same 80, so a message built either way carries the
        ' same Id.
        MyBase.New(80, Sndr)
    End Sub
    ''' <summary>
    ''' Returns False whenever it returns; the cast below still rejects an argument of another
    ''' message type with InvalidCastException.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As PDI_Connection_Started = CType(POrigin, PDI_Connection_Started)
        ' End Tag: copy-local

        Return RetVal
    End Function
    ''' <summary>
    ''' Only the optional brackets are written, because this message has no fields.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' NEW_LS message with Id 81 that carries one PDI_Version string. A class of the same name with Id
''' 9 exists in Internal_subsystem_events.
''' </summary>
<Serializable()> Friend Class Cd_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 81
    ''' <summary>
    ''' Payload constructor: the sender is Nothing and PDI_Version is stored. A String argument
    ''' matches this overload better than the Object one, so New("x") or New(Nothing) sets the
    ''' version, not the sender. A string sender must be passed typed as Object to reach the sender
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal PDI_Version As String)
        MyBase.New(81, Nothing)
        Me.PDI_Version = PDI_Version
    End Sub
    ''' <summary>
    ''' The only payload field. It is public and mutable, written by the payload constructor and by
    ''' Copy, and read by ToText. It stays Nothing when the sender constructor is used.
    ''' </summary>
    Public PDI_Version As String
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Cd_PDI_Version_Check"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        ' The sender constructor leaves PDI_Version as Nothing.
        MyBase.New(81, Sndr)
    End Sub
    ''' <summary>
    ''' Copies PDI_Version from POrigin and returns True only if the stored value changed, so the
    ''' caller can tell whether this instance was updated. VB string comparison treats Nothing and
    ''' "" as equal, so copying "" over Nothing, or the reverse, writes nothing and returns False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Nothing was already handled above, so this cast either succeeds or throws
        ' InvalidCastException for another message type.
        Dim ValueType As Cd_PDI_Version_Check = CType(POrigin, Cd_PDI_Version_Check)

        ' Example: Me holds "1.0" and POrigin holds "1.1", so the field becomes "1.1" and True is
        ' returned. Equal values return False and write nothing.
        If Me.PDI_Version <> ValueType.PDI_Version Then
            Me.PDI_Version = ValueType.PDI_Version
            RetVal = True
        End If

        Return RetVal
    End Function
    ''' <summary>
    ''' Appends PDI_Version to whatever Txt already holds, separated from it by a comma and
    ''' optionally wrapped in brackets; ODataUtils.ToText produces the text of the value.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If


        ' A comma is added only when Txt is non-empty and does not end with an opening bracket.
        ' Example: Txt "" with ShowContainment True becomes "(" and gets no comma, while Txt "X"
        ' with ShowContainment False gets "X," before the value.
        If Txt <> "" AndAlso Txt.EndsWith("(") = False Then
            Txt += ","
        End If
        ODataUtils.ToText(Me.PDI_Version, Txt, False)

        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

End Namespace
Namespace Generic_Functions
Namespace Internal_subsystem_events

''' <summary>
''' First of the internal subsystem events, whose Ids run without gaps from 7 to 26 in this
''' namespace. This one carries no payload and has Id 7.
''' </summary>
<Serializable()> Friend Class Cd_Close_PDI
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    ''' <summary>
    ''' Must match the literal 7 that both constructors pass to the base.
    ''' </summary>
    Public Const Id As Integer = 7
    Public Sub New()
        MyBase.New(7, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "679a6a80-bf6c-4128-8040-66391633d8d1"
    End Function
    Public Overrides Function GetMessageName() As String
        ' Every name in this namespace starts with "Internal subsystem events." written with
        ' spaces.
        Return "Internal subsystem events.Cd_Close_PDI"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(7, Sndr)
    End Sub
    ''' <summary>
    ''' Same shape as the other payload-free Copy methods: False for Nothing, InvalidCastException
    ''' for a different message type, and otherwise False because nothing is copied.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Cd_Close_PDI = CType(POrigin, Cd_Close_PDI)
        ' End Tag: copy-local

        Return RetVal
    End Function
    ''' <summary>
    ''' Appends "()" only when ShowContainment is True.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 8.
''' </summary>
<Serializable()> Friend Class Cd_Initialisation_Request
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    ''' <summary>
    ''' Kept equal to the literal 8 used by both constructors.
    ''' </summary>
    Public Const Id As Integer = 8
    Public Sub New()
        MyBase.New(8, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "ba56b09f-438d-4fc1-ad6d-db3c482e50e6"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Cd_Initialisation_Request"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(8, Sndr)
    End Sub
    ''' <summary>
    ''' Returns False whenever it returns; its only effect is the type check made by the cast.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Cd_Initialisation_Request = CType(POrigin, Cd_Initialisation_Request)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Internal counterpart of the NEW_LS Cd_PDI_Version_Check, with the same single PDI_Version field
''' and the same Copy and ToText logic. It has Id 9, its own identifier string and an "Internal
''' subsystem events." name. Inside this namespace the bare class name resolves to this class.
''' </summary>
<Serializable()> Friend Class Cd_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 9
    ''' <summary>
    ''' A single String or Nothing argument binds to this overload, not to the Object one, so the
    ''' sender stays Nothing.
    ''' </summary>
    Public Sub New(ByVal PDI_Version As String)
        MyBase.New(9, Nothing)
        Me.PDI_Version = PDI_Version
    End Sub
    ''' <summary>
    ''' Public, mutable, and Nothing until set by the payload constructor or by Copy.
    ''' </summary>
    Public PDI_Version As String
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "9d0b6912-ce1a-4efb-9390-f84b4fd1ce83"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Cd_PDI_Version_Check"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(9, Sndr)
    End Sub
    ''' <summary>
    ''' Returns True only when PDI_Version actually changed. Nothing and "" count as equal here, as
    ''' they do in the NEW_LS version.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        Dim ValueType As Cd_PDI_Version_Check = CType(POrigin, Cd_PDI_Version_Check)

        If Me.PDI_Version <> ValueType.PDI_Version Then
            Me.PDI_Version = ValueType.PDI_Version
            RetVal = True
        End If

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If


        ' Example: with ShowContainment True, Txt already ends with "(", so the value follows the
        ' bracket directly and no comma is added.
        If Txt <> "" AndAlso Txt.EndsWith("(") = False Then
            Txt += ","
        End If
        ODataUtils.ToText(Me.PDI_Version, Txt, False)

        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 10.
''' </summary>
<Serializable()> Friend Class Cd_Release_PDI_for_Maintenance
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 10
    Public Sub New()
        MyBase.New(10, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "7e00eff7-aecc-46c7-8578-8436a6d6dbdb"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Cd_Release_PDI_for_Maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(10, Sndr)
    End Sub
    ''' <summary>
    ''' Returns False whenever it returns, whatever instance of this class is passed.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Cd_Release_PDI_for_Maintenance = CType(POrigin, Cd_Release_PDI_for_Maintenance)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 11. It is one of the three classes here whose display name
''' uses spaces instead of underscores and whose kind is Msg_Reporting.
''' </summary>
<Serializable()> Friend Class Content_Telegram_Error
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 11
    Public Sub New()
        MyBase.New(11, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "c90aa269-155e-4246-8fea-40ddb54ef496"
    End Function
    Public Overrides Function GetMessageName() As String
        ' The name "Content Telegram Error" is not spelled like the class name, so matching by
        ' name must use this spaced text.
        Return "Internal subsystem events.Content Telegram Error"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        ' Returns Msg_Reporting rather than Msg_Suicidal. The only other classes here that do so
        ' are Disconnection_requested and Formal_Telegram_Error_Detected.
        Return SMMessageType.Msg_Reporting
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(11, Sndr)
    End Sub
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Content_Telegram_Error = CType(POrigin, Content_Telegram_Error)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 12.
''' </summary>
<Serializable()> Friend Class Data_Update_Finished
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 12
    Public Sub New()
        MyBase.New(12, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "dd962973-cc90-400f-9edc-7ceefed78120"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Data_Update_Finished"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(12, Sndr)
    End Sub
    ''' <summary>
    ''' Returns False whenever it returns; a mismatched argument type throws during the cast
    ''' instead.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Data_Update_Finished = CType(POrigin, Data_Update_Finished)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 13; its Id follows Data_Update_Finished.
''' </summary>
<Serializable()> Friend Class Data_Update_Stop
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 13
    Public Sub New()
        MyBase.New(13, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "76761c6f-e7a3-49a0-9f26-bd3163f578f7"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Data_Update_Stop"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(13, Sndr)
    End Sub
    ''' <summary>
    ''' Returns False whenever it returns; a mismatched argument type throws during the cast
    ''' instead.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Data_Update_Stop = CType(POrigin, Data_Update_Stop)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 14. Its display name "Disconnection requested" uses a space
''' where the class name has an underscore.
''' </summary>
<Serializable()> Friend Class Disconnection_requested
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 14
    Public Sub New()
        MyBase.New(14, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "20be1435-e633-4871-9c3e-f0c03ccad159"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Disconnection requested"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        ' One of the three Msg_Reporting kinds in this file.
        Return SMMessageType.Msg_Reporting
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(14, Sndr)
    End Sub
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Disconnection_requested = CType(POrigin, Disconnection_requested)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Internal counterpart of the NEW_LS EST_Ready_For_Maintenance (Id 79). This one has Id 15 and its
''' own identifier string, and the bare name in this namespace resolves to it.
''' </summary>
<Serializable()> Friend Class EST_Ready_For_Maintenance
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 15
    Public Sub New()
        MyBase.New(15, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "a5077d3a-c33b-4edc-9a47-6dba0a628c1d"
    End Function
    Public Overrides Function GetMessageName() As String
        ' Same trailing name as the NEW_LS counterpart; only the prefix tells the two names apart.
        Return "Internal subsystem events.EST_Ready_For_Maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(15, Sndr)
    End Sub
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As EST_Ready_For_Maintenance = CType(POrigin, EST_Ready_For_Maintenance)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 16, whose kind is Msg_Reporting.
''' </summary>
<Serializable()> Friend Class Formal_Telegram_Error_Detected
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 16
    Public Sub New()
        MyBase.New(16, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "2f6d2e4d-f880-4e85-8f4b-f88a941895cd"
    End Function
    Public Overrides Function GetMessageName() As String
        ' Spaced display name "Formal Telegram Error Detected", which is not spelled like the
        ' class name.
        Return "Internal subsystem events.Formal Telegram Error Detected"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Reporting
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(16, Sndr)
    End Sub
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Formal_Telegram_Error_Detected = CType(POrigin, Formal_Telegram_Error_Detected)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 17.
''' </summary>
<Serializable()> Friend Class MDM_Commanded_Maintenance
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 17
    Public Sub New()
        MyBase.New(17, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "b39ed89f-6e22-453c-af7f-99c05a8e0f3d"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.MDM_Commanded_Maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(17, Sndr)
    End Sub
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As MDM_Commanded_Maintenance = CType(POrigin, MDM_Commanded_Maintenance)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 18.
''' </summary>
<Serializable()> Friend Class MDM_Triggered_Reset
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 18
    Public Sub New()
        MyBase.New(18, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "b51552ea-b226-40f2-849a-33886fcd4d94"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.MDM_Triggered_Reset"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(18, Sndr)
    End Sub
    ''' <summary>
    ''' Returns False whenever it returns, like every payload-free Copy in this file.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As MDM_Triggered_Reset = CType(POrigin, MDM_Triggered_Reset)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 19.
''' </summary>
<Serializable()> Friend Class Msg_Initialisation_Completed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 19
    Public Sub New()
        MyBase.New(19, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "2bb5640a-ca59-4836-a584-03f6392104c1"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Initialisation_Completed"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(19, Sndr)
    End Sub
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Msg_Initialisation_Completed = CType(POrigin, Msg_Initialisation_Completed)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 20; Msg_PDI_Not_Available follows it with Id 21.
''' </summary>
<Serializable()> Friend Class Msg_PDI_Available
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 20
    Public Sub New()
        MyBase.New(20, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "f7d3ddcd-b556-4619-ab43-ccf8f025f697"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_PDI_Available"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(20, Sndr)
    End Sub
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Msg_PDI_Available = CType(POrigin, Msg_PDI_Available)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 21.
''' </summary>
<Serializable()> Friend Class Msg_PDI_Not_Available
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 21
    Public Sub New()
        MyBase.New(21, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "e527c1fd-9336-45c6-974e-b341e1937039"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_PDI_Not_Available"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(21, Sndr)
    End Sub
    ''' <summary>
    ''' Returns False whenever it returns; only the cast can fail.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Msg_PDI_Not_Available = CType(POrigin, Msg_PDI_Not_Available)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Internal event with Id 22 that carries three strings: Result, ChecksumData and PDIVersion.
''' </summary>
<Serializable()> Friend Class Msg_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 22
    ''' <summary>
    ''' Stores the three values in the order Result, ChecksumData, PDIVersion with no sender. Copy
    ''' and ToText handle the fields in the same order.
    ''' </summary>
    Public Sub New(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
        MyBase.New(22, Nothing)
        Me.Result = Result
        Me.ChecksumData = ChecksumData
        Me.PDIVersion = PDIVersion
    End Sub
    ''' <summary>
    ''' The three payload fields are public and mutable, and all stay Nothing when the sender
    ''' constructor is used.
    ''' </summary>
    Public Result As String
    Public ChecksumData As String
    Public PDIVersion As String
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "10c840e9-6d03-4c2f-96fb-53a45c06aeec"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_PDI_Version_Check"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(22, Sndr)
    End Sub
    ''' <summary>
    ''' Compares each field on its own and copies only those that differ. RetVal becomes True if any
    ''' one field changed, so a partial update still returns True: if only ChecksumData differs, it
    ''' is copied and the other two fields are not written.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        Dim ValueType As Msg_PDI_Version_Check = CType(POrigin, Msg_PDI_Version_Check)

        ' As with the other string fields, Nothing and "" compare as equal here, so neither
        ' replaces the other.
        If Me.Result <> ValueType.Result Then
            Me.Result = ValueType.Result
            RetVal = True
        End If

        If Me.ChecksumData <> ValueType.ChecksumData Then
            Me.ChecksumData = ValueType.ChecksumData
            RetVal = True
        End If

        If Me.PDIVersion <> ValueType.PDIVersion Then
            Me.PDIVersion = ValueType.PDIVersion
            RetVal = True
        End If

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If


        ' For the first field, the check lets Result follow an opening bracket, or start an empty
        ' Txt, without a separator.
        If Txt <> "" AndAlso Txt.EndsWith("(") = False Then
            Txt += ","
        End If
        ODataUtils.ToText(Me.Result, Txt, False)


        ' Example with ShowContainment True on an empty Txt: "(", then the Result text, then ",",
        ' the ChecksumData text, ",", the PDIVersion text and ")". This holds provided each value
        ' adds some text.
        If Txt <> "" AndAlso Txt.EndsWith("(") = False Then
            Txt += ","
        End If
        ODataUtils.ToText(Me.ChecksumData, Txt, False)


        If Txt <> "" AndAlso Txt.EndsWith("(") = False Then
            Txt += ","
        End If
        ODataUtils.ToText(Me.PDIVersion, Txt, False)

        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Internal event with Id 23 that carries one ReportedResetReason, whose type comes from the
''' NEW_LS_Components namespace.
''' </summary>
<Serializable()> Friend Class Msg_Reset_PDI
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 23
    ''' <summary>
    ''' Stores the reason with no sender. The sender constructor instead leaves the field at its
    ''' type's default value.
    ''' </summary>
    Public Sub New(ByVal ReportedResetReason As NEW_LS_Components.ResetReason)
        MyBase.New(23, Nothing)
        Me.ReportedResetReason = ReportedResetReason
    End Sub
    ''' <summary>
    ''' Its type comes from NEW_LS_Components, so this internal event depends on that namespace.
    ''' </summary>
    Public ReportedResetReason As NEW_LS_Components.ResetReason
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "6a95b9a6-50df-459c-b8d2-ae8ff489713e"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Reset_PDI"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(23, Sndr)
    End Sub
    ''' <summary>
    ''' Copies the reason from POrigin and returns True if it differed. A Nothing argument returns
    ''' False, and another message type throws during the cast.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        Dim ValueType As Msg_Reset_PDI = CType(POrigin, Msg_Reset_PDI)

        ' The difference test is written as (a = b) = False, using the = operator of ResetReason;
        ' equal values return False and write nothing.
        If (Me.ReportedResetReason = ValueType.ReportedResetReason) = False Then
            Me.ReportedResetReason = ValueType.ReportedResetReason
            RetVal = True
        End If

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If


        ' The comma rule is the same as for the string fields, so the reason follows "(" directly
        ' when ShowContainment is True.
        If Txt <> "" AndAlso Txt.EndsWith("(") = False Then
            Txt += ","
        End If
        ODataUtils.ToText(Me.ReportedResetReason, Txt, False)

        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 24.
''' </summary>
<Serializable()> Friend Class Msg_Start_Initialisation
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 24
    Public Sub New()
        MyBase.New(24, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "9880750c-21e7-4174-839e-84a065047e8f"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Start_Initialisation"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(24, Sndr)
    End Sub
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Msg_Start_Initialisation = CType(POrigin, Msg_Start_Initialisation)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 25.
''' </summary>
<Serializable()> Friend Class Msg_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 25
    Public Sub New()
        MyBase.New(25, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "842557fc-85b8-4062-8267-f3631add9188"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Status_Report_Completed"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(25, Sndr)
    End Sub
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Msg_Status_Report_Completed = CType(POrigin, Msg_Status_Report_Completed)
        ' End Tag: copy-local

        Return RetVal
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

''' <summary>
''' Payload-free internal event with Id 26, the highest Id in this namespace; it shares the
''' Msg_Status_Report_Completed stem with Id 25.
''' </summary>
<Serializable()> Friend Class Msg_Status_Report_Completed_Prim
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 26
    Public Sub New()
        MyBase.New(26, Nothing)
    End Sub
    ' << Studio Specific Code >>
    Public Overrides Function GetStudioId() As String
        Return "f4d3741a-1b7a-4361-acc9-35240f78358f"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Status_Report_Completed_Prim"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Msg_Suicidal
    End Function
    ' << End of Studio Specific Code >>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(26, Sndr)
    End Sub
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin Is Nothing Then
            Return RetVal
        End If
        ' Begin Tag: copy-local
        Dim ValueType As Msg_Status_Report_Completed_Prim = CType(POrigin, Msg_Status_Report_Completed_Prim)
        ' End Tag: copy-local

        Return RetVal
    End Function
    ''' <summary>
    ''' Appends "()" when ShowContainment is True and leaves Txt unchanged otherwise.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

End Namespace
End Namespace

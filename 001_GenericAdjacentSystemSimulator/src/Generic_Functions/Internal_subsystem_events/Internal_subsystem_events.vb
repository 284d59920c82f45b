' Defines the internal event messages passed between the simulator's state machines, with one
' SMEventMessage subclass per event. Each class has a fixed integer Id, running 20 to 44 without
' repeats, plus a fixed identifier string, a display name and a message kind. A message is built
' with no sender, with an explicit sender object or, for the two events that carry data, with its
' payload values. Copy moves payload fields over from another instance of the same class and
' reports whether anything changed. ToText appends the payload to a caller's text buffer;
' payload-free events add at most an empty pair of parentheses.
Imports Generic_Adjacent_System_Simulator
Imports Generic_Functions.Generic_Adjacent_System_Simulator
Imports Generic_Functions.Generic_Adjacent_System_Simulator.PDIImplementation
Imports SySimFWK
Imports SMSupport
Imports VBSimErrorLog

Imports Generic_Functions.PDI_Generic_Operations

Namespace Global.Generic_Functions.Internal_subsystem_events
    ''' <summary>
    ''' Event with no payload, so two instances differ only in their sender. Its kind is
    ''' Q_InternalMsg, like most events in this file.
    ''' </summary>
    <Serializable()>
    Class Data_Update_Finished
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Both constructors pass this value to the base class. The Ids in this file are
        ''' consecutive and unique, so a new event needs an unused number; otherwise two events
        ''' could not be told apart by Id.
        ''' </summary>
        Public Const Id As Integer = 20

        Public Sub New()
            ' The sender is left as Nothing. Use the Sndr overload when the origin of the message
            ' must travel with it.
            MyBase.New(Id, Nothing)
        End Sub

        ''' <summary>
        ''' Returns a constant identifier string that is never computed. Each class in this file
        ''' returns a different one, so editing it changes how this message is identified.
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "dd962973-cc90-400f-9edc-7ceefed78120"
        End Function

        Public Overrides Function GetMessageName() As String
            ' The name is the group prefix "Internal subsystem events." followed by the event
            ' name. Here it matches the class name exactly.
            Return "Internal subsystem events.Data_Update_Finished"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        ''' <summary>
        ''' Overload that records the object raising the event. Apart from the sender, the result is
        ''' the same as the parameterless constructor.
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' There are no fields to transfer, so the result is always False (nothing changed). The
        ''' assignment O = POrigin is an implicit narrowing conversion: an ICopyable of another
        ''' class throws InvalidCastException, while Nothing skips straight to the False result.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Data_Update_Finished
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' With no fields, the only possible output is "()" when ShowContainment is True. For
        ''' example, Txt "A" becomes "A()"; with ShowContainment False, Txt is returned unchanged.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 21 and kind Q_InternalMsg. It is built and copied the same way as
    ''' the Id 20 event above.
    ''' </summary>
    <Serializable()>
    Class Data_Update_Stop
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' The next number after Data_Update_Finished. Keep the sequence free of duplicates when
        ''' adding events.
        ''' </summary>
        Public Const Id As Integer = 21

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        ''' <summary>
        ''' Fixed identifier string for this class, unique within the file.
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "76761c6f-e7a3-49a0-9f26-bd3163f578f7"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Data_Update_Stop"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        ''' <summary>
        ''' Stores the sender through the base constructor; no other state exists to set.
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Returns False for every input because there is nothing to copy. A POrigin of a different
        ''' class fails the implicit cast with InvalidCastException.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Data_Update_Stop
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Adds "()" only when containment is requested; an empty or existing Txt is otherwise left
        ''' alone.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 22. It is one of three events here whose kind is P_InternalMsg
    ''' rather than Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class Disconnection_requested
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 22, passed unchanged to SMEventMessage by both constructors.
        ''' </summary>
        Public Const Id As Integer = 22

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "20be1435-e633-4871-9c3e-f0c03ccad159"
        End Function

        ''' <summary>
        ''' The display name uses a space ("Disconnection requested") where the class name has an
        ''' underscore. Code that compares names must therefore use this string, not the class name.
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Disconnection requested"
        End Function

        ''' <summary>
        ''' Returns P_InternalMsg. The other two events with this kind are
        ''' Formal_Telegram_Error_Detected and Protocol_Error.
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.P_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' No payload, so the result is always False. The cast still rejects an origin of any other
        ''' class.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Disconnection_requested
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Writes nothing but the optional parentheses, because the event carries no data.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 23 and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class EST_Ready_For_Maintenance
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        Public Const Id As Integer = 23

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            ' Constant identifier string that distinguishes this class from the others in the
            ' file.
            Return "a5077d3a-c33b-4edc-9a47-6dba0a628c1d"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.EST_Ready_For_Maintenance"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        ''' <summary>
        ''' Sender-carrying variant; otherwise the same as the parameterless constructor.
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Returns False in every case; there are no fields to compare or assign.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As EST_Ready_For_Maintenance
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Empty text form: "()" with containment, nothing without it.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 24 and kind P_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class Formal_Telegram_Error_Detected
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        Public Const Id As Integer = 24

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "2f6d2e4d-f880-4e85-8f4b-f88a941895cd"
        End Function

        Public Overrides Function GetMessageName() As String
            ' The display name contains spaces ("Formal Telegram Error Detected") where the class
            ' name has underscores.
            Return "Internal subsystem events.Formal Telegram Error Detected"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            ' P_InternalMsg, shared with Disconnection_requested and Protocol_Error.
            Return SMMessageType.P_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always False. Nothing is transferred, and a foreign ICopyable throws on the implicit
        ''' cast.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Formal_Telegram_Error_Detected
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Produces only "()" when ShowContainment is True.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 25 and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class MDM_Commanded_Maintenance
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 25, in the consecutive range 20 to 44.
        ''' </summary>
        Public Const Id As Integer = 25

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            ' Fixed identifier string for this event class.
            Return "b39ed89f-6e22-453c-af7f-99c05a8e0f3d"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.MDM_Commanded_Maintenance"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            ' Records the sender; no payload exists to initialise.
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' No fields, so the function can only report "no change" (False).
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As MDM_Commanded_Maintenance
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Either appends "()" or leaves Txt untouched.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 26 and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class MDM_Triggered_Reset
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 26, unique among the events in this file.
        ''' </summary>
        Public Const Id As Integer = 26

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "b51552ea-b226-40f2-849a-33886fcd4d94"
        End Function

        Public Overrides Function GetMessageName() As String
            ' The name matches the class name after the common prefix.
            Return "Internal subsystem events.MDM_Triggered_Reset"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always returns False; the cast only serves to reject an origin of another class.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As MDM_Triggered_Reset
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Text form is empty apart from the optional parentheses.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 27 and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class Msg_Initialisation_Completed
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 27, passed to the base class together with the sender.
        ''' </summary>
        Public Const Id As Integer = 27

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            ' Constant identifier string, distinct from every other class here.
            Return "2bb5640a-ca59-4836-a584-03f6392104c1"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Msg_Initialisation_Completed"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' No state to copy, so the result is always False.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Msg_Initialisation_Completed
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Adds "()" when containment is requested, otherwise nothing.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 28 and kind Q_InternalMsg. Msg_PDI_Not_Available, Id 29, follows
    ''' it.
    ''' </summary>
    <Serializable()>
    Class Msg_PDI_Available
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 28. Its counterpart Msg_PDI_Not_Available uses the next number, 29.
        ''' </summary>
        Public Const Id As Integer = 28

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "f7d3ddcd-b556-4619-ab43-ccf8f025f697"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Msg_PDI_Available"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Returns False for any valid origin, because there are no fields.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Msg_PDI_Available
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Empty text form apart from the optional parentheses.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 29 and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class Msg_PDI_Not_Available
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 29, one above Msg_PDI_Available.
        ''' </summary>
        Public Const Id As Integer = 29

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "e527c1fd-9336-45c6-974e-b341e1937039"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Msg_PDI_Not_Available"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always False. A non-matching ICopyable throws InvalidCastException at the assignment.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Msg_PDI_Not_Available
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Writes "()" only when ShowContainment is True.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Event carrying three strings: Result, ChecksumData and PDIVersion. Unlike the payload-free
    ''' events, its Copy and ToText work on real fields. Id 30, kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class Msg_PDI_Version_Check
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Public, mutable payload field that Copy may overwrite in place. It stays Nothing when
        ''' the Sndr constructor is used.
        ''' </summary>
        Public Result As String
        Public ChecksumData As String
        Public PDIVersion As String
        ''' <summary>
        ''' Id 30, shared by both constructors.
        ''' </summary>
        Public Const Id As Integer = 30

        ''' <summary>
        ''' The payload constructor always sets the sender to Nothing. There is no parameterless
        ''' constructor, so callers must either supply all three strings or use the Sndr overload.
        ''' </summary>
        Public Sub New(Result As String, ChecksumData As String, PDIVersion As String)
            MyBase.New(Id, Nothing)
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

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        ''' <summary>
        ''' Sender-only constructor that leaves all three strings as Nothing. They are filled later
        ''' through Copy or by direct assignment.
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Compares each field and assigns only the ones that differ, returning True if at least
        ''' one changed. Example: this ("OK","A1","3") copied from ("OK","B2","3") updates only
        ''' ChecksumData and returns True. VB string &lt;&gt; treats Nothing and "" as equal, so
        ''' copying a Nothing Result onto "" leaves "" and reports no change.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Msg_PDI_Version_Check
                O = POrigin
                ' Each field is checked on its own, so the result is True as soon as any single
                ' field differs.
                If Result <> O.Result Then
                    Result = O.Result
                    Copy = True
                End If
                If ChecksumData <> O.ChecksumData Then
                    ChecksumData = O.ChecksumData
                    Copy = True
                End If
                If PDIVersion <> O.PDIVersion Then
                    PDIVersion = O.PDIVersion
                    Copy = True
                End If
            End If
        End Function

        ''' <summary>
        ''' Appends the three fields in constructor order, separated by commas. A comma is added
        ''' whenever Txt is non-empty and does not end in "(". Example: ShowContainment True and Txt
        ''' "" give "(", then Result, ",", ChecksumData, ",", PDIVersion and ")". With
        ''' ShowContainment False and Txt "Prev", a comma also goes before Result, giving "Prev,"
        ''' followed by the fields.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            ' The test runs after the "(" append, so the first field never gets a leading comma
            ' when containment is on.
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            ' Each field is written through ODataUtils.ToText with containment off. Any
            ' parentheses come only from this method.
            ODataUtils.ToText(Result, Txt, False)
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            ODataUtils.ToText(ChecksumData, Txt, False)
            ' The same comma rule applies before PDIVersion, so the three fields always appear in
            ' a fixed order.
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            ODataUtils.ToText(PDIVersion, Txt, False)
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Event carrying one ResetReason value. Id 31, kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class Msg_Reset_PDI
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Public payload field. It keeps ResetReason's default value when the Sndr constructor is
        ''' used.
        ''' </summary>
        Public ReportedResetReason As ResetReason
        Public Const Id As Integer = 31

        ''' <summary>
        ''' Builds the event with its reason and a Nothing sender. There is no parameterless
        ''' constructor.
        ''' </summary>
        Public Sub New(ReportedResetReason As ResetReason)
            MyBase.New(Id, Nothing)
            Me.ReportedResetReason = ReportedResetReason
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "6a95b9a6-50df-459c-b8d2-ae8ff489713e"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Msg_Reset_PDI"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        ''' <summary>
        ''' Sender-only constructor; ReportedResetReason keeps its default until Copy or direct
        ''' assignment sets it.
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Assigns the reason only when it differs and returns True in that case. Copying an equal
        ''' reason returns False and leaves the field as it was.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Msg_Reset_PDI
                O = POrigin
                If ReportedResetReason <> O.ReportedResetReason Then
                    ReportedResetReason = O.ReportedResetReason
                    Copy = True
                End If
            End If
        End Function

        ''' <summary>
        ''' Writes the single reason field. Because the "(" is appended first, the comma check adds
        ''' a separator only when ShowContainment is False and Txt already holds text; for example,
        ''' "Prev" becomes "Prev," followed by the reason.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            ODataUtils.ToText(ReportedResetReason, Txt, False)
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 32 and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class Msg_Start_Initialisation
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 32, unique within the range 20 to 44.
        ''' </summary>
        Public Const Id As Integer = 32

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "9880750c-21e7-4174-839e-84a065047e8f"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Msg_Start_Initialisation"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Nothing to transfer, so the result is always False.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Msg_Start_Initialisation
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Outputs at most "()".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 33 and kind Q_InternalMsg. The next two classes use Ids 34 and 35
    ''' with the suffixes _Prim and _Sec.
    ''' </summary>
    <Serializable()>
    Class Msg_Status_Report_Completed
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 33. The _Prim and _Sec variants that follow take 34 and 35.
        ''' </summary>
        Public Const Id As Integer = 33

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "842557fc-85b8-4062-8267-f3631add9188"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Msg_Status_Report_Completed"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Returns False in every case, since the event carries no fields.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Msg_Status_Report_Completed
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Empty text form apart from the optional parentheses.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 34 and kind Q_InternalMsg, distinct from
    ''' Prim_Status_Report_Completed (Id 41).
    ''' </summary>
    <Serializable()>
    Class Msg_Status_Report_Completed_Prim
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 34, different from Prim_Status_Report_Completed's 41 despite the similar name.
        ''' </summary>
        Public Const Id As Integer = 34

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "f4d3741a-1b7a-4361-acc9-35240f78358f"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Msg_Status_Report_Completed_Prim"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always False; only the implicit cast can fail, on an origin of another class.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Msg_Status_Report_Completed_Prim
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Writes "()" when ShowContainment is True.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 35 and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class Msg_Status_Report_Completed_Sec
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 35, the last of the three status-report-completed variants.
        ''' </summary>
        Public Const Id As Integer = 35

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "8c9954e5-b247-49e8-af2b-0555030319e6"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Msg_Status_Report_Completed_Sec"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Returns False for every origin, because there are no fields.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Msg_Status_Report_Completed_Sec
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Adds only the optional parentheses.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 36 and kind Q_InternalMsg, paired by name with
    ''' Ready_For_PDI_Connection (Id 43).
    ''' </summary>
    <Serializable()>
    Class NotReady_For_PDI_Connection
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 36, while its counterpart Ready_For_PDI_Connection uses 43.
        ''' </summary>
        Public Const Id As Integer = 36

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "d311257e-4b59-44c9-ab48-6b3d9e0f87ea"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.NotReady_For_PDI_Connection"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' No payload, so the result is always False.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As NotReady_For_PDI_Connection
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Text form is "()" or nothing.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 37 and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class PDI_Connection_Closed
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 37, passed to the base class by both constructors.
        ''' </summary>
        Public Const Id As Integer = 37

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "24ced0b6-9cf2-42fb-85e3-fbf7917b3dec"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.PDI_Connection_Closed"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always returns False; there is no field to compare.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As PDI_Connection_Closed
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Adds nothing beyond the optional parentheses.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 38 and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class PDI_Connection_Established
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 38, unique in this file.
        ''' </summary>
        Public Const Id As Integer = 38

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "04df990a-6eba-4e23-a57b-5eab14676c39"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.PDI_Connection_Established"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Returns False in every case; an origin of another class throws on the cast.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As PDI_Connection_Established
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Writes "()" only with containment.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 39 and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class PDI_Connection_Started
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 39, following PDI_Connection_Established.
        ''' </summary>
        Public Const Id As Integer = 39

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "96694ad1-1380-43ff-9c39-016a73b841f3"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.PDI_Connection_Started"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' There is no state to copy, so the result is False.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As PDI_Connection_Started
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Empty text form apart from the optional parentheses.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 40 and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class PDI_Released_For_Maintenance
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 40, unique in the range 20 to 44.
        ''' </summary>
        Public Const Id As Integer = 40

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "2b8501ee-7c09-41c7-950f-3e6a1ff2a718"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.PDI_Released_For_Maintenance"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always False, since no fields exist.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As PDI_Released_For_Maintenance
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Appends "()" only when ShowContainment is True.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 41 and kind Q_InternalMsg. Its Id differs from
    ''' Msg_Status_Report_Completed_Prim (34).
    ''' </summary>
    <Serializable()>
    Class Prim_Status_Report_Completed
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 41; the similarly named Msg_Status_Report_Completed_Prim uses 34.
        ''' </summary>
        Public Const Id As Integer = 41

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "3fc4aca1-441b-4d01-81d5-2e1a7dca9b54"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Prim_Status_Report_Completed"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Returns False in every case.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Prim_Status_Report_Completed
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Text form is empty apart from the optional parentheses.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 42 and kind P_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class Protocol_Error
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 42, passed to the base class together with the sender.
        ''' </summary>
        Public Const Id As Integer = 42

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "88eff041-6d2e-4ab1-afef-56485db4bab8"
        End Function

        Public Overrides Function GetMessageName() As String
            ' The display name uses a space ("Protocol Error") where the class name has an
            ' underscore.
            Return "Internal subsystem events.Protocol Error"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            ' One of the three P_InternalMsg events in this file.
            Return SMMessageType.P_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' No fields, so the result is always False.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Protocol_Error
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Writes at most "()".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 43 and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class Ready_For_PDI_Connection
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 43, the counterpart of NotReady_For_PDI_Connection's 36.
        ''' </summary>
        Public Const Id As Integer = 43

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "95b88f34-42f9-4414-9071-1a912f517fb9"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Ready_For_PDI_Connection"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always returns False; only a wrong origin type causes an exception.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Ready_For_PDI_Connection
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Adds "()" with containment, nothing without it.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

    ''' <summary>
    ''' Payload-free event with Id 44, the highest Id in the file, and kind Q_InternalMsg.
    ''' </summary>
    <Serializable()>
    Class Reboot_Required
        Inherits SMEventMessage
        Implements ICopyable, ITextable
        ''' <summary>
        ''' Id 44 ends the consecutive range, so 45 is the next free number.
        ''' </summary>
        Public Const Id As Integer = 44

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub

        Public Overrides Function GetStudioId() As String
            Return "baa70868-a006-4d40-8231-d1939a17f02a"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Reboot_Required"
        End Function

        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Q_InternalMsg
        End Function

        Public Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' With no payload, the function can only report False.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Copy = False
            If POrigin IsNot Nothing Then
                Dim O As Reboot_Required
                O = POrigin
            End If
        End Function

        ''' <summary>
        ''' Empty text form apart from the optional parentheses.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

    End Class

End Namespace

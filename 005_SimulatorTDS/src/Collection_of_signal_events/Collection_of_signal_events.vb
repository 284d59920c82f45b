Imports SMSupport
Imports SySimFWK
Imports VBSimLibs
Namespace Collection_of_signal_events
Namespace Events_TDS
    ''' <summary>
    ''' Request event with id 89 and no parameters. Every instance has the same content, so Copy
    ''' never transfers anything. Serializable takes in every field, so any field added here must be
    ''' of a serializable type.
    ''' </summary>
    <Serializable>
    Friend Class Request_Cancel
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must equal the number passed to both base constructors below. The ids in this file run
        ''' from 89 to 111 with no gaps or repeats, so a new message needs an unused number.
        ''' </summary>
        Public Const Id As Integer = 89
        ''' <summary>
        ''' Creates an empty instance of message type 'Request_Cancel'
        ''' </summary>
        Public Sub New()
            ' The sender is Nothing here; use the Sndr overload when the originating object must
            ' be recorded.
            MyBase.New(89, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            ' A fixed identifier string for this class. Each class in this file returns a
            ' different one, so a new class must not reuse it.
            Return "e7086161-a21e-47b4-8c6e-e148a4c6ac01"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            ' The group prefix "Events TDS" has a space, while the VB namespace is Events_TDS. The
            ' name is a fixed string and does not follow the type name.
            Return "Events TDS.Request_Cancel"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Request_Cancel'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(89, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            ' Returns True only when a field of this instance changed. With no fields, it always
            ' returns False.
            Dim IsCopied = False

            Dim Origin = CType(POrigin, Request_Cancel)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            ' With ShowContainment the text gains only "()". Without it, Txt is returned
            ' unchanged.
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 90 carrying ReportedSource. This field is the only content that Copy
    ''' transfers and ToText renders.
    ''' </summary>
    <Serializable>
    Friend Class Request_DRFC
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' A public field, so it is serialized with the message and can be set after construction.
        ''' The Sndr constructor leaves it at the default value of its type.
        ''' </summary>
        Public ReportedSource As Simulation_Package.SourceOfCommand
        ''' <summary>
        ''' Must match the 90 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 90
        ''' <summary>
        ''' Creates an empty instance of message type 'Request_DRFC'
        ''' </summary>
        Public Sub New(ReportedSource As Simulation_Package.SourceOfCommand)
            ' The sender is Nothing here; only ReportedSource is set.
            MyBase.New(90, Nothing)
            Me.ReportedSource = ReportedSource
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            ' A distinct identifier string per class; keep it unique within this file.
            Return "5db0735a-e649-43ac-a917-ea5a562089dc"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Events TDS.Request_DRFC"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Request_DRFC'
        ''' </summary>
        Public Sub New(Sndr As Object)
            ' ReportedSource keeps its default value here until Copy or a direct assignment sets
            ' it.
            MyBase.New(90, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            ' CType to a class throws InvalidCastException when POrigin is a different message
            ' class. A Nothing origin passes through as Nothing and the method returns False.
            Dim Origin = CType(POrigin, Request_DRFC)
            If Not Origin Is Nothing Then
                ' Only a real change counts as copied. An equal value returns False, so callers
                ' can read the result as a "something changed" flag rather than "copy performed".
                If ReportedSource <> Origin.ReportedSource Then
                    ReportedSource = Origin.ReportedSource
                    IsCopied = True
                End If
            End If
            ' False for a Nothing origin and for an origin whose ReportedSource is already equal.
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            ' A comma separates this value from text already in Txt, except at the very start or
            ' straight after an opening bracket. Example: Txt = "X" with ShowContainment False
            ' gives "X," and then the value; Txt = "" with ShowContainment True gives "(", then
            ' the value, then ")". A Nothing Txt compares equal to "" in VB, so it gets no comma,
            ' and AndAlso keeps EndsWith from being called on it.
            If (Txt <> "") AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            ' Appends to the same ByRef Txt, so the value lands after the separator written above
            ' and before any closing bracket.
            ODataUtils.ToText(ReportedSource, Txt, False)
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 91. It has the same shape as Request_DRFC: one ReportedSource field,
    ''' copied and rendered the same way.
    ''' </summary>
    <Serializable>
    Friend Class Request_FC_C
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        Public ReportedSource As Simulation_Package.SourceOfCommand
        ''' <summary>
        ''' Must match the 91 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 91
        ''' <summary>
        ''' Creates an empty instance of message type 'Request_FC_C'
        ''' </summary>
        Public Sub New(ReportedSource As Simulation_Package.SourceOfCommand)
            MyBase.New(91, Nothing)
            Me.ReportedSource = ReportedSource
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "4ab5df1f-8491-4c73-8352-00ef0912978d"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Events TDS.Request_FC_C"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Request_FC_C'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(91, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            ' Throws InvalidCastException for an origin of any other message class, including
            ' Request_DRFC and Request_FC_U, which have the same field.
            Dim Origin = CType(POrigin, Request_FC_C)
            If Not Origin Is Nothing Then
                ' An unchanged value returns False even though the origin was valid.
                If ReportedSource <> Origin.ReportedSource Then
                    ReportedSource = Origin.ReportedSource
                    IsCopied = True
                End If
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            ' No comma at the start of Txt or directly after "(". Otherwise a comma comes before
            ' the value.
            If (Txt <> "") AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            ODataUtils.ToText(ReportedSource, Txt, False)
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 92 and no parameters. Copy always returns False, and ToText writes at
    ''' most "()".
    ''' </summary>
    <Serializable>
    Friend Class Request_FC_P
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 92 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 92
        ''' <summary>
        ''' Creates an empty instance of message type 'Request_FC_P'
        ''' </summary>
        Public Sub New()
            MyBase.New(92, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "47940c9f-745b-4f5d-81c3-be0241b139b8"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Events TDS.Request_FC_P"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Request_FC_P'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(92, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            ' A Nothing origin is accepted; a different message type throws on the cast.
            Dim Origin = CType(POrigin, Request_FC_P)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 93 and no parameters. Copy always returns False.
    ''' </summary>
    <Serializable>
    Friend Class Request_FC_P_A
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 93 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 93
        ''' <summary>
        ''' Creates an empty instance of message type 'Request_FC_P_A'
        ''' </summary>
        Public Sub New()
            MyBase.New(93, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "813b6b9c-c3e0-4dc5-aa6d-9b0430edf194"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Events TDS.Request_FC_P_A"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Request_FC_P_A'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(93, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            ' Throws InvalidCastException if POrigin is not a Request_FC_P_A, even though there is
            ' nothing to copy.
            Dim Origin = CType(POrigin, Request_FC_P_A)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 94 carrying ReportedSource. It has the same layout as Request_DRFC and
    ''' Request_FC_C, but the types are not interchangeable in Copy.
    ''' </summary>
    <Serializable>
    Friend Class Request_FC_U
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        Public ReportedSource As Simulation_Package.SourceOfCommand
        ''' <summary>
        ''' Must match the 94 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 94
        ''' <summary>
        ''' Creates an empty instance of message type 'Request_FC_U'
        ''' </summary>
        Public Sub New(ReportedSource As Simulation_Package.SourceOfCommand)
            ' The sender is Nothing; only the reported source is recorded.
            MyBase.New(94, Nothing)
            Me.ReportedSource = ReportedSource
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "990a6945-c5dc-400b-9c12-d922b5fcf917"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Events TDS.Request_FC_U"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Request_FC_U'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(94, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, Request_FC_U)
            If Not Origin Is Nothing Then
                ' Sets IsCopied only when the value differs, so repeated copies from the same
                ' origin return False after the first.
                If ReportedSource <> Origin.ReportedSource Then
                    ReportedSource = Origin.ReportedSource
                    IsCopied = True
                End If
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            ' Example: Txt = "Request_FC_U" with ShowContainment False gives "Request_FC_U,"
            ' followed by the source.
            If (Txt <> "") AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            ODataUtils.ToText(ReportedSource, Txt, False)
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 95 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class Request_UFL
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 95 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 95
        ''' <summary>
        ''' Creates an empty instance of message type 'Request_UFL'
        ''' </summary>
        Public Sub New()
            MyBase.New(95, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "05dcd3ac-33f1-48d1-a6af-023a551f35e5"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Events TDS.Request_UFL"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Request_UFL'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(95, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            ' The cast fails for any other message type; Nothing gives False.
            Dim Origin = CType(POrigin, Request_UFL)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 96 and no parameters. Copy always returns False.
    ''' </summary>
    <Serializable>
    Friend Class Request_Visual_Sweeping_Confirmation
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 96 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 96
        ''' <summary>
        ''' Creates an empty instance of message type 'Request_Visual_Sweeping_Confirmation'
        ''' </summary>
        Public Sub New()
            MyBase.New(96, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "671b72af-c675-4e95-ada8-de53ddb6f859"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Events TDS.Request_Visual_Sweeping_Confirmation"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Request_Visual_Sweeping_Confirmation'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(96, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, Request_Visual_Sweeping_Confirmation)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            ' Writes "()" or nothing; there are no fields to separate with a comma.
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
End Namespace
Namespace Internal_subsystem_events
    ''' <summary>
    ''' Request event with id 97 carrying RequestedCloseReason. It is the first class in the
    ''' Internal_subsystem_events group, whose names begin with "Internal subsystem events.".
    ''' </summary>
    <Serializable>
    Friend Class Cd_Close_PDI
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' A public field that is serialized with the message. It stays at the default value of its
        ''' type when the Sndr constructor is used.
        ''' </summary>
        Public RequestedCloseReason As Simulation_Package.CloseReason
        ''' <summary>
        ''' Must match the 97 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 97
        ''' <summary>
        ''' Creates an empty instance of message type 'Cd_Close_PDI'
        ''' </summary>
        Public Sub New(RequestedCloseReason As Simulation_Package.CloseReason)
            ' The sender is Nothing; only the close reason is set.
            MyBase.New(97, Nothing)
            Me.RequestedCloseReason = RequestedCloseReason
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "679a6a80-bf6c-4128-8040-66391633d8d1"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Cd_Close_PDI"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Cd_Close_PDI'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(97, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, Cd_Close_PDI)
            If Not Origin Is Nothing Then
                ' Returns True only when the reason actually changes; an equal reason returns
                ' False.
                If RequestedCloseReason <> Origin.RequestedCloseReason Then
                    RequestedCloseReason = Origin.RequestedCloseReason
                    IsCopied = True
                End If
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            ' Example: Txt = "" with ShowContainment True gives "(" followed by the reason and
            ' ")", with no comma.
            If (Txt <> "") AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            ODataUtils.ToText(RequestedCloseReason, Txt, False)
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 98 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class Cd_Initialisation_Request
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 98 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 98
        ''' <summary>
        ''' Creates an empty instance of message type 'Cd_Initialisation_Request'
        ''' </summary>
        Public Sub New()
            MyBase.New(98, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "ba56b09f-438d-4fc1-ad6d-db3c482e50e6"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Cd_Initialisation_Request"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Cd_Initialisation_Request'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(98, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            ' Throws InvalidCastException for any other message type; a Nothing origin returns
            ' False.
            Dim Origin = CType(POrigin, Cd_Initialisation_Request)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 99 carrying PDI_Version as text. It is the only message in this file
    ''' whose field is a String.
    ''' </summary>
    <Serializable>
    Friend Class Cd_PDI_Version_Check
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' May be Nothing. The Sndr constructor leaves it Nothing, and Copy does not distinguish
        ''' Nothing from "".
        ''' </summary>
        Public PDI_Version As String
        ''' <summary>
        ''' Must match the 99 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 99
        ''' <summary>
        ''' Creates an empty instance of message type 'Cd_PDI_Version_Check'
        ''' </summary>
        Public Sub New(PDI_Version As String)
            ' Stores the given string reference; Nothing is accepted.
            MyBase.New(99, Nothing)
            Me.PDI_Version = PDI_Version
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "9d0b6912-ce1a-4efb-9390-f84b4fd1ce83"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Cd_PDI_Version_Check"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Cd_PDI_Version_Check'
        ''' </summary>
        Public Sub New(Sndr As Object)
            ' PDI_Version stays Nothing here until it is set directly or through Copy.
            MyBase.New(99, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, Cd_PDI_Version_Check)
            If Not Origin Is Nothing Then
                ' VB string comparison treats Nothing and "" as equal. Copying one onto the other
                ' returns False and leaves this field as it was, Nothing or empty.
                If PDI_Version <> Origin.PDI_Version Then
                    PDI_Version = Origin.PDI_Version
                    IsCopied = True
                End If
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            ' Same separator rule as the other single-field messages. Example: Txt = "A" with
            ' ShowContainment False gives "A," followed by the version text; with ShowContainment
            ' True it gives "A(" followed by the version text and ")", with no comma.
            If (Txt <> "") AndAlso Not Txt.EndsWith("(") Then Txt &= ","
            ODataUtils.ToText(PDI_Version, Txt, False)
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 100 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class Cd_Release_PDI_for_Maintenance
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 100 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 100
        ''' <summary>
        ''' Creates an empty instance of message type 'Cd_Release_PDI_for_Maintenance'
        ''' </summary>
        Public Sub New()
            MyBase.New(100, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "7e00eff7-aecc-46c7-8578-8436a6d6dbdb"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Cd_Release_PDI_for_Maintenance"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Cd_Release_PDI_for_Maintenance'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(100, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            ' The cast fails for any other message type; Nothing gives False.
            Dim Origin = CType(POrigin, Cd_Release_PDI_for_Maintenance)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Output event with id 101 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class Content_Telegram_Error
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 101 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 101
        ''' <summary>
        ''' Creates an empty instance of message type 'Content_Telegram_Error'
        ''' </summary>
        Public Sub New()
            MyBase.New(101, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "c90aa269-155e-4246-8fea-40ddb54ef496"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            ' Uses spaces ("Content Telegram Error") where the class name uses underscores, so the
            ' message name cannot be rebuilt from the type name.
            Return "Internal subsystem events.Content Telegram Error"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            ' Output, not Request. Content_Telegram_Error, Disconnection_requested and
            ' Formal_Telegram_Error_Detected are the only Output kinds in this file; every other
            ' message here is a Request.
            Return SMMessageType.Output
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Content_Telegram_Error'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(101, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            ' Throws InvalidCastException for Formal_Telegram_Error_Detected and any other type,
            ' even though it also has no fields.
            Dim Origin = CType(POrigin, Content_Telegram_Error)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 102 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class Data_Update_Finished
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 102 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 102
        ''' <summary>
        ''' Creates an empty instance of message type 'Data_Update_Finished'
        ''' </summary>
        Public Sub New()
            MyBase.New(102, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "dd962973-cc90-400f-9edc-7ceefed78120"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Data_Update_Finished"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Data_Update_Finished'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(102, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, Data_Update_Finished)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 103 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class Data_Update_Stop
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 103 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 103
        ''' <summary>
        ''' Creates an empty instance of message type 'Data_Update_Stop'
        ''' </summary>
        Public Sub New()
            MyBase.New(103, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "76761c6f-e7a3-49a0-9f26-bd3163f578f7"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Data_Update_Stop"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Data_Update_Stop'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(103, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, Data_Update_Stop)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Output event with id 104 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class Disconnection_requested
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 104 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 104
        ''' <summary>
        ''' Creates an empty instance of message type 'Disconnection_requested'
        ''' </summary>
        Public Sub New()
            MyBase.New(104, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "20be1435-e633-4871-9c3e-f0c03ccad159"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            ' Also written with a space, unlike the class name Disconnection_requested.
            Return "Internal subsystem events.Disconnection requested"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            ' Output kind, like the two telegram error messages.
            Return SMMessageType.Output
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Disconnection_requested'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(104, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, Disconnection_requested)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 105 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class EST_Ready_For_Maintenance
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 105 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 105
        ''' <summary>
        ''' Creates an empty instance of message type 'EST_Ready_For_Maintenance'
        ''' </summary>
        Public Sub New()
            MyBase.New(105, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "a5077d3a-c33b-4edc-9a47-6dba0a628c1d"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.EST_Ready_For_Maintenance"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'EST_Ready_For_Maintenance'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(105, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, EST_Ready_For_Maintenance)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Output event with id 106 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class Formal_Telegram_Error_Detected
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 106 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 106
        ''' <summary>
        ''' Creates an empty instance of message type 'Formal_Telegram_Error_Detected'
        ''' </summary>
        Public Sub New()
            MyBase.New(106, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "2f6d2e4d-f880-4e85-8f4b-f88a941895cd"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            ' Written with spaces; the class name uses underscores.
            Return "Internal subsystem events.Formal Telegram Error Detected"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Output
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Formal_Telegram_Error_Detected'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(106, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, Formal_Telegram_Error_Detected)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 107 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class MDM_Commanded_Maintenance
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 107 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 107
        ''' <summary>
        ''' Creates an empty instance of message type 'MDM_Commanded_Maintenance'
        ''' </summary>
        Public Sub New()
            MyBase.New(107, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "b39ed89f-6e22-453c-af7f-99c05a8e0f3d"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.MDM_Commanded_Maintenance"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'MDM_Commanded_Maintenance'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(107, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, MDM_Commanded_Maintenance)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 108 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class MDM_Triggered_Reset
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 108 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 108
        ''' <summary>
        ''' Creates an empty instance of message type 'MDM_Triggered_Reset'
        ''' </summary>
        Public Sub New()
            MyBase.New(108, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "b51552ea-b226-40f2-849a-33886fcd4d94"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.MDM_Triggered_Reset"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'MDM_Triggered_Reset'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(108, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, MDM_Triggered_Reset)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 109 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class Msg_Initialisation_Completed
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 109 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 109
        ''' <summary>
        ''' Creates an empty instance of message type 'Msg_Initialisation_Completed'
        ''' </summary>
        Public Sub New()
            MyBase.New(109, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "2bb5640a-ca59-4836-a584-03f6392104c1"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Msg_Initialisation_Completed"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Msg_Initialisation_Completed'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(109, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, Msg_Initialisation_Completed)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 110 and no parameters.
    ''' </summary>
    <Serializable>
    Friend Class Msg_PDI_Available
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 110 passed to both base constructors.
        ''' </summary>
        Public Const Id As Integer = 110
        ''' <summary>
        ''' Creates an empty instance of message type 'Msg_PDI_Available'
        ''' </summary>
        Public Sub New()
            MyBase.New(110, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "f7d3ddcd-b556-4619-ab43-ccf8f025f697"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Msg_PDI_Available"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Msg_PDI_Available'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(110, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            Dim Origin = CType(POrigin, Msg_PDI_Available)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
    ''' <summary>
    ''' Request event with id 111 and no parameters. This is the highest id in the file.
    ''' </summary>
    <Serializable>
    Friend Class Msg_PDI_Not_Available
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable
        ''' <summary>
        ''' Must match the 111 passed to both base constructors; the next free id in this file is
        ''' 112.
        ''' </summary>
        Public Const Id As Integer = 111
        ''' <summary>
        ''' Creates an empty instance of message type 'Msg_PDI_Not_Available'
        ''' </summary>
        Public Sub New()
            MyBase.New(111, Nothing)
        End Sub
        ''' <summary>
        ''' Implementation of GetStudioId() - declared in IStudioClass Interface - defined in SMEventMessage class
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "e527c1fd-9336-45c6-974e-b341e1937039"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageName() - declared in SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Msg_PDI_Not_Available"
        End Function
        ''' <summary>
        ''' Implementation of GetMessageKind() - declared and defined SMMessage class
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Request
        End Function
        ''' <summary>
        ''' Creates a message instance of type 'Msg_PDI_Not_Available'
        ''' </summary>
        Public Sub New(Sndr As Object)
            MyBase.New(111, Sndr)
        End Sub
        ''' <summary>
        ''' Implementation of Copy() method in ICopyable Interface
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim IsCopied = False

            ' Throws InvalidCastException for Msg_PDI_Available and any other type; Nothing gives
            ' False.
            Dim Origin = CType(POrigin, Msg_PDI_Not_Available)
            If Not Origin Is Nothing Then
            End If
            Return IsCopied
        End Function
        ''' <summary>
        ''' Text description of the message Parameters values
        ''' </summary>
        ''' <param name="Txt">Resulting Text</param>
        ''' <param name="ShowContainment">Tells ToText to display containing brackets</param>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            ' Writes "()" with ShowContainment and nothing without it; Txt is never given a comma
            ' here.
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub
    End Class
End Namespace
End Namespace

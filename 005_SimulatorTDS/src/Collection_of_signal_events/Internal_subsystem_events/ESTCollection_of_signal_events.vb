' Declares the internal subsystem event messages as SMEventMessage subclasses, plus two field-less
' flow specifications in Simulation_Package. Each message passes its own constant Id (112 through
' 132 here) to the base constructor. Each also returns a fixed studio identifier, a dotted display
' name, and a kind: an ordinary message or an error. Only Msg_PDI_Version_Check and Msg_Reset_PDI
' carry data; the rest are pure signals whose Copy never changes anything and whose ToText writes
' at most an empty pair of brackets. Copy lets a receiver overwrite its fields from another
' instance of the same class and learn whether anything changed. ToText appends the fields to a
' running text as a comma-separated list.
Imports SySimFWK
Imports SMSupport

Namespace Collection_of_signal_events.Internal_subsystem_events
''' <summary>
''' Carries three strings reported with a version check. They are public, mutable fields, so whoever
''' holds the message can change them after it is built, and the Serializable attribute makes all
''' three part of the serialized state.
''' </summary>
<Serializable()> _
Friend Class Msg_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    ''' <summary>
    ''' Field order Result, ChecksumData, PDIVersion is the order both Copy and ToText walk, so the
    ''' text form always lists them in this sequence.
    ''' </summary>
    Public Result As String
    Public ChecksumData As String
    Public PDIVersion As String

    ''' <summary>
    ''' Builds a filled message ready to send. The parameters share the fields' names, which is why
    ''' every assignment below needs the Me. prefix to reach the field rather than the argument.
    ''' </summary>
    Public Sub New(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
        ' The Id is read from this class's own constant, so both constructors hand the base class
        ' the same number and the two ways of building the message cannot drift apart.
        MyBase.New(Msg_PDI_Version_Check.Id)
        Me.Result = Result
        Me.ChecksumData = ChecksumData
        Me.PDIVersion = PDIVersion
    End Sub

    ''' <summary>
    ''' Builds a message tagged only with a sender. All three strings stay Nothing until a Copy from
    ''' a filled instance or a direct assignment sets them.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_PDI_Version_Check.Id, Sndr)
    End Sub

    ''' <summary>
    ''' A fixed, per-class constant that differs for every class in this file. It is not derived
    ''' from Id or from the name, so changing either leaves it untouched.
    ''' </summary>
    Public Overrides Function GetStudioId() As String
        Return "10c840e9-6d03-4c2f-96fb-53a45c06aeec"
    End Function
    ''' <summary>
    ''' A plain literal of group prefix and class name; renaming the class does not update it, and
    ''' for some classes below the two do not match exactly.
    ''' </summary>
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_PDI_Version_Check"
    End Function
    ''' <summary>
    ''' Passed to SMEventMessage by both constructors. The Ids in this file run 112 to 132 with no
    ''' repeats, assigned in the alphabetical order of the class names, so a new message here needs
    ''' a value not already taken.
    ''' </summary>
    Public Const Id As Integer = 112 'in [0, 254]

    ''' <summary>
    ''' Ordinary message kind, as for most classes in this file; only three return the error kind.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    ''' <summary>
    ''' Overwrites each field that differs from POrigin and returns True if at least one changed. It
    ''' returns False when all fields already matched or POrigin is Nothing. Example: this holds
    ''' ("OK","A1","2") and the origin ("OK","B7","2"); only ChecksumData is replaced and the result
    ''' is True.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Msg_PDI_Version_Check
            ' DirectCast throws InvalidCastException when POrigin is some other ICopyable type, so
            ' callers must pass an instance of this class or a subclass of it.
            LOrigin = DirectCast(POrigin,Msg_PDI_Version_Check)

            ' VB string comparison treats Nothing and an empty string as equal. Copying "" onto a
            ' Nothing field therefore leaves it Nothing and does not count as a change.
            If Me.Result <> LOrigin.Result Then
                Me.Result = LOrigin.Result
                ' The flag only ever goes from False to True, so one differing field is enough for
                ' the whole call to report a change even if the other two matched.
                Result = True
            End If
            If Me.ChecksumData <> LOrigin.ChecksumData Then
                Me.ChecksumData = LOrigin.ChecksumData
                Result = True
            End If
            If Me.PDIVersion <> LOrigin.PDIVersion Then
                Me.PDIVersion = LOrigin.PDIVersion
                Result = True
            End If
        End If
        Copy = Result
    End Function

    ''' <summary>
    ''' Appends this message's fields to Txt rather than replacing it, so several objects can be
    ''' written into one line. With ShowContainment True the fields are wrapped in brackets. A comma
    ''' goes before each field unless Txt is still empty or ends in an opening bracket.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        ' Example: with Txt = "Msg" and ShowContainment False, this adds a comma, giving "Msg,"
        ' before Result. With ShowContainment True the text is already "Msg(", which ends in "(",
        ' so no comma is written.
        If Not Txt = "" AndAlso Not Txt.EndsWith("(") Then
            Txt = Txt + ","
        End If
        ' Each field's text is appended by ODataUtils.ToText working on the same running Txt, so
        ' the separator has to be in place before the call.
        ODataUtils.ToText(Me.Result, Txt, False)
        ' Checked again after every field, so the comma before ChecksumData depends on what
        ' Result's text left at the end of Txt.
        If Not Txt = "" AndAlso Not Txt.EndsWith("(") Then
            Txt = Txt + ","
        End If
        ODataUtils.ToText(Me.ChecksumData, Txt, False)
        If Not Txt = "" AndAlso Not Txt.EndsWith("(") Then
            Txt = Txt + ","
        End If
        ODataUtils.ToText(Me.PDIVersion, Txt, False)
        ' The closing bracket is added under the same flag as the opening one, keeping the pair
        ' balanced.
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Carries a single reset reason of type Simulation_Package.ResetReason. The sender-only
''' constructor leaves it at that type's default value.
''' </summary>
<Serializable()> _
Friend Class Msg_Reset_PDI
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public ReportedResetReason As Simulation_Package.ResetReason

    ''' <summary>
    ''' The parameter has the field's name, so Me. is needed to assign the field itself.
    ''' </summary>
    Public Sub New(ByVal ReportedResetReason As Simulation_Package.ResetReason)
        MyBase.New(Msg_Reset_PDI.Id)
        Me.ReportedResetReason = ReportedResetReason
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_Reset_PDI.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "6a95b9a6-50df-459c-b8d2-ae8ff489713e"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Reset_PDI"
    End Function
    ''' <summary>
    ''' Next Id after the version-check message; the alphabetical numbering continues through the
    ''' rest of the file.
    ''' </summary>
    Public Const Id As Integer = 113 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    ''' <summary>
    ''' Same pattern as the version-check message with one field: it reports True only when the
    ''' reason actually differs, so copying an equal reason reports no change.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Msg_Reset_PDI
            ' Throws InvalidCastException for an origin of another message class, just as the
            ' three-field Copy does.
            LOrigin = DirectCast(POrigin,Msg_Reset_PDI)

            ' Relies on the = operator of ResetReason, so what counts as a different reason is
            ' whatever that type's equality defines.
            If Not Me.ReportedResetReason = LOrigin.ReportedResetReason Then
                Me.ReportedResetReason = LOrigin.ReportedResetReason
                Result = True
            End If
        End If
        Copy = Result
    End Function

    ''' <summary>
    ''' With ShowContainment True and an empty Txt, the output is "(", the reason's text, then ")".
    ''' With False and an empty Txt, only the reason's text is appended, with no leading comma.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If Not Txt = "" AndAlso Not Txt.EndsWith("(") Then
            Txt = Txt + ","
        End If
        ODataUtils.ToText(Me.ReportedResetReason, Txt, False)
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' A signal with no fields: the event itself is the information. Both constructors therefore only
''' pass the Id, and the sender where given, to the base class.
''' </summary>
<Serializable()> _
Friend Class Msg_Start_Initialisation
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Msg_Start_Initialisation.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_Start_Initialisation.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "9880750c-21e7-4174-839e-84a065047e8f"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Start_Initialisation"
    End Function
    ''' <summary>
    ''' The field-less messages below all follow this layout and differ only in Id, studio
    ''' identifier, name and kind.
    ''' </summary>
    Public Const Id As Integer = 114 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    ''' <summary>
    ''' With no fields there is nothing to compare, so this returns False even for a non-Nothing
    ''' origin. The cast still throws InvalidCastException if the origin is of another class.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Msg_Start_Initialisation
            LOrigin = DirectCast(POrigin,Msg_Start_Initialisation)

        End If
        Copy = Result
    End Function

    ''' <summary>
    ''' Adds "()" when ShowContainment is True and leaves Txt unchanged otherwise. No comma is
    ''' written, because there are no fields to separate.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 115. It is a different class and Id from the Prim and Sec variants
''' that follow and from Status_Report_Completed near the end of the file.
''' </summary>
<Serializable()> _
Friend Class Msg_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Msg_Status_Report_Completed.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_Status_Report_Completed.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "842557fc-85b8-4062-8267-f3631add9188"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Status_Report_Completed"
    End Function
    Public Const Id As Integer = 115 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Msg_Status_Report_Completed
            LOrigin = DirectCast(POrigin,Msg_Status_Report_Completed)

        End If
        ' Always False here; a caller that uses the return value to detect changes will never see
        ' one from this message.
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 116. Prim_Status_Report_Completed (Id 123) is a separate class, even
''' though both names join the same words.
''' </summary>
<Serializable()> _
Friend Class Msg_Status_Report_Completed_Prim
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Msg_Status_Report_Completed_Prim.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_Status_Report_Completed_Prim.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "f4d3741a-1b7a-4361-acc9-35240f78358f"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Status_Report_Completed_Prim"
    End Function
    Public Const Id As Integer = 116 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Msg_Status_Report_Completed_Prim
            ' The cast only serves to reject an origin of the wrong class; no value is read from
            ' it.
            LOrigin = DirectCast(POrigin,Msg_Status_Report_Completed_Prim)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 117. It is distinct from Sec_Status_Report_Completed (Id 129) further
''' down.
''' </summary>
<Serializable()> _
Friend Class Msg_Status_Report_Completed_Sec
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Msg_Status_Report_Completed_Sec.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_Status_Report_Completed_Sec.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "8c9954e5-b247-49e8-af2b-0555030319e6"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Status_Report_Completed_Sec"
    End Function
    Public Const Id As Integer = 117 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Msg_Status_Report_Completed_Sec
            LOrigin = DirectCast(POrigin,Msg_Status_Report_Completed_Sec)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 118. Its counterpart Ready_For_PDI_Connection (Id 125) is a separate
''' class, not this class with a flag.
''' </summary>
<Serializable()> _
Friend Class NotReady_For_PDI_Connection
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(NotReady_For_PDI_Connection.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(NotReady_For_PDI_Connection.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "d311257e-4b59-44c9-ab48-6b3d9e0f87ea"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.NotReady_For_PDI_Connection"
    End Function
    Public Const Id As Integer = 118 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As NotReady_For_PDI_Connection
            LOrigin = DirectCast(POrigin,NotReady_For_PDI_Connection)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 119. The alphabetical numbering puts Closed (119) before Established
''' (120) and Started (121), so these numbers follow names, not any sequence of events.
''' </summary>
<Serializable()> _
Friend Class PDI_Connection_Closed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(PDI_Connection_Closed.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(PDI_Connection_Closed.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "24ced0b6-9cf2-42fb-85e3-fbf7917b3dec"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.PDI_Connection_Closed"
    End Function
    Public Const Id As Integer = 119 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As PDI_Connection_Closed
            LOrigin = DirectCast(POrigin,PDI_Connection_Closed)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 120; no data accompanies the event.
''' </summary>
<Serializable()> _
Friend Class PDI_Connection_Established
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(PDI_Connection_Established.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(PDI_Connection_Established.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "04df990a-6eba-4e23-a57b-5eab14676c39"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.PDI_Connection_Established"
    End Function
    Public Const Id As Integer = 120 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As PDI_Connection_Established
            LOrigin = DirectCast(POrigin,PDI_Connection_Established)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 121.
''' </summary>
<Serializable()> _
Friend Class PDI_Connection_Started
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(PDI_Connection_Started.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(PDI_Connection_Started.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "96694ad1-1380-43ff-9c39-016a73b841f3"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.PDI_Connection_Started"
    End Function
    Public Const Id As Integer = 121 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As PDI_Connection_Started
            LOrigin = DirectCast(POrigin,PDI_Connection_Started)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 122 and an ordinary message kind. Release_for_maintenance (Id 127) is
''' a separate class that reports the error kind instead.
''' </summary>
<Serializable()> _
Friend Class PDI_Released_For_Maintenance
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(PDI_Released_For_Maintenance.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(PDI_Released_For_Maintenance.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "2b8501ee-7c09-41c7-950f-3e6a1ff2a718"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.PDI_Released_For_Maintenance"
    End Function
    Public Const Id As Integer = 122 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As PDI_Released_For_Maintenance
            LOrigin = DirectCast(POrigin,PDI_Released_For_Maintenance)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 123; its copy and text behaviour are the same as for every other
''' field-less message here.
''' </summary>
<Serializable()> _
Friend Class Prim_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Prim_Status_Report_Completed.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Prim_Status_Report_Completed.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "3fc4aca1-441b-4d01-81d5-2e1a7dca9b54"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Prim_Status_Report_Completed"
    End Function
    Public Const Id As Integer = 123 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Prim_Status_Report_Completed
            LOrigin = DirectCast(POrigin,Prim_Status_Report_Completed)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' One of three messages in this file whose kind is SMErrorKind. Its name string reads "Protocol
''' Error" with a space where the class name has an underscore.
''' </summary>
<Serializable()> _
Friend Class Protocol_Error
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Protocol_Error.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Protocol_Error.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "88eff041-6d2e-4ab1-afef-56485db4bab8"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Protocol Error"
    End Function
    Public Const Id As Integer = 124 'in [0, 254]

    ''' <summary>
    ''' Error kind, unlike the ordinary signals above it.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMErrorKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Protocol_Error
            LOrigin = DirectCast(POrigin,Protocol_Error)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 125, counterpart to NotReady_For_PDI_Connection.
''' </summary>
<Serializable()> _
Friend Class Ready_For_PDI_Connection
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Ready_For_PDI_Connection.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Ready_For_PDI_Connection.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "95b88f34-42f9-4414-9071-1a912f517fb9"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Ready_For_PDI_Connection"
    End Function
    Public Const Id As Integer = 125 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Ready_For_PDI_Connection
            LOrigin = DirectCast(POrigin,Ready_For_PDI_Connection)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 126, ordinary message kind.
''' </summary>
<Serializable()> _
Friend Class Reboot_Required
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Reboot_Required.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Reboot_Required.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "baa70868-a006-4d40-8231-d1939a17f02a"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Reboot_Required"
    End Function
    Public Const Id As Integer = 126 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Reboot_Required
            LOrigin = DirectCast(POrigin,Reboot_Required)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Second error-kind message. Its name string uses spaces, "Release for maintenance", rather than
''' the underscores of the class name.
''' </summary>
<Serializable()> _
Friend Class Release_for_maintenance
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Release_for_maintenance.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Release_for_maintenance.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "409b14af-ca63-4393-ac17-20588d91b1b9"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Release for maintenance"
    End Function
    Public Const Id As Integer = 127 'in [0, 254]

    ''' <summary>
    ''' Error kind, although the nearly matching PDI_Released_For_Maintenance reports an ordinary
    ''' message.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMErrorKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Release_for_maintenance
            LOrigin = DirectCast(POrigin,Release_for_maintenance)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Third and last error-kind message. Its name string also uses spaces instead of underscores.
''' </summary>
<Serializable()> _
Friend Class SCP_connection_established
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(SCP_connection_established.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(SCP_connection_established.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "4ab3b38e-99e8-4e80-a33f-cdd26cee6a6e"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.SCP connection established"
    End Function
    Public Const Id As Integer = 128 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMErrorKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As SCP_connection_established
            LOrigin = DirectCast(POrigin,SCP_connection_established)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 129, distinct from Msg_Status_Report_Completed_Sec (Id 117).
''' </summary>
<Serializable()> _
Friend Class Sec_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Sec_Status_Report_Completed.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Sec_Status_Report_Completed.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "d5ad6537-c24e-403e-b5fb-3991e5da7201"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Sec_Status_Report_Completed"
    End Function
    Public Const Id As Integer = 129 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Sec_Status_Report_Completed
            LOrigin = DirectCast(POrigin,Sec_Status_Report_Completed)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 130.
''' </summary>
<Serializable()> _
Friend Class Start_Prim_Status_Report
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Start_Prim_Status_Report.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Start_Prim_Status_Report.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "027787a1-8a78-4437-b5df-3c8d3a825bf7"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Prim_Status_Report"
    End Function
    Public Const Id As Integer = 130 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Start_Prim_Status_Report
            LOrigin = DirectCast(POrigin,Start_Prim_Status_Report)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 131.
''' </summary>
<Serializable()> _
Friend Class Start_Status_Report
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Start_Status_Report.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Start_Status_Report.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "47bb0048-88db-4c87-9299-afca6f6388ab"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Status_Report"
    End Function
    Public Const Id As Integer = 131 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Start_Status_Report
            LOrigin = DirectCast(POrigin,Start_Status_Report)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Field-less signal with Id 132, the highest Id in this file.
''' </summary>
<Serializable()> _
Friend Class Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Sub New()
        MyBase.New(Status_Report_Completed.Id)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Status_Report_Completed.Id, Sndr)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "a127c479-939f-4cec-bf78-5240468f37b1"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Status_Report_Completed"
    End Function
    Public Const Id As Integer = 132 'in [0, 254]

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageKind
    End Function

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As Status_Report_Completed
            LOrigin = DirectCast(POrigin,Status_Report_Completed)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub
End Class
End Namespace

Namespace Simulation_Package
''' <summary>
''' A flow specification with no fields, so every instance carries the same empty content. Its
''' equality, Copy, ToText and AssignFlow all follow from that.
''' </summary>
<Serializable()> _
Public Class EST_SCI_GEN
    Implements IFlowSpecification
    Implements ICopyable
    Implements ITextable

    Sub New()
    End Sub

    ''' <summary>
    ''' Defined through = with the arguments swapped. Because = returns True for any pair, this
    ''' returns False for any pair.
    ''' </summary>
    Public Shared Operator <>(ByVal B As EST_SCI_GEN, ByVal A As EST_SCI_GEN) As Boolean
        Return Not A = B
    End Operator

    ''' <summary>
    ''' Returns False for any origin of this type, since there is no field to copy. Another
    ''' ICopyable type makes DirectCast throw InvalidCastException.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As EST_SCI_GEN
            LOrigin = DirectCast(POrigin,EST_SCI_GEN)

        End If
        Copy = Result
    End Function

    ''' <summary>
    ''' Writes "()" with ShowContainment True and nothing otherwise, the same as the field-less
    ''' messages.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub

    ''' <summary>
    ''' Neither argument is read, so any two instances are equal, including when either or both are
    ''' Nothing.
    ''' </summary>
    Public Shared Operator =(ByVal B As EST_SCI_GEN, ByVal A As EST_SCI_GEN) As Boolean
        Return True
    End Operator

    ''' <summary>
    ''' Returns False for every input of this type. The cast rejects an origin of another flow type
    ''' with InvalidCastException, and both branches on Conjugated leave this object untouched
    ''' because there is no data to move in either direction.
    ''' </summary>
    Public Function AssignFlow(ByVal POrigin As IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As EST_SCI_GEN
            LOrigin = DirectCast(POrigin,EST_SCI_GEN)

            If Conjugated = False Then

            Else

            End If
        End If
        Return Result
    End Function
End Class
''' <summary>
''' Same shape as EST_SCI_GEN but a separate type. DirectCast in Copy and AssignFlow therefore
''' throws if given an EST_SCI_GEN.
''' </summary>
<Serializable()> _
Public Class EST_SMI_GEN
    Implements IFlowSpecification
    Implements ICopyable
    Implements ITextable

    Sub New()
    End Sub

    ''' <summary>
    ''' Negation of = with the arguments swapped, so it returns False for any two instances.
    ''' </summary>
    Public Shared Operator <>(ByVal B As EST_SMI_GEN, ByVal A As EST_SMI_GEN) As Boolean
        Return Not A = B
    End Operator

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As EST_SMI_GEN
            LOrigin = DirectCast(POrigin,EST_SMI_GEN)

        End If
        Copy = Result
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment = True Then Txt = Txt & "("
        If ShowContainment = True Then Txt = Txt & ")"
    End Sub

    ''' <summary>
    ''' Reads neither argument, so it returns True for any pair, Nothing included.
    ''' </summary>
    Public Shared Operator =(ByVal B As EST_SMI_GEN, ByVal A As EST_SMI_GEN) As Boolean
        Return True
    End Operator

    ''' <summary>
    ''' Both branches on Conjugated are empty, so the result is False whatever the flag, once the
    ''' cast has accepted the origin.
    ''' </summary>
    Public Function AssignFlow(ByVal POrigin As IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            Dim LOrigin As EST_SMI_GEN
            LOrigin = DirectCast(POrigin,EST_SMI_GEN)

            If Conjugated = False Then

            Else

            End If
        End If
        Return Result
    End Function
End Class
End Namespace

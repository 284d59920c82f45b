' Defines twenty-one serializable event-message classes, all deriving from SMEventMessage. Each
' class has a class constant Id, numbered 112 to 132 in declaration order, and both of its
' constructors hand that Id to the base class. Each class also reports a fixed GUID-style studio
' id, a display name prefixed "Internal subsystem events.", and a message kind: fault for
' Protocol_Error, Release_for_maintenance and SCP_connection_established, alarm for the rest. Only
' Msg_PDI_Version_Check and Msg_Reset_PDI carry payload fields. Their Copy pulls those fields from
' another instance of the same class and reports whether any value changed, and their ToText
' writes the fields as comma-separated text, optionally wrapped in parentheses. The other classes
' carry no data: their Copy never reports a change, and their ToText adds at most "()".
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package
Namespace Collection_of_signal_events.Internal_subsystem_events

''' <summary>
''' Alarm-kind event carrying three string fields. The first constructor fills all three and passes
''' no sender to the base. The second records a sender and leaves the fields Nothing until Copy or a
''' direct assignment sets them.
''' </summary>
<Serializable>
Friend Class Msg_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    ''' <summary>
    ''' The fields are public and mutable, and Copy and ToText both visit them in the order Result,
    ''' ChecksumData, PDIVersion. A field added here must also be added to both methods, or copies
    ''' will skip it and the text will leave it out.
    ''' </summary>
    Public Result As String
    Public ChecksumData As String
    Public PDIVersion As String

    Public Sub New(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
        ' Passes this class's Id constant, qualified by class name so the shadowing value 112 is
        ' used. It passes Nothing where the other constructor passes the sender.
        MyBase.New(Msg_PDI_Version_Check.Id, Nothing)
        Me.Result = Result
        Me.ChecksumData = ChecksumData
        Me.PDIVersion = PDIVersion

    End Sub

    ''' <summary>
    ''' Shadows hides any base member named Id, so an Id read through an SMEventMessage-typed
    ''' reference resolves to the base member, not to this constant. The classes in this file take
    ''' 112 to 132 in declaration order, and no two share a number.
    ''' </summary>
    Public Shadows Const Id = 112

    ''' <summary>
    ''' Returns a fixed GUID-formatted string that belongs to this class; like the name and kind
    ''' below, it ignores instance state.
    ''' </summary>
    Public Overrides Function GetStudioId() As String
        Return "10c840e9-6d03-4c2f-96fb-53a45c06aeec"
    End Function

    ''' <summary>
    ''' The name is the category prefix plus the class name. For this class the two match exactly,
    ''' which is not true of every class in the file.
    ''' </summary>
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_PDI_Version_Check"
    End Function

    ''' <summary>
    ''' Returns alarm; the only classes in this file that return fault instead are Protocol_Error,
    ''' Release_for_maintenance and SCP_connection_established.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    ''' <summary>
    ''' Sender-only constructor: all three strings start as Nothing. VB's string comparison counts
    ''' Nothing as equal to an empty string, which matters in Copy.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_PDI_Version_Check.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Copies from POrigin every field whose value differs and returns True if any did. A POrigin
    ''' of Nothing returns False and changes nothing, while an origin of any other class makes
    ''' DirectCast throw InvalidCastException. Example: with Result "OK", an origin whose Result is
    ''' "FAIL", and the other fields equal, Result becomes "FAIL" and the call returns True;
    ''' repeating the call returns False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Msg_PDI_Version_Check = DirectCast(POrigin, Msg_PDI_Version_Check)

            ' String <> here treats Nothing and "" as equal, so copying an origin's empty Result
            ' over a Nothing one leaves the field Nothing and is not counted as a change.
            If Result <> MSG.Result Then
                Result = MSG.Result
                Change = True
            End If
            If ChecksumData <> MSG.ChecksumData Then
                ChecksumData = MSG.ChecksumData
                Change = True
            End If
            If PDIVersion <> MSG.PDIVersion Then
                PDIVersion = MSG.PDIVersion
                Change = True
            End If
        End If
        ' True if at least one of the three assignments ran; it says nothing about how many fields
        ' changed.
        Return Change
    End Function

    ''' <summary>
    ''' Appends the payload to Txt. With ShowContainment, the fields are bracketed by "(" and ")". A
    ''' comma goes before a field only when Txt is non-empty and doesn't already end in "(", so
    ''' neither a fresh string nor an opening bracket gets a leading separator.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If
        ' Example: an empty Txt with ShowContainment False gets no comma before Result, while Txt
        ' "Msg" with ShowContainment False becomes "Msg," first. With ShowContainment True, Txt
        ' now ends in "(" and no comma is added.
        If (Txt <> "") AndAlso Not (Txt.EndsWith("(")) Then
            Txt = Txt & ","
        End If
        ' Txt is handed to ODataUtils.ToText for this field. The next comma test reads Txt as that
        ' call leaves it, so the separators depend on whatever text the field produced.
        ODataUtils.ToText(Result, Txt, False)
        If (Txt <> "") AndAlso Not (Txt.EndsWith("(")) Then
            Txt = Txt & ","
        End If
        ODataUtils.ToText(ChecksumData, Txt, False)
        If (Txt <> "") AndAlso Not (Txt.EndsWith("(")) Then
            Txt = Txt & ","
        End If
        ODataUtils.ToText(PDIVersion, Txt, False)

        ' Tested on the same flag as the opening bracket, so a "(" added above is always matched
        ' here.
        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind event whose one payload field holds a ResetReason value. It uses the same Copy and
''' ToText scheme as Msg_PDI_Version_Check, reduced to a single field.
''' </summary>
<Serializable>
Friend Class Msg_Reset_PDI
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public ReportedResetReason As ResetReason


    ''' <summary>
    ''' Payload constructor: the base gets Id 113 and no sender.
    ''' </summary>
    Public Sub New(ByVal ReportedResetReason As ResetReason)
        MyBase.New(Msg_Reset_PDI.Id, Nothing)
        Me.ReportedResetReason = ReportedResetReason

    End Sub

    ''' <summary>
    ''' 113, the number after Msg_PDI_Version_Check; Shadows again hides any base Id.
    ''' </summary>
    Public Shadows Const Id = 113

    Public Overrides Function GetStudioId() As String
        Return "6a95b9a6-50df-459c-b8d2-ae8ff489713e"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Reset_PDI"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    ''' <summary>
    ''' Sender-only constructor: ReportedResetReason stays at the default value of ResetReason until
    ''' Copy or an assignment changes it.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_Reset_PDI.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns True exactly when the origin's ReportedResetReason differed from this one and has
    ''' been copied. Nothing gives False, and an origin of another class throws InvalidCastException
    ''' from DirectCast.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Msg_Reset_PDI = DirectCast(POrigin, Msg_Reset_PDI)

            ' Enum values compare by their underlying number, so two equal reasons leave Change
            ' False and the field untouched.
            If ReportedResetReason <> MSG.ReportedResetReason Then
                ReportedResetReason = MSG.ReportedResetReason
                Change = True
            End If
        End If
        Return Change
    End Function

    ''' <summary>
    ''' With an empty Txt and ShowContainment True, the output is "(", then what ODataUtils.ToText
    ''' writes for the reason, then ")". With ShowContainment False, Txt "Msg" becomes "Msg," before
    ''' the reason is written.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If
        If (Txt <> "") AndAlso Not (Txt.EndsWith("(")) Then
            Txt = Txt & ","
        End If
        ODataUtils.ToText(ReportedResetReason, Txt, False)

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal with Id 114 and no payload. Copy and ToText carry no data, so its class is all
''' that tells it apart from the other events here.
''' </summary>
<Serializable>
Friend Class Msg_Start_Initialisation
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    ''' <summary>
    ''' The parameterless constructor is the no-sender form; the overload below takes the sender.
    ''' </summary>
    Public Sub New()
        MyBase.New(Msg_Start_Initialisation.Id, Nothing)

    End Sub

    ''' <summary>
    ''' Shadowed Id 114. The constructors use it by qualified name, so the base receives 114 in both
    ''' forms.
    ''' </summary>
    Public Shadows Const Id = 114

    Public Overrides Function GetStudioId() As String
        Return "9880750c-21e7-4174-839e-84a065047e8f"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Start_Initialisation"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_Start_Initialisation.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Only casts POrigin. An origin of another class throws InvalidCastException, while Nothing or
    ''' any instance of this class returns False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Msg_Start_Initialisation = DirectCast(POrigin, Msg_Start_Initialisation)

        End If
        Return Change
    End Function

    ''' <summary>
    ''' There are no fields to write. ShowContainment True turns Txt "Msg" into "Msg()", False
    ''' leaves Txt unchanged, and no comma is ever added.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 115, with no payload. It is a distinct class from Status_Report_Completed
''' (132), Prim_Status_Report_Completed (123) and the _Prim and _Sec variants below. These classes
''' share their behaviour and differ only in Id, studio id and name.
''' </summary>
<Serializable>
Friend Class Msg_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(Msg_Status_Report_Completed.Id, Nothing)

    End Sub

    Public Shadows Const Id = 115

    Public Overrides Function GetStudioId() As String
        Return "842557fc-85b8-4062-8267-f3631add9188"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_Status_Report_Completed.Id, Sndr)
    End Sub

    ''' <summary>
    ''' The DirectCast is the only work here. It rejects an origin of another class, including
    ''' Msg_Status_Report_Completed_Prim, by throwing InvalidCastException.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Msg_Status_Report_Completed = DirectCast(POrigin, Msg_Status_Report_Completed)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 116, with no payload; it has the same shape as Msg_Status_Report_Completed
''' apart from its Id, studio id and name.
''' </summary>
<Serializable>
Friend Class Msg_Status_Report_Completed_Prim
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(Msg_Status_Report_Completed_Prim.Id, Nothing)

    End Sub

    Public Shadows Const Id = 116

    Public Overrides Function GetStudioId() As String
        Return "f4d3741a-1b7a-4361-acc9-35240f78358f"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Status_Report_Completed_Prim"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_Status_Report_Completed_Prim.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Msg_Status_Report_Completed_Prim = DirectCast(POrigin, Msg_Status_Report_Completed_Prim)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 117, with no payload; it is the _Sec counterpart of the class above.
''' </summary>
<Serializable>
Friend Class Msg_Status_Report_Completed_Sec
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(Msg_Status_Report_Completed_Sec.Id, Nothing)

    End Sub

    Public Shadows Const Id = 117

    Public Overrides Function GetStudioId() As String
        Return "8c9954e5-b247-49e8-af2b-0555030319e6"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Status_Report_Completed_Sec"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_Status_Report_Completed_Sec.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False for every origin it accepts, since there is no field whose difference could
    ''' set Change.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Msg_Status_Report_Completed_Sec = DirectCast(POrigin, Msg_Status_Report_Completed_Sec)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 118, with no payload; its counterpart Ready_For_PDI_Connection (125) has
''' the same shape.
''' </summary>
<Serializable>
Friend Class NotReady_For_PDI_Connection
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(NotReady_For_PDI_Connection.Id, Nothing)

    End Sub

    Public Shadows Const Id = 118

    Public Overrides Function GetStudioId() As String
        Return "d311257e-4b59-44c9-ab48-6b3d9e0f87ea"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.NotReady_For_PDI_Connection"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(NotReady_For_PDI_Connection.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As NotReady_For_PDI_Connection = DirectCast(POrigin, NotReady_For_PDI_Connection)

        End If
        Return Change
    End Function

    ''' <summary>
    ''' ShowContainment True appends "()" to Txt; False leaves it as it was.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 119, with no payload. Along with PDI_Connection_Established (120) and
''' PDI_Connection_Started (121), it forms a group of same-shaped classes told apart only by Id,
''' studio id and name.
''' </summary>
<Serializable>
Friend Class PDI_Connection_Closed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(PDI_Connection_Closed.Id, Nothing)

    End Sub

    Public Shadows Const Id = 119

    Public Overrides Function GetStudioId() As String
        Return "24ced0b6-9cf2-42fb-85e3-fbf7917b3dec"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.PDI_Connection_Closed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    ''' <summary>
    ''' Sender constructor: the base gets Id 119 together with the sender, rather than Nothing as in
    ''' the parameterless form.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(PDI_Connection_Closed.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As PDI_Connection_Closed = DirectCast(POrigin, PDI_Connection_Closed)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 120, with no payload.
''' </summary>
<Serializable>
Friend Class PDI_Connection_Established
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(PDI_Connection_Established.Id, Nothing)

    End Sub

    Public Shadows Const Id = 120

    Public Overrides Function GetStudioId() As String
        Return "04df990a-6eba-4e23-a57b-5eab14676c39"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.PDI_Connection_Established"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(PDI_Connection_Established.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Same type-check-only Copy: Nothing or a PDI_Connection_Established origin returns False, and
    ''' any other class throws.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As PDI_Connection_Established = DirectCast(POrigin, PDI_Connection_Established)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 121, with no payload.
''' </summary>
<Serializable>
Friend Class PDI_Connection_Started
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(PDI_Connection_Started.Id, Nothing)

    End Sub

    Public Shadows Const Id = 121

    Public Overrides Function GetStudioId() As String
        Return "96694ad1-1380-43ff-9c39-016a73b841f3"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.PDI_Connection_Started"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(PDI_Connection_Started.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As PDI_Connection_Started = DirectCast(POrigin, PDI_Connection_Started)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 122, with no payload. Unlike the similarly named Release_for_maintenance
''' (127), it is an alarm, not a fault.
''' </summary>
<Serializable>
Friend Class PDI_Released_For_Maintenance
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(PDI_Released_For_Maintenance.Id, Nothing)

    End Sub

    Public Shadows Const Id = 122

    Public Overrides Function GetStudioId() As String
        Return "2b8501ee-7c09-41c7-950f-3e6a1ff2a718"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.PDI_Released_For_Maintenance"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(PDI_Released_For_Maintenance.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As PDI_Released_For_Maintenance = DirectCast(POrigin, PDI_Released_For_Maintenance)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 123, with no payload; it is not the same class as
''' Msg_Status_Report_Completed_Prim (116).
''' </summary>
<Serializable>
Friend Class Prim_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(Prim_Status_Report_Completed.Id, Nothing)

    End Sub

    Public Shadows Const Id = 123

    Public Overrides Function GetStudioId() As String
        Return "3fc4aca1-441b-4d01-81d5-2e1a7dca9b54"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Prim_Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Prim_Status_Report_Completed.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Prim_Status_Report_Completed = DirectCast(POrigin, Prim_Status_Report_Completed)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Fault-kind signal with Id 124 and no payload. It is one of the three fault classes in this file,
''' alongside Release_for_maintenance and SCP_connection_established.
''' </summary>
<Serializable>
Friend Class Protocol_Error
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(Protocol_Error.Id, Nothing)

    End Sub

    Public Shadows Const Id = 124

    Public Overrides Function GetStudioId() As String
        Return "88eff041-6d2e-4ab1-afef-56485db4bab8"
    End Function

    ''' <summary>
    ''' The display name uses a space, "Protocol Error", so it cannot be produced from the class
    ''' name by adding the prefix alone.
    ''' </summary>
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Protocol Error"
    End Function

    ''' <summary>
    ''' One of the three GetMessageKind overrides in this file that return fault instead of alarm.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.fault
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Protocol_Error.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Protocol_Error = DirectCast(POrigin, Protocol_Error)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 125, with no payload; it is the counterpart of NotReady_For_PDI_Connection
''' (118).
''' </summary>
<Serializable>
Friend Class Ready_For_PDI_Connection
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(Ready_For_PDI_Connection.Id, Nothing)

    End Sub

    Public Shadows Const Id = 125

    Public Overrides Function GetStudioId() As String
        Return "95b88f34-42f9-4414-9071-1a912f517fb9"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Ready_For_PDI_Connection"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Ready_For_PDI_Connection.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Ready_For_PDI_Connection = DirectCast(POrigin, Ready_For_PDI_Connection)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 126, with no payload.
''' </summary>
<Serializable>
Friend Class Reboot_Required
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(Reboot_Required.Id, Nothing)

    End Sub

    Public Shadows Const Id = 126

    Public Overrides Function GetStudioId() As String
        Return "baa70868-a006-4d40-8231-d1939a17f02a"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Reboot_Required"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Reboot_Required.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Reboot_Required = DirectCast(POrigin, Reboot_Required)

        End If
        Return Change
    End Function

    ''' <summary>
    ''' Brackets only: an empty Txt with ShowContainment True becomes "()".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Fault-kind signal, Id 127, with no payload.
''' </summary>
<Serializable>
Friend Class Release_for_maintenance
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(Release_for_maintenance.Id, Nothing)

    End Sub

    Public Shadows Const Id = 127

    Public Overrides Function GetStudioId() As String
        Return "409b14af-ca63-4393-ac17-20588d91b1b9"
    End Function

    ''' <summary>
    ''' The display name "Release for maintenance" uses spaces where the class name has underscores.
    ''' </summary>
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Release for maintenance"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.fault
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Release_for_maintenance.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Release_for_maintenance = DirectCast(POrigin, Release_for_maintenance)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Fault-kind signal, Id 128, with no payload.
''' </summary>
<Serializable>
Friend Class SCP_connection_established
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(SCP_connection_established.Id, Nothing)

    End Sub

    Public Shadows Const Id = 128

    Public Overrides Function GetStudioId() As String
        Return "4ab3b38e-99e8-4e80-a33f-cdd26cee6a6e"
    End Function

    ''' <summary>
    ''' The display name uses spaces, "SCP connection established", rather than the underscored
    ''' class name.
    ''' </summary>
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.SCP connection established"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.fault
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(SCP_connection_established.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As SCP_connection_established = DirectCast(POrigin, SCP_connection_established)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 129, with no payload; it is the Sec counterpart of
''' Prim_Status_Report_Completed (123).
''' </summary>
<Serializable>
Friend Class Sec_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(Sec_Status_Report_Completed.Id, Nothing)

    End Sub

    Public Shadows Const Id = 129

    Public Overrides Function GetStudioId() As String
        Return "d5ad6537-c24e-403e-b5fb-3991e5da7201"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Sec_Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Sec_Status_Report_Completed.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Sec_Status_Report_Completed = DirectCast(POrigin, Sec_Status_Report_Completed)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 130, with no payload.
''' </summary>
<Serializable>
Friend Class Start_Prim_Status_Report
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(Start_Prim_Status_Report.Id, Nothing)

    End Sub

    Public Shadows Const Id = 130

    Public Overrides Function GetStudioId() As String
        Return "027787a1-8a78-4437-b5df-3c8d3a825bf7"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Prim_Status_Report"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Start_Prim_Status_Report.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Start_Prim_Status_Report = DirectCast(POrigin, Start_Prim_Status_Report)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal, Id 131, with no payload; it has the same shape as Start_Prim_Status_Report
''' (130).
''' </summary>
<Serializable>
Friend Class Start_Status_Report
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(Start_Status_Report.Id, Nothing)

    End Sub

    ''' <summary>
    ''' 131; the numbering follows declaration order, not name order.
    ''' </summary>
    Public Shadows Const Id = 131

    Public Overrides Function GetStudioId() As String
        Return "47bb0048-88db-4c87-9299-afca6f6388ab"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Status_Report"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    ''' <summary>
    ''' Sender constructor, passing Id 131 together with the sender.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Start_Status_Report.Id, Sndr)
    End Sub

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Start_Status_Report = DirectCast(POrigin, Start_Status_Report)

        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

''' <summary>
''' Alarm-kind signal with Id 132, the highest Id in this file, and no payload.
''' </summary>
<Serializable>
Friend Class Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable


    Public Sub New()
        MyBase.New(Status_Report_Completed.Id, Nothing)

    End Sub

    Public Shadows Const Id = 132

    Public Overrides Function GetStudioId() As String
        Return "a127c479-939f-4cec-bf78-5240468f37b1"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.alarm
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Status_Report_Completed.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False for Nothing and for every Status_Report_Completed origin; any other class
    ''' throws InvalidCastException from DirectCast.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim MSG As Status_Report_Completed = DirectCast(POrigin, Status_Report_Completed)

        End If
        Return Change
    End Function

    ''' <summary>
    ''' Adds "()" when ShowContainment is True and nothing otherwise.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

End Class

End Namespace

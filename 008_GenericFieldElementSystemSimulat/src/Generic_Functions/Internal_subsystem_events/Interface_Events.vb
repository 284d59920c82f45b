' Defines fifteen internal event messages that carry no payload, each a serializable subclass of
' SMEventMessage with a fixed integer Id from 46 to 60. Every class passes its Id and an optional
' sender to the base constructor. It describes itself to the framework through three overrides: a
' GUID-form studio id, a message name made of a prefix and the event name, and a message kind.
' Three classes report SMIndication and the rest report SMCommand. The classes declare no fields,
' so Copy only checks the type of its origin and ToText only adds a pair of empty parentheses.
Imports SMSupport
Imports SySimFWK
Namespace Generic_Functions.Internal_subsystem_events
#Region "Indications of Pdi Status"
''' <summary>
''' Event with no payload, sent as a command. Both constructors pass Id to the base
''' constructor.
''' </summary>
<Serializable> Friend Class NotReady_For_PDI_Connection
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The Ids run consecutively from 46 here to 60 in Status_Report_Completed, in the alphabetical
    ''' order of the class names, ignoring case.
    ''' </summary>
    Public Const Id As Integer = 46

    ''' <summary>
    ''' The parameterless form passes Nothing as the sender, so the base class receives only the Id.
    ''' </summary>
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        ' A fixed GUID-form literal, different in each class here, so every instance of a class
        ' returns the same value.
        Return "d311257e-4b59-44c9-ab48-6b3d9e0f87ea"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        ' The name is the prefix "Internal subsystem events." followed by the class name. Three
        ' classes further down use spaces in place of underscores, so a name cannot always be
        ' derived from its class name.
        Return "Internal subsystem events.NotReady_For_PDI_Connection"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        ' SMCommand, as in most classes here; Protocol_Error, Release_for_maintenance and
        ' SCP_connection_established return SMIndication instead.
        Return SMMessageType.SMCommand
    End Function

    ''' <summary>
    ''' Sndr is handed to the base unchanged and without a null check, so New(Nothing) makes the
    ''' same base call as the parameterless form.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        ' Passes Id, as the parameterless constructor does.
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@NotReady_For_PDI_Connection
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        ' The function result is False on every path; with no fields in the class, nothing is
        ' transferred from the origin.
        Copy = False
        ' A null origin skips the cast and returns False straight away.
        If Not POrigin Is Nothing Then
            ' CType to this exact class throws InvalidCastException when POrigin is a different
            ' ICopyable type, so a foreign origin ends in an exception rather than in False.
            Dim Origin = CType(POrigin, NotReady_For_PDI_Connection)
        End If
    End Function 'Copy - PSGeneric@NotReady_For_PDI_Connection

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        ' With ShowContainment set, "(" and then ")" are appended, so Txt = "Ev" becomes "Ev()".
        ' Without it, Txt is left as passed. Txt is ByRef, so the caller's own string variable
        ' receives the change.
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@NotReady_For_PDI_Connection

End Class 'NotReady_For_PDI_Connection

''' <summary>
''' Payload-free command event for a closed connection. Both constructors pass its Id, 47.
''' </summary>
<Serializable> Friend Class PDI_Connection_Closed
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' This is the second of the consecutive Ids; PDI_Connection_Established and
    ''' PDI_Connection_Started follow at 48 and 49.
    ''' </summary>
    Public Const Id As Integer = 47

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "24ced0b6-9cf2-42fb-85e3-fbf7917b3dec"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        ' The underscored name matches the class name exactly after the shared prefix.
        Return "Internal subsystem events.PDI_Connection_Closed"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMCommand
    End Function

    Public Sub New(ByVal Sndr As Object)
        ' As in the other classes, the sender is stored only by the base class, because this class
        ' has no fields.
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@PDI_Connection_Closed
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        ' Same behaviour as NotReady_For_PDI_Connection.Copy: False for a null origin or an origin
        ' of this type, and an exception for any other type.
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Origin = CType(POrigin, PDI_Connection_Closed)
        End If
    End Function 'Copy - PSGeneric@PDI_Connection_Closed

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        ' Only the two parentheses are appended, because there is no payload to print between
        ' them.
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@PDI_Connection_Closed

End Class 'PDI_Connection_Closed

''' <summary>
''' Payload-free command event for an established connection. Both constructors pass its Id,
''' 48.
''' </summary>
<Serializable> Friend Class PDI_Connection_Established
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 48

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "04df990a-6eba-4e23-a57b-5eab14676c39"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        ' Like its neighbours, the name keeps the underscores of the class name.
        Return "Internal subsystem events.PDI_Connection_Established"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMCommand
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@PDI_Connection_Established
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            ' A PDI_Connection_Closed passed in makes this cast throw, although both classes have
            ' the same members, because CType checks the exact runtime type.
            Dim Origin = CType(POrigin, PDI_Connection_Established)
        End If
    End Function 'Copy - PSGeneric@PDI_Connection_Established

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@PDI_Connection_Established

End Class 'PDI_Connection_Established

''' <summary>
''' Payload-free command event for a started connection. Both constructors pass its Id, 49.
''' </summary>
<Serializable> Friend Class PDI_Connection_Started
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 49

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "96694ad1-1380-43ff-9c39-016a73b841f3"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.PDI_Connection_Started"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMCommand
    End Function

    ''' <summary>
    ''' Both constructors reach the same base call with Id 49; only the sender argument differs.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@PDI_Connection_Started
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Origin = CType(POrigin, PDI_Connection_Started)
        End If
    End Function 'Copy - PSGeneric@PDI_Connection_Started

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        ' For example, Txt = "Started" with ShowContainment True ends as "Started()", and with
        ' False it stays "Started".
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@PDI_Connection_Started

End Class 'PDI_Connection_Started

''' <summary>
''' A payload-free command event with Id 50. It is a separate class from Release_for_maintenance
''' further down, which has Id 55 and reports SMIndication.
''' </summary>
<Serializable> Friend Class PDI_Released_For_Maintenance
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 50

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "2b8501ee-7c09-41c7-950f-3e6a1ff2a718"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.PDI_Released_For_Maintenance"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMCommand
    End Function

    Public Sub New(ByVal Sndr As Object)
        ' The sender is passed through as given; the base class receives it together with Id 50.
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@PDI_Released_For_Maintenance
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Origin = CType(POrigin, PDI_Released_For_Maintenance)
        End If
    End Function 'Copy - PSGeneric@PDI_Released_For_Maintenance

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@PDI_Released_For_Maintenance

End Class 'PDI_Released_For_Maintenance

''' <summary>
''' A payload-free command event with Id 51. Because of the Serializable attribute, any field added
''' to this or a sibling class must be of a serializable type for the object to serialize.
''' </summary>
<Serializable> Friend Class Prim_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 51

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "3fc4aca1-441b-4d01-81d5-2e1a7dca9b54"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Prim_Status_Report_Completed"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMCommand
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@Prim_Status_Report_Completed
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            ' As elsewhere, a same-typed origin passes the cast and the result stays False.
            Dim Origin = CType(POrigin, Prim_Status_Report_Completed)
        End If
    End Function 'Copy - PSGeneric@Prim_Status_Report_Completed

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@Prim_Status_Report_Completed

End Class 'Prim_Status_Report_Completed

''' <summary>
''' A payload-free event with Id 52, and the first of the three classes here whose kind is
''' SMIndication.
''' </summary>
<Serializable> Friend Class Protocol_Error
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Both constructors pass this Id.
    ''' </summary>
    Public Const Id As Integer = 52

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "88eff041-6d2e-4ab1-afef-56485db4bab8"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        ' The name uses a space rather than an underscore, so a lookup by name must use "Internal
        ' subsystem events.Protocol Error" and not the class name.
        Return "Internal subsystem events.Protocol Error"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        ' SMIndication, unlike the SMCommand classes on either side of it in Id order.
        Return SMMessageType.SMIndication
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@Protocol_Error
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            ' A Release_for_maintenance passed in makes this cast throw, even though that class is
            ' also an indication.
            Dim Origin = CType(POrigin, Protocol_Error)
        End If
    End Function 'Copy - PSGeneric@Protocol_Error

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@Protocol_Error

End Class 'Protocol_Error

''' <summary>
''' Counterpart of NotReady_For_PDI_Connection (46). Both constructors pass its Id, 53.
''' </summary>
<Serializable> Friend Class Ready_For_PDI_Connection
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 53

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "95b88f34-42f9-4414-9071-1a912f517fb9"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        ' The name matches the class name after the prefix, as NotReady_For_PDI_Connection's name
        ' does.
        Return "Internal subsystem events.Ready_For_PDI_Connection"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMCommand
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@Ready_For_PDI_Connection
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            ' Null and same-typed origins both return False; only a different type changes the
            ' outcome, by throwing.
            Dim Origin = CType(POrigin, Ready_For_PDI_Connection)
        End If
    End Function 'Copy - PSGeneric@Ready_For_PDI_Connection

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@Ready_For_PDI_Connection

End Class 'Ready_For_PDI_Connection
#End Region

#Region "Requests of Pdi Status Changes"
''' <summary>
''' Payload-free command event requesting a reboot. Both constructors pass its Id, 54.
''' </summary>
<Serializable> Friend Class Reboot_Required
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' This is the only class inside the Requests region, and Id 54 continues the same sequence as
    ''' the Indications region rather than starting a new one.
    ''' </summary>
    Public Const Id As Integer = 54

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "baa70868-a006-4d40-8231-d1939a17f02a"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Reboot_Required"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMCommand
    End Function

    Public Sub New(ByVal Sndr As Object)
        ' The sender is handed straight to the base, together with Id 54.
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@Reboot_Required
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Origin = CType(POrigin, Reboot_Required)
        End If
    End Function 'Copy - PSGeneric@Reboot_Required

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@Reboot_Required

End Class 'Reboot_Required
#End Region

''' <summary>
''' A payload-free event with Id 55, declared outside both regions. It is the second of the three
''' SMIndication classes, and its message name uses spaces.
''' </summary>
<Serializable> Friend Class Release_for_maintenance
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 55

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "409b14af-ca63-4393-ac17-20588d91b1b9"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        ' The name is written with spaces and a lower-case m, so it differs from the class name by
        ' more than the underscores.
        Return "Internal subsystem events.Release for maintenance"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        ' SMIndication, matching Protocol_Error and SCP_connection_established.
        Return SMMessageType.SMIndication
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@Release_for_maintenance
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Origin = CType(POrigin, Release_for_maintenance)
        End If
    End Function 'Copy - PSGeneric@Release_for_maintenance

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@Release_for_maintenance

End Class 'Release_for_maintenance

''' <summary>
''' Payload-free indication for an SCP connection. Both constructors pass its Id, 56.
''' </summary>
<Serializable> Friend Class SCP_connection_established
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 56

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "4ab3b38e-99e8-4e80-a33f-cdd26cee6a6e"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        ' The three classes whose names use spaces (Protocol Error, Release for maintenance and
        ' this one) are exactly the three that return SMIndication; every SMCommand name keeps its
        ' underscores.
        Return "Internal subsystem events.SCP connection established"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMIndication
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@SCP_connection_established
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            ' The cast accepts only an SCP_connection_established, so passing either of the other
            ' two indication classes throws.
            Dim Origin = CType(POrigin, SCP_connection_established)
        End If
    End Function 'Copy - PSGeneric@SCP_connection_established

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@SCP_connection_established

End Class 'SCP_connection_established

''' <summary>
''' Payload-free command event for a completed secondary status report. Both constructors pass its
''' Id, 57.
''' </summary>
<Serializable> Friend Class Sec_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Id 57 falls between SCP_connection_established (56) and Start_Prim_Status_Report (58),
    ''' following the alphabetical order of the class names.
    ''' </summary>
    Public Const Id As Integer = 57

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "d5ad6537-c24e-403e-b5fb-3991e5da7201"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Sec_Status_Report_Completed"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        ' SMCommand, like the other status-report classes at Ids 51, 58, 59 and 60.
        Return SMMessageType.SMCommand
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@Sec_Status_Report_Completed
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Origin = CType(POrigin, Sec_Status_Report_Completed)
        End If
    End Function 'Copy - PSGeneric@Sec_Status_Report_Completed

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        ' As in every class here, nothing is written between the parentheses.
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@Sec_Status_Report_Completed

End Class 'Sec_Status_Report_Completed

''' <summary>
''' A payload-free command event with Id 58. It carries only its Id and sender, because the class
''' declares no fields of its own.
''' </summary>
<Serializable> Friend Class Start_Prim_Status_Report
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 58

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "027787a1-8a78-4437-b5df-3c8d3a825bf7"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Prim_Status_Report"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMCommand
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@Start_Prim_Status_Report
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            ' The cast checks the exact class, so a Start_Status_Report passed in throws, although
            ' the two classes differ only in their constants.
            Dim Origin = CType(POrigin, Start_Prim_Status_Report)
        End If
    End Function 'Copy - PSGeneric@Start_Prim_Status_Report

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@Start_Prim_Status_Report

End Class 'Start_Prim_Status_Report

''' <summary>
''' A payload-free command event with Id 59. Apart from its Id, studio id and message name, its body
''' matches Start_Prim_Status_Report line for line.
''' </summary>
<Serializable> Friend Class Start_Status_Report
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 59

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "47bb0048-88db-4c87-9299-afca6f6388ab"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Status_Report"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        ' SMCommand, the same kind as Start_Prim_Status_Report.
        Return SMMessageType.SMCommand
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@Start_Status_Report
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Origin = CType(POrigin, Start_Status_Report)
        End If
    End Function 'Copy - PSGeneric@Start_Status_Report

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@Start_Status_Report

End Class 'Start_Status_Report

''' <summary>
''' A payload-free command event with the highest Id in this file, 60, so 61 is the next number not
''' used here.
''' </summary>
<Serializable> Friend Class Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 60

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub


    'GetStudioId
    Public Overrides Function GetStudioId() As String
        Return "a127c479-939f-4cec-bf78-5240468f37b1"
    End Function

    'GetMessageName
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Status_Report_Completed"
    End Function

    'GetMessageKind
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMCommand
    End Function

    Public Sub New(ByVal Sndr As Object)
        ' This constructor passes the given sender to the base together with Id 60; the
        ' parameterless form passes Nothing instead.
        MyBase.New(Id, Sndr)

    End Sub 'New - PSGeneric@Status_Report_Completed
    'Copy
    Public Overridable Overloads Function Copy(ByVal POrigin As ICopyable) As Boolean _
    Implements ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Origin = CType(POrigin, Status_Report_Completed)
        End If
    End Function 'Copy - PSGeneric@Status_Report_Completed

    'ToText
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) _
    Implements ITextable.ToText
        ' For example, Txt = "Done" becomes "Done()" when ShowContainment is True and stays "Done"
        ' when it is False.
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub 'ToText - PSGeneric@Status_Report_Completed

End Class 'Status_Report_Completed

End Namespace

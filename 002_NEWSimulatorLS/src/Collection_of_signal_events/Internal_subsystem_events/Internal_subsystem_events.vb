' Defines seventeen message types that carry no data. Each is a subclass of SMEventMessage that
' the SySimFWK/SMSupport framework can identify by a fixed integer Id, running from 90 to 106 in
' declaration order. Every class passes its Id and an optional sender to the base constructor and
' returns a constant GUID string, a display name prefixed "Internal subsystem events." and a
' message kind. Each also implements ICopyable and ITextable, but those methods have no fields to
' handle. Fourteen classes report SMMessageType_Event, while Protocol_Error,
' Release_for_maintenance and SCP_connection_established report SMMessageType_Request. Option
' Strict Off is what lets each Copy assign its ICopyable argument to its own class without an
' explicit cast.
Option Strict Off
Option Explicit On

Imports SySimFWK
Imports SMSupport

Namespace Collection_of_signal_events.Internal_subsystem_events


''' <summary>
''' Has no fields, so an instance is fully described by its type, its Id of 90 and whatever sender
''' the constructor received. Code receiving it can tell it apart from the other classes here only
''' by that Id or by its type.
''' </summary>
<Serializable()> Friend Class Msg_Status_Report_Completed_Prim
Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The Ids in this file run 90 to 106 with no gaps and no repeats. A class added here needs a
    ''' value outside that range, or two types would share one Id and become indistinguishable by Id
    ''' alone.
    ''' </summary>
    Public Const Id As Integer = 90

    ''' <summary>
    ''' Passes Nothing as the sender to the base, for messages raised without a known originator.
    ''' </summary>
    Public Sub New()
        MyBase.New(Msg_Status_Report_Completed_Prim.Id, Nothing)
    End Sub

    ''' <summary>
    ''' The GUID is a literal, so every instance of this class reports the same identifier.
    ''' </summary>
    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("f4d3741a-1b7a-4361-acc9-35240f78358f")
    End Function

    ''' <summary>
    ''' Built from the prefix "Internal subsystem events." followed by the class name, unchanged.
    ''' </summary>
    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        Return ("Internal subsystem events.Msg_Status_Report_Completed_Prim")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Same as the parameterless form except that Sndr is recorded as the sender. Both overloads
    ''' pass Id, so the base message id always equals the constant above.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_Status_Report_Completed_Prim.Id, Sndr)
    End Sub

    ''' <summary>
    ''' There are no fields to transfer, so the result is False on every path. If POrigin is not
    ''' Nothing, it is converted implicitly to this class, and an origin of another ICopyable type
    ''' raises InvalidCastException at run time. A Nothing origin skips the conversion and simply
    ''' returns False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As Msg_Status_Report_Completed_Prim
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' With no fields, only the containment brackets are written. When ShowContainment is True, a
    ''' Txt of "x" comes back through ByRef as "x()"; when it is False, Txt is left exactly as
    ''' passed in.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' Mirrors Msg_Status_Report_Completed_Prim except for Id 91, its GUID and its name. A handler must
''' therefore switch on the Id or type to treat the two differently.
''' </summary>
<Serializable()> Friend Class Msg_Status_Report_Completed_Sec
Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Next value after the Prim variant's 90. The two must keep different Ids so a dispatcher
    ''' comparing Ids can separate them.
    ''' </summary>
    Public Const Id As Integer = 91

    ''' <summary>
    ''' No sender is recorded; the base receives Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New(Msg_Status_Report_Completed_Sec.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("8c9954e5-b247-49e8-af2b-0555030319e6")
    End Function

    ''' <summary>
    ''' Ends in _Sec where the Prim variant's name ends in _Prim; the rest of the string is
    ''' identical.
    ''' </summary>
    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        Return ("Internal subsystem events.Msg_Status_Report_Completed_Sec")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Stores Sndr as the sender alongside Id 91.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Msg_Status_Report_Completed_Sec.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False whether or not POrigin is Nothing. A non-Nothing origin of a different
    ''' concrete type fails the implicit conversion with InvalidCastException.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As Msg_Status_Report_Completed_Sec
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Appends "(" and then ")" only when ShowContainment is True, so "y" becomes "y()". Otherwise
    ''' Txt is untouched.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' An event with no payload, routed by Id 92.
''' </summary>
<Serializable()> Friend Class NotReady_For_PDI_Connection
Inherits SMEventMessage
    Implements ICopyable, ITextable

    'Generated when the subsystem is still not ready enough for making the PDI connection
    Public Const Id As Integer = 92

    ''' <summary>
    ''' Parameterless constructor; the sender stays Nothing in the base.
    ''' </summary>
    Public Sub New()
        MyBase.New(NotReady_For_PDI_Connection.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("d311257e-4b59-44c9-ab48-6b3d9e0f87ea")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' The name repeats the class name, including the capital R in NotReady.
        Return ("Internal subsystem events.NotReady_For_PDI_Connection")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Records Sndr; Id 92 is passed in both overloads.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(NotReady_For_PDI_Connection.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Only converts POrigin when it is not Nothing, and returns False either way. A mismatched
    ''' concrete type throws on that conversion.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As NotReady_For_PDI_Connection
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Produces "()" when ShowContainment is True and nothing otherwise, since there are no members
    ''' to list between the brackets.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' Another payload-free event, carrying Id 93.
''' </summary>
<Serializable()> Friend Class PDI_Connection_Closed
Inherits SMEventMessage
    Implements ICopyable, ITextable

    'This is generated when the PDI connection is closed for any reason
    Public Const Id As Integer = 93

    ''' <summary>
    ''' Creates the event without a sender.
    ''' </summary>
    Public Sub New()
        MyBase.New(PDI_Connection_Closed.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("24ced0b6-9cf2-42fb-85e3-fbf7917b3dec")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' Display name matches the class name after the shared prefix.
        Return ("Internal subsystem events.PDI_Connection_Closed")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Same Id as the parameterless form; only the sender differs.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(PDI_Connection_Closed.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Never returns True. Passing an ICopyable that is not a PDI_Connection_Closed throws at the
    ''' implicit conversion, while Nothing returns False at once.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As PDI_Connection_Closed
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Txt gains "()" only when ShowContainment is True.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' Payload-free event with Id 94, one of three PDI_Connection classes in this file using Ids 93 to
''' 95.
''' </summary>
<Serializable()> Friend Class PDI_Connection_Established
Inherits SMEventMessage
    Implements ICopyable, ITextable

    'It identifies that the connection from the PDI server has been created
    Public Const Id As Integer = 94

    ''' <summary>
    ''' Sender is Nothing for this overload.
    ''' </summary>
    Public Sub New()
        MyBase.New(PDI_Connection_Established.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("04df990a-6eba-4e23-a57b-5eab14676c39")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' The prefix plus the unchanged class name.
        Return ("Internal subsystem events.PDI_Connection_Established")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Both constructors feed Id 94 to the base, so the id cannot differ between instances.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(PDI_Connection_Established.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Has nothing to copy and yields False on every path. A non-matching origin type raises
    ''' InvalidCastException.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As PDI_Connection_Established
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Adds an empty pair of brackets under ShowContainment and otherwise leaves Txt as it was.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' Event with Id 95; it holds no state beyond what the base keeps.
''' </summary>
<Serializable()> Friend Class PDI_Connection_Started
Inherits SMEventMessage
    Implements ICopyable, ITextable

    'It identifies that the connection from the PDI server has been accepted
    Public Const Id As Integer = 95

    ''' <summary>
    ''' Builds the event without a sender.
    ''' </summary>
    Public Sub New()
        MyBase.New(PDI_Connection_Started.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("96694ad1-1380-43ff-9c39-016a73b841f3")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' Name equals the prefix followed by PDI_Connection_Started.
        Return ("Internal subsystem events.PDI_Connection_Started")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Passes Sndr through to the base with Id 95.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(PDI_Connection_Started.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Conversion of POrigin happens only when it is not Nothing; the function returns False in
    ''' either case.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As PDI_Connection_Started
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Writes "()" if ShowContainment is True; with False, the string passed in is returned
    ''' unchanged.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' Event with Id 96 and no fields.
''' </summary>
<Serializable()> Friend Class PDI_Released_For_Maintenance
Inherits SMEventMessage
    Implements ICopyable, ITextable

    'Generated when both PDI servers views the subsystem as released for maintenance
    Public Const Id As Integer = 96

    ''' <summary>
    ''' No sender; the base is given Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New(PDI_Released_For_Maintenance.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("2b8501ee-7c09-41c7-950f-3e6a1ff2a718")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' The prefix plus the class name as written.
        Return ("Internal subsystem events.PDI_Released_For_Maintenance")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Stores the given sender; the Id is the same as in the parameterless form.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(PDI_Released_For_Maintenance.Id, Sndr)
    End Sub

    ''' <summary>
    ''' An origin of any other concrete type fails the implicit cast, and the result is False
    ''' regardless.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As PDI_Released_For_Maintenance
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Only the containment brackets can be written, for example "z" becomes "z()".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' Event with Id 97. Its name differs only in word order from Msg_Status_Report_Completed_Prim (Id
''' 90), so the two are distinct messages.
''' </summary>
<Serializable()> Friend Class Prim_Status_Report_Completed
Inherits SMEventMessage
    Implements ICopyable, ITextable

    'Preliminar to sending the next report
    Public Const Id As Integer = 97

    ''' <summary>
    ''' Creates the event with no sender.
    ''' </summary>
    Public Sub New()
        MyBase.New(Prim_Status_Report_Completed.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("3fc4aca1-441b-4d01-81d5-2e1a7dca9b54")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' The name uses the Prim_ prefix order of the class name, not the _Prim suffix of Id 90.
        Return ("Internal subsystem events.Prim_Status_Report_Completed")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Id 97 goes to the base together with Sndr.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Prim_Status_Report_Completed.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False on every path; a mismatched origin type throws during the conversion.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As Prim_Status_Report_Completed
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Brackets are appended only under ShowContainment.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' One of the three Request-kind classes in this file, carrying Id 98 and no fields.
''' </summary>
<Serializable()> Friend Class Protocol_Error
Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 98

    Public Sub New()
        ' Request created without a sender.
        MyBase.New(Protocol_Error.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("88eff041-6d2e-4ab1-afef-56485db4bab8")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' Unlike the class name, the display name has a space in "Protocol Error". Code that
        ' compares names must use this string, not the type name.
        Return ("Internal subsystem events.Protocol Error")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        ' Reports Request rather than Event, like Release_for_maintenance and
        ' SCP_connection_established.
        Return SMMessageType.SMMessageType_Request
    End Function

    ''' <summary>
    ''' Records Sndr, with Id 98 as in the other overload.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Protocol_Error.Id, Sndr)
    End Sub

    ''' <summary>
    ''' No data to copy and False returned in all cases. A non-Protocol_Error origin raises
    ''' InvalidCastException when assigned.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As Protocol_Error
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Only "()" can be added to Txt, and only when ShowContainment is True.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' Event with Id 99, the counterpart of NotReady_For_PDI_Connection (Id 92).
''' </summary>
<Serializable()> Friend Class Ready_For_PDI_Connection
Inherits SMEventMessage
    Implements ICopyable, ITextable

    'Generated when the subsystem has reached enough readiness level for making PDI connection
    Public Const Id As Integer = 99

    ''' <summary>
    ''' Sender left as Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New(Ready_For_PDI_Connection.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("95b88f34-42f9-4414-9071-1a912f517fb9")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' The prefix followed by the class name unchanged.
        Return ("Internal subsystem events.Ready_For_PDI_Connection")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Passes Sndr with Id 99.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Ready_For_PDI_Connection.Id, Sndr)
    End Sub

    ''' <summary>
    ''' The result is False whether POrigin is Nothing or a matching instance; any other type throws
    ''' on conversion.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As Ready_For_PDI_Connection
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Appends empty brackets when ShowContainment is True.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' Event with Id 100 and no fields.
''' </summary>
<Serializable()> Friend Class Reboot_Required
Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 100

    ''' <summary>
    ''' No sender is recorded.
    ''' </summary>
    Public Sub New()
        MyBase.New(Reboot_Required.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("baa70868-a006-4d40-8231-d1939a17f02a")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' Display name equals the prefix plus Reboot_Required.
        Return ("Internal subsystem events.Reboot_Required")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Id 100 reaches the base with the given sender.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Reboot_Required.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Copies nothing and returns False. A wrong concrete origin type fails the implicit cast.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As Reboot_Required
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Txt becomes Txt &amp; "()" under ShowContainment; otherwise it is unchanged.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' A Request-kind message with Id 101.
''' </summary>
<Serializable()> Friend Class Release_for_maintenance
Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 101

    ''' <summary>
    ''' Request created without a sender.
    ''' </summary>
    Public Sub New()
        MyBase.New(Release_for_maintenance.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("409b14af-ca63-4393-ac17-20588d91b1b9")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' Uses spaces and a lower-case word order ("Release for maintenance") rather than the
        ' underscored class name.
        Return ("Internal subsystem events.Release for maintenance")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        ' Request kind, unlike most classes in this file.
        Return SMMessageType.SMMessageType_Request
    End Function

    ''' <summary>
    ''' Sender is stored alongside Id 101.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Release_for_maintenance.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False on every path; an origin that is not a Release_for_maintenance raises
    ''' InvalidCastException.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As Release_for_maintenance
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Only the containment brackets are written.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' A Request-kind message with Id 102 and no fields.
''' </summary>
<Serializable()> Friend Class SCP_connection_established
Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 102

    ''' <summary>
    ''' No sender; the base receives Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New(SCP_connection_established.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("4ab3b38e-99e8-4e80-a33f-cdd26cee6a6e")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' Written with spaces, "SCP connection established", rather than the underscored class
        ' name.
        Return ("Internal subsystem events.SCP connection established")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        ' Request kind, the third such class in this file.
        Return SMMessageType.SMMessageType_Request
    End Function

    ''' <summary>
    ''' Id 102 plus the supplied sender go to the base.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(SCP_connection_established.Id, Sndr)
    End Sub

    ''' <summary>
    ''' False is returned in all cases; a mismatched origin throws on the implicit conversion.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As SCP_connection_established
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Adds "()" only when ShowContainment is True.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' Event with Id 103, the Sec counterpart of Prim_Status_Report_Completed (Id 97).
''' </summary>
<Serializable()> Friend Class Sec_Status_Report_Completed
Inherits SMEventMessage
    Implements ICopyable, ITextable

    'Preliminar to sending the next report
    Public Const Id As Integer = 103

    ''' <summary>
    ''' Created without a sender.
    ''' </summary>
    Public Sub New()
        MyBase.New(Sec_Status_Report_Completed.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("d5ad6537-c24e-403e-b5fb-3991e5da7201")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' The prefix plus the class name, with Sec_ leading as in Id 97's Prim_ form.
        Return ("Internal subsystem events.Sec_Status_Report_Completed")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Passes Sndr with Id 103.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Sec_Status_Report_Completed.Id, Sndr)
    End Sub

    ''' <summary>
    ''' No fields, so False on every path. A non-matching origin type throws when assigned.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As Sec_Status_Report_Completed
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Txt gains empty brackets only under ShowContainment.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' Event with Id 104 and no fields.
''' </summary>
<Serializable()> Friend Class Start_Prim_Status_Report
Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 104

    ''' <summary>
    ''' No sender for this overload.
    ''' </summary>
    Public Sub New()
        MyBase.New(Start_Prim_Status_Report.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("027787a1-8a78-4437-b5df-3c8d3a825bf7")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' Name is the prefix followed by Start_Prim_Status_Report.
        Return ("Internal subsystem events.Start_Prim_Status_Report")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Records the sender with Id 104.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Start_Prim_Status_Report.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False regardless. A non-Nothing origin of another type raises InvalidCastException.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As Start_Prim_Status_Report
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Writes "()" when ShowContainment is True and nothing otherwise.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' Event with Id 105; it has no Prim or Sec qualifier, unlike Id 104.
''' </summary>
<Serializable()> Friend Class Start_Status_Report
Inherits SMEventMessage
    Implements ICopyable, ITextable

    Public Const Id As Integer = 105

    ''' <summary>
    ''' Sender stays Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New(Start_Status_Report.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("47bb0048-88db-4c87-9299-afca6f6388ab")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' The prefix plus the class name unchanged.
        Return ("Internal subsystem events.Start_Status_Report")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Id 105 is used in both constructors, so it never varies per instance.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Start_Status_Report.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Converts only a non-Nothing origin and returns False either way.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As Start_Status_Report
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Only "()" can be appended, and only under ShowContainment.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class


''' <summary>
''' Event with Id 106, the last and highest Id in this file. It has no Prim or Sec qualifier, unlike
''' Ids 97 and 103.
''' </summary>
<Serializable()> Friend Class Status_Report_Completed
Inherits SMEventMessage
    Implements ICopyable, ITextable

    'Preliminar to sending the next report
    Public Const Id As Integer = 106

    ''' <summary>
    ''' Created with Nothing as the sender.
    ''' </summary>
    Public Sub New()
        MyBase.New(Status_Report_Completed.Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String ' Returns the Studio Object Id
        Return ("a127c479-939f-4cec-bf78-5240468f37b1")
    End Function

    Public Overrides Function GetMessageName() As String 'Returns the name of the message
        ' Display name equals the prefix followed by Status_Report_Completed.
        Return ("Internal subsystem events.Status_Report_Completed")
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType 'Returns the kind of message (SMMessageType_Request,SMMessageType_Response,SMMessageType_Event)
        Return SMMessageType.SMMessageType_Event
    End Function

    ''' <summary>
    ''' Supplies Sndr and Id 106 to the base.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Status_Report_Completed.Id, Sndr)
    End Sub

    ''' <summary>
    ''' Copies nothing and returns False. An origin of another concrete type fails the implicit cast
    ''' at run time.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetVal As Boolean = False
        If POrigin IsNot Nothing Then
            Dim mymsg As Status_Report_Completed
            mymsg = POrigin
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' With ShowContainment True, "w" becomes "w()"; with False, Txt is passed back unchanged.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class

End Namespace

' Defines the simulator's event and status messages as serializable subclasses of
' SMSupport.SMEventMessage, in two nested namespaces. The internal subsystem events carry no
' payload, while the LC events carry one or two state fields. Each class pairs a platform message
' Id, which is handed to the base constructor, with a fixed studio identifier string, a dotted
' display name and a message kind of Event or SignalStatus. Instances are built bare, with a
' sender or, in the LC group, from their state values. Copy pulls state from another instance of
' the same class field by field and reports whether anything changed, and ToText appends the
' fields to a caller-owned text buffer, optionally wrapped in parentheses.
Imports SySimFWK
Imports Simulation_Package

Namespace Collection_of_signal_events
Namespace Internal_subsystem_events
''' <summary>
''' Payload-free message with Id 108, and one of the few here whose kind is Event rather than
''' SignalStatus; instances differ only in what the base class holds, such as the sender.
''' </summary>
<Serializable()> Friend Class Protocol_Error
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Unique identifier (message Id) for this class of messages
	''' </summary>
	Public Const Id As Integer = 108 'Unique message Id Assigned by Platform

	''' <summary>
	''' Builds the message with no sender; the class Id constant is the only value passed to the
	''' base, which ties every instance of this class to number 108.
	''' </summary>
	Public Sub New()
		MyBase.New(Id)
	End Sub
	''' <summary>
	''' Fixed string returned unchanged for every instance, and distinct from the studio strings of
	''' every other class in this file.
	''' </summary>
	Public Overrides Function GetStudioId() As String
		Return "88eff041-6d2e-4ab1-afef-56485db4bab8"
	End Function
	''' <summary>
	''' Display name in group.name form; the text uses spaces ("Protocol Error") where the class
	''' name uses an underscore, so code matching on this string must use the exact text, not the
	''' type name.
	''' </summary>
	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Protocol Error"
	End Function
	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Event
	End Function

	''' <summary>
	''' Same as the parameterless constructor, but also forwards the sender object to the base
	''' class.
	''' </summary>
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub

	''' <summary>
	''' With no fields declared in this class there is nothing to transfer, so the result stays
	''' False for any origin, Nothing included. The CType still runs, so an origin of another class
	''' raises InvalidCastException instead of returning False.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Dim lResult As Boolean = False
		If Not POrigin Is Nothing Then
			Dim lOrigEvt As Protocol_Error = CType(POrigin, Protocol_Error)
		End If
		Return lResult
	End Function

	''' <summary>
	''' With ShowContainment True the buffer gains an empty pair, so "X" becomes "X()"; with False,
	''' Txt is left exactly as it was because there are no fields to write.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class


''' <summary>
''' Payload-free message with Id 109, reported as SignalStatus; unlike Protocol_Error, its display
''' name keeps the underscores of the class name.
''' </summary>
<Serializable()> Friend Class Ready_For_PDI_Connection
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Unique identifier (message Id) for this class of messages
	''' </summary>
	Public Const Id As Integer = 109 'Unique message Id Assigned by Platform

	Public Sub New()
		MyBase.New(Id)
	End Sub
	''' <summary>
	''' Constant per class; it does not depend on the instance or on the sender.
	''' </summary>
	Public Overrides Function GetStudioId() As String
		Return "95b88f34-42f9-4414-9071-1a912f517fb9"
	End Function
	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Ready_For_PDI_Connection"
	End Function
	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SignalStatus
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub

	''' <summary>
	''' Same contract as Protocol_Error.Copy: it returns False for Nothing or for any instance of
	''' this class, and an origin of another type fails in the CType conversion.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Dim lResult As Boolean = False
		If Not POrigin Is Nothing Then
			Dim lOrigEvt As Ready_For_PDI_Connection = CType(POrigin, Ready_For_PDI_Connection)
		End If
		Return lResult
	End Function

	''' <summary>
	''' Writes "()" only when containment is requested, since the message has no fields to list.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class

''' <summary>
''' Payload-free SignalStatus message with Id 110; the whole meaning is in the message type and the
''' sender.
''' </summary>
<Serializable()> Friend Class Reboot_Required
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Unique identifier (message Id) for this class of messages
	''' </summary>
	Public Const Id As Integer = 110 'Unique message Id Assigned by Platform

	Public Sub New()
		MyBase.New(Id)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "baa70868-a006-4d40-8231-d1939a17f02a"
	End Function
	Public Overrides Function GetMessageName() As String
		' Name text matches the class name exactly, underscore included.
		Return "Internal subsystem events.Reboot_Required"
	End Function
	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SignalStatus
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub

	''' <summary>
	''' No state to copy, so the method only validates the origin's type and always reports no
	''' change.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Dim lResult As Boolean = False
		If Not POrigin Is Nothing Then
			Dim lOrigEvt As Reboot_Required = CType(POrigin, Reboot_Required)
		End If
		Return lResult
	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class

''' <summary>
''' Payload-free message with Id 111 and message kind Event.
''' </summary>
<Serializable()> Friend Class Release_for_maintenance
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Unique identifier (message Id) for this class of messages
	''' </summary>
	Public Const Id As Integer = 111 'Unique message Id Assigned by Platform

	Public Sub New()
		MyBase.New(Id)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "409b14af-ca63-4393-ac17-20588d91b1b9"
	End Function
	Public Overrides Function GetMessageName() As String
		' The display name uses spaces ("Release for maintenance"), so it differs from the class
		' identifier.
		Return "Internal subsystem events.Release for maintenance"
	End Function
	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Event
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub

	''' <summary>
	''' The result is always False; a caller that uses the return value to detect changes will never
	''' see one from this class.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Dim lResult As Boolean = False
		If Not POrigin Is Nothing Then
			Dim lOrigEvt As Release_for_maintenance = CType(POrigin, Release_for_maintenance)
		End If
		Return lResult
	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class

''' <summary>
''' Payload-free message with Id 112 and message kind Event, the third of this kind in the internal
''' group.
''' </summary>
<Serializable()> Friend Class SCP_connection_established
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 112 'Unique message Id Assigned by Platform

    Public Sub New()
        MyBase.New(Id)
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "4ab3b38e-99e8-4e80-a33f-cdd26cee6a6e"
    End Function
    Public Overrides Function GetMessageName() As String
        ' The display text uses spaces and keeps "SCP" in capitals, as the class name does.
        Return "Internal subsystem events.SCP connection established"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Only the type of POrigin matters here: a matching instance or Nothing yields False, and a
    ''' mismatched type throws.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As SCP_connection_established = CType(POrigin, SCP_connection_established)
        End If
        Return lResult
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Payload-free SignalStatus message with Id 113.
''' </summary>
<Serializable()> Friend Class Sec_Status_Report_Completed
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 113 'Unique message Id Assigned by Platform

    Public Sub New()
        MyBase.New(Id)
    End Sub
    ''' <summary>
    ''' A per-class constant kept beside the numeric Id; both identify the message type, but neither
    ''' is derived from the other.
    ''' </summary>
    Public Overrides Function GetStudioId() As String
        Return "d5ad6537-c24e-403e-b5fb-3991e5da7201"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Sec_Status_Report_Completed"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False in every non-throwing case, because there is no field whose difference could
    ''' set lResult.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Sec_Status_Report_Completed = CType(POrigin, Sec_Status_Report_Completed)
        End If
        Return lResult
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Payload-free SignalStatus message with Id 114.
''' </summary>
<Serializable()> Friend Class Start_Prim_Status_Report
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 114 'Unique message Id Assigned by Platform

    Public Sub New()
        MyBase.New(Id)
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "027787a1-8a78-4437-b5df-3c8d3a825bf7"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Prim_Status_Report"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' The cast checks that the origin is a Start_Prim_Status_Report and has no other effect on the
    ''' result, which stays False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Start_Prim_Status_Report = CType(POrigin, Start_Prim_Status_Report)
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' The output is either nothing or "()", depending only on ShowContainment.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Payload-free SignalStatus message with Id 115, a separate type from Start_Prim_Status_Report
''' with its own Id and studio string.
''' </summary>
<Serializable()> Friend Class Start_Status_Report
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 115 'Unique message Id Assigned by Platform

    Public Sub New()
        MyBase.New(Id)
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "47bb0048-88db-4c87-9299-afca6f6388ab"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Status_Report"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Nothing to copy, so the method returns False for a matching origin or for Nothing.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Start_Status_Report = CType(POrigin, Start_Status_Report)
        End If
        Return lResult
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Payload-free SignalStatus message with Id 116, the last Id in the internal subsystem group; the
''' LC events continue the sequence at 117.
''' </summary>
<Serializable()> Friend Class Status_Report_Completed
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 116 'Unique message Id Assigned by Platform

    Public Sub New()
        MyBase.New(Id)
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "a127c479-939f-4cec-bf78-5240468f37b1"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Status_Report_Completed"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Type check only, so the result is always False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Status_Report_Completed = CType(POrigin, Status_Report_Completed)
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' Appends "()" when containment is requested and otherwise leaves the buffer alone.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
End Namespace

Namespace LC_Events
''' <summary>
''' Command the activation of the LC (Envelope
''' </summary>
<Serializable()> Friend Class Cd_Activation
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The commanded state carried by the message. The field is public and writable: the state
    ''' constructor or Copy sets it, while the sender constructor leaves it at its type's default
    ''' value.
    ''' </summary>
    Public CommandedActivationState As ActivationControlableState
    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 117 'Unique message Id Assigned by Platform

    ''' <summary>
    ''' Builds the message from a state value but without a sender, passing only Id 117 to the base.
    ''' </summary>
    Public Sub New(ByVal CommandedActivationState As ActivationControlableState)
        MyBase.New(Id)
        Me.CommandedActivationState = CommandedActivationState
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "76a36768-e460-4340-9059-af9fa5f2e0ac"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "LC Events.Cd_Activation"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    ''' <summary>
    ''' Sender-only construction leaves CommandedActivationState at its default, so a caller that
    ''' needs a specific state must assign the field afterwards or fill it through Copy.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' The field is copied only when it differs, and the method returns True in that case. For
    ''' example, if this instance holds S1 and POrigin holds S2, the field becomes S2 and True is
    ''' returned, while repeating the call returns False. Nothing also returns False, and an origin
    ''' of another class throws in CType.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Cd_Activation = CType(POrigin, Cd_Activation)
            ' In a single-line If, both statements after the colon belong to the Then branch, so
            ' lResult turns True only when a value really changed.
            If Me.CommandedActivationState <> lOrigEvt.CommandedActivationState Then Me.CommandedActivationState = lOrigEvt.CommandedActivationState : lResult = True
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' Trace with Txt = "" and ShowContainment True: "(" is appended, the comma check sees the
    ''' trailing "(" and adds nothing, the state text follows, then ")". With Txt = "A" and
    ''' ShowContainment False, a comma goes in first, giving "A," followed by the state text.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        ' The separator rule puts a comma in only when something precedes this field and that
        ' something is not an opening bracket, so the first item in an empty buffer or in a new
        ' group gets no leading comma.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ' The field is handed to ODataUtils.ToText together with the same buffer, so its text
        ' lands after the separator written above.
        ODataUtils.ToText(Me.CommandedActivationState, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Carries a commanded deactivation state under Id 118, with the same construction, Copy and ToText
''' pattern as Cd_Activation.
''' </summary>
<Serializable()> Friend Class Cd_Deactivation
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Set by the state constructor or by Copy; left at its default when the sender constructor is
    ''' used.
    ''' </summary>
    Public CommandedDeactivationState As DeactivationControlableState
    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 118 'Unique message Id Assigned by Platform

    Public Sub New(ByVal CommandedDeactivationState As DeactivationControlableState)
        MyBase.New(Id)
        Me.CommandedDeactivationState = CommandedDeactivationState
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "8cb5eb92-b5ac-4efb-a330-9082505a1d48"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "LC Events.Cd_Deactivation"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns True only when CommandedDeactivationState differed from the origin's value and was
    ''' overwritten; equal values leave the instance untouched and return False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Cd_Deactivation = CType(POrigin, Cd_Deactivation)
            If Me.CommandedDeactivationState <> lOrigEvt.CommandedDeactivationState Then Me.CommandedDeactivationState = lOrigEvt.CommandedDeactivationState : lResult = True
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' Output shape is "(state)" with containment, or ",state" when appended after existing text
    ''' without containment.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(Me.CommandedDeactivationState, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Carries a commanded isolate state under Id 119.
''' </summary>
<Serializable()> Friend Class Cd_Isolate_LC
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The only payload of this message; Copy compares it with &lt;&gt;, so its type must support
    ''' that operator.
    ''' </summary>
    Public CommandedIsolateState As IsolateLevelCrossingControlableState
    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 119 'Unique message Id Assigned by Platform

    Public Sub New(ByVal CommandedIsolateState As IsolateLevelCrossingControlableState)
        MyBase.New(Id)
        Me.CommandedIsolateState = CommandedIsolateState
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "5c02172a-6a2e-426a-a3e4-f2cae1c53393"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "LC Events.Cd_Isolate_LC"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' A single-field change check: a different origin value is copied and reported with True, and
    ''' an identical value or Nothing gives False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Cd_Isolate_LC = CType(POrigin, Cd_Isolate_LC)
            If Me.CommandedIsolateState <> lOrigEvt.CommandedIsolateState Then Me.CommandedIsolateState = lOrigEvt.CommandedIsolateState : lResult = True
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' Because the comma check reads the buffer, several messages can be written into one Txt in
    ''' sequence, and each is separated automatically unless the buffer ends in "(".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(Me.CommandedIsolateState, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Carries a commanded local operation handover state under Id 120; it is the command counterpart
''' of Msg_Local_Operation_Handover, which reports a LocalOperationHandoverState.
''' </summary>
<Serializable()> Friend Class Cd_Local_Operation_Handover
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Holds a LocalOperationHandoverControlableState, a separate type from the
    ''' LocalOperationHandoverState reported by Msg_Local_Operation_Handover, so values cannot be
    ''' assigned between the two fields directly.
    ''' </summary>
    Public CommandedHandoverState As LocalOperationHandoverControlableState
    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 120 'Unique message Id Assigned by Platform

    Public Sub New(ByVal CommandedHandoverState As LocalOperationHandoverControlableState)
        MyBase.New(Id)
        Me.CommandedHandoverState = CommandedHandoverState
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "f3d8afba-a59c-44be-a5df-d2d3f71dfb8e"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "LC Events.Cd_Local_Operation_Handover"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Overwrites CommandedHandoverState from the origin only when they differ, and returns whether
    ''' it did.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Cd_Local_Operation_Handover = CType(POrigin, Cd_Local_Operation_Handover)
            If Me.CommandedHandoverState <> lOrigEvt.CommandedHandoverState Then Me.CommandedHandoverState = lOrigEvt.CommandedHandoverState : lResult = True
        End If
        Return lResult
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(Me.CommandedHandoverState, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Reports a detection element status under Id 121; the field is named Reported rather than
''' Commanded, matching the Msg prefix of the class.
''' </summary>
<Serializable()> Friend Class Msg_Detection_Element_Status
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Filled by the state constructor or by Copy; defaults when the instance is built from a
    ''' sender alone.
    ''' </summary>
    Public ReportedDetectionElementStatusState As DetectionElementStatusState
    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 121 'Unique message Id Assigned by Platform

    Public Sub New(ByVal ReportedDetectionElementStatusState As DetectionElementStatusState)
        MyBase.New(Id)
        Me.ReportedDetectionElementStatusState = ReportedDetectionElementStatusState
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "b77cddaa-3391-4a44-a7bb-eabbc50857a9"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_Detection_Element_Status"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' The return value tells the caller whether the reported detection status actually changed,
    ''' which is False when the origin already held the same value.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Msg_Detection_Element_Status = CType(POrigin, Msg_Detection_Element_Status)
            If Me.ReportedDetectionElementStatusState <> lOrigEvt.ReportedDetectionElementStatusState Then Me.ReportedDetectionElementStatusState = lOrigEvt.ReportedDetectionElementStatusState : lResult = True
        End If
        Return lResult
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(Me.ReportedDetectionElementStatusState, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Reports two failure states together under Id 122: non-critical first, then critical. The same
''' order is used by the constructor, by Copy and by ToText.
''' </summary>
<Serializable()> Friend Class Msg_LC_Failure_Status
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The first field written by ToText, with no leading comma when the buffer is empty or ends in
    ''' "(".
    ''' </summary>
    Public ReportedNonCriticalFailureState As NonCriticalFailureStatusState
    ''' <summary>
    ''' The second field; in ToText it is always preceded by a comma whenever anything was written
    ''' before it.
    ''' </summary>
    Public ReportedCriticalFailureState As CriticalFailureStatusState
    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 122 'Unique message Id Assigned by Platform

    ''' <summary>
    ''' Positional parameters follow the field order, non-critical before critical, and the two
    ''' values are stored without validation.
    ''' </summary>
    Public Sub New(ByVal ReportedNonCriticalFailureState As NonCriticalFailureStatusState, ByVal ReportedCriticalFailureState As CriticalFailureStatusState)
        MyBase.New(Id)
        Me.ReportedNonCriticalFailureState = ReportedNonCriticalFailureState
        Me.ReportedCriticalFailureState = ReportedCriticalFailureState
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "e7aa22f0-e7a5-494d-a418-be0d257f0ad8"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_LC_Failure_Status"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' The two comparisons run independently, and the result is True if either field changed. For
    ''' example, if only the critical state differs, just that field is overwritten and True is
    ''' returned, while the non-critical value is kept.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Msg_LC_Failure_Status = CType(POrigin, Msg_LC_Failure_Status)
            If Me.ReportedNonCriticalFailureState <> lOrigEvt.ReportedNonCriticalFailureState Then Me.ReportedNonCriticalFailureState = lOrigEvt.ReportedNonCriticalFailureState : lResult = True
            If Me.ReportedCriticalFailureState <> lOrigEvt.ReportedCriticalFailureState Then Me.ReportedCriticalFailureState = lOrigEvt.ReportedCriticalFailureState : lResult = True
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' Trace with Txt = "" and ShowContainment True: "(" is appended, then the non-critical text
    ''' with no comma, then "," and the critical text, then ")", giving "(a,b)".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(Me.ReportedNonCriticalFailureState, Txt, False)
        ' This check runs again between the two fields, so a comma separates them as long as the
        ' buffer is not empty and does not end in "(" at that moment.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(Me.ReportedCriticalFailureState, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Reports a functional status under Id 123, held in a field named ReportedActivationlStatusState.
''' </summary>
<Serializable()> Friend Class Msg_LC_Functional_Status
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The field name differs from its type FunctionalStatusState, so code looking it up by name
    ''' must use ReportedActivationlStatusState as written.
    ''' </summary>
    Public ReportedActivationlStatusState As FunctionalStatusState
    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 123 'Unique message Id Assigned by Platform

    Public Sub New(ByVal ReportedActivationlStatusState As FunctionalStatusState)
        MyBase.New(Id)
        Me.ReportedActivationlStatusState = ReportedActivationlStatusState
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "8dd37128-1fa9-423e-be86-43cdb970f22b"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_LC_Functional_Status"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Copies ReportedActivationlStatusState when it differs and returns True; otherwise it returns
    ''' False with nothing changed.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Msg_LC_Functional_Status = CType(POrigin, Msg_LC_Functional_Status)
            If Me.ReportedActivationlStatusState <> lOrigEvt.ReportedActivationlStatusState Then Me.ReportedActivationlStatusState = lOrigEvt.ReportedActivationlStatusState : lResult = True
        End If
        Return lResult
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(Me.ReportedActivationlStatusState, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Reports a time overrun state and a monitoring parameter status together under Id 124.
''' </summary>
<Serializable()> Friend Class Msg_LC_Monitoring_Status
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    Public ReportedTimeOverrunState As TimeOverrunState
    ''' <summary>
    ''' Typed as ChangendMonitoringStatus, spelled as written; the second field in constructor, Copy
    ''' and ToText order.
    ''' </summary>
    Public ReportedChangedMonitoringParameter As ChangendMonitoringStatus
    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 124 'Unique message Id Assigned by Platform

    ''' <summary>
    ''' Stores both values as given, time overrun first, so the argument order must match the field
    ''' order.
    ''' </summary>
    Public Sub New(ByVal ReportedTimeOverrunState As TimeOverrunState, ByVal ReportedChangedMonitoringParameter As ChangendMonitoringStatus)
        MyBase.New(Id)
        Me.ReportedTimeOverrunState = ReportedTimeOverrunState
        Me.ReportedChangedMonitoringParameter = ReportedChangedMonitoringParameter
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "565e0899-60ff-43b9-953a-7748748fe59e"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_LC_Monitoring_Status"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Each field is compared and copied on its own, and a change in either one makes the method
    ''' return True; for example, a different time overrun with an equal monitoring status copies
    ''' one field and still returns True.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Msg_LC_Monitoring_Status = CType(POrigin, Msg_LC_Monitoring_Status)
            If Me.ReportedTimeOverrunState <> lOrigEvt.ReportedTimeOverrunState Then Me.ReportedTimeOverrunState = lOrigEvt.ReportedTimeOverrunState : lResult = True
            If Me.ReportedChangedMonitoringParameter <> lOrigEvt.ReportedChangedMonitoringParameter Then Me.ReportedChangedMonitoringParameter = lOrigEvt.ReportedChangedMonitoringParameter : lResult = True
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' Writes "(overrun,monitoring)" with containment, or appends both values after a separating
    ''' comma when the buffer already holds text.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(Me.ReportedTimeOverrunState, Txt, False)
        ' The second separator relies on the first field's text having been written, so the comma
        ' lands between the two values.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(Me.ReportedChangedMonitoringParameter, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Reports the local operation handover state under Id 125.
''' </summary>
<Serializable()> Friend Class Msg_Local_Operation_Handover
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' A LocalOperationHandoverState, the reported counterpart of the controllable state carried by
    ''' Cd_Local_Operation_Handover.
    ''' </summary>
    Public ReportedLocalOperationHandoverState As LocalOperationHandoverState
    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 125 'Unique message Id Assigned by Platform

    Public Sub New(ByVal ReportedLocalOperationHandoverState As LocalOperationHandoverState)
        MyBase.New(Id)
        Me.ReportedLocalOperationHandoverState = ReportedLocalOperationHandoverState
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "28156a81-60b9-43d4-9516-2ed8890ad9fb"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_Local_Operation_Handover"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns True only when the reported handover state differs from the origin's value and is
    ''' therefore replaced.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Msg_Local_Operation_Handover = CType(POrigin, Msg_Local_Operation_Handover)
            If Me.ReportedLocalOperationHandoverState <> lOrigEvt.ReportedLocalOperationHandoverState Then Me.ReportedLocalOperationHandoverState = lOrigEvt.ReportedLocalOperationHandoverState : lResult = True
        End If
        Return lResult
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(Me.ReportedLocalOperationHandoverState, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

''' <summary>
''' Reports a local request state under Id 126, the last Id in this file.
''' </summary>
<Serializable()> Friend Class Msg_Local_Request
    Inherits SMSupport.SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The single payload of the message; it keeps its default value when the message is built from
    ''' a sender alone.
    ''' </summary>
    Public ReportedLocalRequestState As LocalRequestState
    ''' <summary>
    ''' Unique identifier (message Id) for this class of messages
    ''' </summary>
    Public Const Id As Integer = 126 'Unique message Id Assigned by Platform

    Public Sub New(ByVal ReportedLocalRequestState As LocalRequestState)
        MyBase.New(Id)
        Me.ReportedLocalRequestState = ReportedLocalRequestState
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "98a33d43-feb2-460c-9b5c-6a6e052a2d45"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_Local_Request"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SignalStatus
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' The change check follows the same pattern as the other single-field messages: a different
    ''' origin value is copied and yields True, and an equal value or Nothing yields False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim lResult As Boolean = False
        If Not POrigin Is Nothing Then
            Dim lOrigEvt As Msg_Local_Request = CType(POrigin, Msg_Local_Request)
            If Me.ReportedLocalRequestState <> lOrigEvt.ReportedLocalRequestState Then Me.ReportedLocalRequestState = lOrigEvt.ReportedLocalRequestState : lResult = True
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' Appends "(state)" when containment is requested, or the state after a comma when appending
    ''' to non-empty text without containment.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(Me.ReportedLocalRequestState, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
End Namespace
End Namespace

' Defines the internal subsystem event messages as serializable subclasses of
' SMSupport.SMEventMessage, each with its own integer Id from 81 to 104, a constant identifier
' string and a display name starting with "Internal subsystem events.". Every class has two
' constructors: a parameterless one and one that takes a sender object, and both forward the Id to
' the base class. Msg_PDI_Version_Check and Msg_Reset_PDI also carry payload fields, which an
' extra constructor fills. Through ICopyable.Copy a message takes over the payload of another
' instance of the same class and reports whether anything changed. Through ITextable.ToText it
' appends that payload to a caller's text buffer, optionally inside parentheses.
' Content_Telegram_Error, Disconnection_requested and Formal_Telegram_Error_Detected report the
' Reply kind, and every other class is spontaneous.
Option Explicit On

Imports SySimFWK

Namespace Collection_of_signal_events.Internal_subsystem_events

''' <summary>
'''Message that inform that Handlers can be set to Released_state
''' </summary>
<Serializable()>
Friend Class Cd_Release_PDI_for_Maintenance
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable
		
	''' <summary>
	''' The Id is the only value both constructors hand to SMSupport.SMEventMessage. Every class in
	''' this file has its own constant between 81 and 104, so changing this one to a value already
	''' in use would give two message classes the same Id.
	''' </summary>
	Public Const Id As Integer = 81
				
	''' <summary>
	''' Builds the message from its Id alone. The sender overload below also passes the sender to
	''' the base class, and neither sets further state because the class has no fields.
	''' </summary>
	Public Sub New()
		MyBase.New(Id)
		
	End Sub

	''' <summary>
	''' Returns a constant string that is the same for every instance of this class and differs from
	''' the string of every other class in this file.
	''' </summary>
	Public Overrides Function GetStudioId() As String
		Return "7e00eff7-aecc-46c7-8578-8436a6d6dbdb"
	End Function
	
	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Cd_Release_PDI_for_Maintenance"
	End Function
	
	''' <summary>
	''' Spontaneous kind. Only Content_Telegram_Error, Disconnection_requested and
	''' Formal_Telegram_Error_Detected in this file return Reply instead.
	''' </summary>
	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		
	End Sub	
	
	''' <summary>
	''' The class has no fields, so the With block is empty. Nothing or a matching instance yields
	''' False. Any other ICopyable class makes CType throw InvalidCastException before a result is
	''' returned.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Cd_Release_PDI_for_Maintenance)
			End With
		End If

	End Function
	
	''' <summary>
	''' Txt is ByRef, so the caller sees what is appended. With ShowContainment True, a buffer "X"
	''' becomes "X()". With False it is left exactly as passed in.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If
		
		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub	
	
End Class	

''' <summary>
''' Same Serializable attribute as the other classes. The trailing underscore only continues the
''' line onto the class declaration.
''' </summary>
<Serializable()> _
Friend Class Content_Telegram_Error 
    Inherits SMSupport.SMEventMessage
		Implements ICopyable, ITextable
		
	''' <summary>
	''' Id 82 follows Cd_Release_PDI_for_Maintenance (81). Across the file, the Ids rise in the
	''' alphabetical order of the class names.
	''' </summary>
	Public Const Id As Integer = 82
		
    
	Public Sub New()
        MyBase.New(Id)
		
	End Sub

    Public Overrides Function GetStudioId() As String
        Return "c90aa269-155e-4246-8fea-40ddb54ef496"
    End Function
	
    ''' <summary>
    ''' The name uses spaces where the class name has underscores, so this string cannot be built
    ''' from the type name. The same holds for Disconnection_requested and
    ''' Formal_Telegram_Error_Detected.
    ''' </summary>
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Content Telegram Error"
    End Function
	
    ''' <summary>
    ''' Reply kind, one of three in this file; the remaining messages are spontaneous.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.Reply
    End Function
	
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
		
	End Sub	
	
	''' <summary>
	''' Copy starts as False and the empty With block never changes it, so the result is False for
	''' every origin that gets past the cast. A wrong origin type still fails at CType rather than
	''' being ignored.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Content_Telegram_Error)
			End With
		End If

	End Function
	
	''' <summary>
	''' With no payload, only the parentheses can be written, and only when ShowContainment is True.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If
		
		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub	
	
End Class

'''<summary>
'''Message that inform that data update is finished
'''</summary>
<Serializable()>
Friend Class Data_Update_Finished
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Id 83 sits between Content_Telegram_Error (82) and Data_Update_Stop (84).
	''' </summary>
	Public Const Id As Integer = 83


	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "dd962973-cc90-400f-9edc-7ceefed78120"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Data_Update_Finished"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	''' <summary>
	''' Forwards both the Id and the sender to the base class. What happens to the sender is decided
	''' there.
	''' </summary>
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	''' <summary>
	''' Same shape as every field-less message here: a cast check and a constant False, with no
	''' state read or written.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Data_Update_Finished)
			End With
		End If

	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

'''<summary>
'''Message that inform that an update session has to be stopped
'''</summary>
<Serializable()>
Friend Class Data_Update_Stop
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Id 84; the class carries no payload, so the message type itself is its whole content.
	''' </summary>
	Public Const Id As Integer = 84


	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "76761c6f-e7a3-49a0-9f26-bd3163f578f7"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Data_Update_Stop"
	End Function

	''' <summary>
	''' Spontaneous, like Data_Update_Finished.
	''' </summary>
	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	''' <summary>
	''' A copy between two instances changes nothing and returns False. Only the cast can fail.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Data_Update_Stop)
			End With
		End If

	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

'''<summary>
'''Message that inform that disconnection has been requested
'''</summary>
<Serializable()>
Friend Class Disconnection_requested
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	Public Const Id As Integer = 85


	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "20be1435-e633-4871-9c3e-f0c03ccad159"
	End Function

	''' <summary>
	''' The name is written with a space ("Disconnection requested"), unlike the underscore in the
	''' class name.
	''' </summary>
	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Disconnection requested"
	End Function

	''' <summary>
	''' Reply kind, shared only with Content_Telegram_Error and Formal_Telegram_Error_Detected in
	''' this file.
	''' </summary>
	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Reply
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Disconnection_requested)
			End With
		End If

	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

''' <summary>
''' Id 86, no payload fields; the name string matches the class name exactly.
''' </summary>
<Serializable()> _
Friend Class EST_Ready_For_Maintenance 
    Inherits SMSupport.SMEventMessage
		Implements ICopyable, ITextable
		
	Public Const Id As Integer = 86
		
    
	Public Sub New()
        MyBase.New(Id)
		
	End Sub

    Public Overrides Function GetStudioId() As String
        Return "a5077d3a-c33b-4edc-9a47-6dba0a628c1d"
    End Function
	
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.EST_Ready_For_Maintenance"
    End Function
	
    ''' <summary>
    ''' Spontaneous kind.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SpontaneousMessage
    End Function
	
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
		
	End Sub	
	
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, EST_Ready_For_Maintenance)
			End With
		End If

	End Function
	
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If
		
		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub	
	
End Class

<Serializable()> _
Friend Class Formal_Telegram_Error_Detected 
    Inherits SMSupport.SMEventMessage
		Implements ICopyable, ITextable
		
	Public Const Id As Integer = 87
		
    
	Public Sub New()
        MyBase.New(Id)
		
	End Sub

    Public Overrides Function GetStudioId() As String
        Return "2f6d2e4d-f880-4e85-8f4b-f88a941895cd"
    End Function
	
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Formal Telegram Error Detected"
    End Function
	
    ''' <summary>
    ''' Reply kind. Formal_Telegram_Error_Detected and Content_Telegram_Error are both replies, but
    ''' they are separate classes with Ids 87 and 82.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.Reply
    End Function
	
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
		
	End Sub	
	
	''' <summary>
	''' No fields to take over, so the result is False once the cast succeeds.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Formal_Telegram_Error_Detected)
			End With
		End If

	End Function
	
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If
		
		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub	
	
End Class

'''<summary>
'''Message that Inform MDM of Commansded_Maintenance
'''</summary>
<Serializable()>
Friend Class MDM_Commanded_Maintenance
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Id 88; MDM_Triggered_Reset follows with 89.
	''' </summary>
	Public Const Id As Integer = 88


	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "b39ed89f-6e22-453c-af7f-99c05a8e0f3d"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.MDM_Commanded_Maintenance"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	''' <summary>
	''' Copy does not compare anything, because the class keeps no state beyond what the base class
	''' holds.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, MDM_Commanded_Maintenance)
			End With
		End If

	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

'''<summary>
'''Message that trigger MDM (reset)
'''</summary>
<Serializable()>
Friend Class MDM_Triggered_Reset
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Id 89. Unlike Msg_Reset_PDI, this message carries no reset reason field.
	''' </summary>
	Public Const Id As Integer = 89


	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "b51552ea-b226-40f2-849a-33886fcd4d94"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.MDM_Triggered_Reset"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, MDM_Triggered_Reset)
			End With
		End If

	End Function

	''' <summary>
	''' Appends "()" only when ShowContainment is True; otherwise Txt is unchanged.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

''' <summary>
''' Id 90, no payload; it is constructed and copied exactly like the other field-less messages.
''' </summary>
<Serializable()>
Friend Class Msg_Initialisation_Completed
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	Public Const Id As Integer = 90


	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "2bb5640a-ca59-4836-a584-03f6392104c1"
	End Function

	''' <summary>
	''' The name matches the class name after the common prefix.
	''' </summary>
	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_Initialisation_Completed"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Msg_Initialisation_Completed)
			End With
		End If

	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

<Serializable()>
Friend Class Msg_PDI_Available
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Id 91. Msg_PDI_Available and Msg_PDI_Not_Available (92) carry no fields, so availability is
	''' expressed only by which of the two classes is sent.
	''' </summary>
	Public Const Id As Integer = 91


	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "f7d3ddcd-b556-4619-ab43-ccf8f025f697"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_PDI_Available"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Msg_PDI_Available)
			End With
		End If

	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

<Serializable()>
Friend Class Msg_PDI_Not_Available
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Id 92, the counterpart of Msg_PDI_Available (91). The two differ only in Id, identifier
	''' string and name.
	''' </summary>
	Public Const Id As Integer = 92


	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "e527c1fd-9336-45c6-974e-b341e1937039"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_PDI_Not_Available"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Msg_PDI_Not_Available)
			End With
		End If

	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

''' <summary>
''' Carries three strings that the three-argument constructor fills. The sender overload leaves all
''' three as Nothing.
''' </summary>
<Serializable()> _
Friend Class Msg_PDI_Version_Check
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable
		
	Public Const Id As Integer = 93
		
	''' <summary>
	''' Public mutable fields. Copy compares and overwrites them one by one, and ToText writes them
	''' in declaration order.
	''' </summary>
	Public Result As String
	Public ChecksumData As String
	Public PDIVersion As String
    
	''' <summary>
	''' Me. is needed because the parameters have the same names as the fields. Without it, each
	''' assignment would write a parameter to itself and leave the field as Nothing.
	''' </summary>
	Public Sub New(Result As String, ChecksumData As String, PDIVersion As String)
		MyBase.New(Id)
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
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function
	
	''' <summary>
	''' Leaves Result, ChecksumData and PDIVersion as Nothing until Copy or a direct assignment sets
	''' them.
	''' </summary>
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		
	End Sub	
	
	''' <summary>
	''' Each field is replaced only where it differs from the origin's field, and Copy becomes True
	''' if any one does. For example, "A","c","v" copied from "B","c","v" changes Result only and
	''' returns True. Equal values on all three return False.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Msg_PDI_Version_Check)
				' VB string comparison treats Nothing and "" as equal. A field holding Nothing is
				' therefore not replaced by an empty string, and that pair does not set Copy to
				' True.
				If Me.Result <> .Result Then
					Me.Result = .Result
					Copy = True
				End If
				If Me.ChecksumData <> .ChecksumData Then
					Me.ChecksumData = .ChecksumData
					Copy = True
				End If
				If Me.PDIVersion <> .PDIVersion Then
					Me.PDIVersion = .PDIVersion
					Copy = True
				End If
			End With
		End If

	End Function
	
	''' <summary>
	''' Writes Result, ChecksumData and PDIVersion in that order, separated by commas.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If	
		
		' A comma is added only when the buffer is non-empty and does not end with "(". With Txt
		' "" and ShowContainment True, and fields writing r, c and v, the trace is "(" then "(r"
		' then "(r,c" then "(r,c,v)". A Nothing Txt fails the first test, so AndAlso skips
		' EndsWith.
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
			Txt = Txt + ","
		End If
		' With ShowContainment False and Txt "Msg", the check above puts a comma before the first
		' field, giving "Msg,r,c,v".
		ODataUtils.ToText(Me.Result, Txt, False)
		
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
			Txt = Txt + ","
		End If
		ODataUtils.ToText(Me.ChecksumData, Txt, False)
		
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
			Txt = Txt + ","
		End If
		ODataUtils.ToText(Me.PDIVersion, Txt, False)		
		
		' The closing parenthesis is added under the same flag as the opening one, so the pair
		' stays balanced.
		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub	
	
End Class

'''<summary>
'''Message that reset PDI
'''</summary>
<Serializable()>
Friend Class Msg_Reset_PDI
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable


	''' <summary>
	''' Holds the reason passed to the one-argument constructor. With the sender constructor it
	''' keeps the default value of Simulation_Package.ResetReason.
	''' </summary>
	Public ReportedResetReason As Simulation_Package.ResetReason
	Public Const Id As Integer = 94


	''' <summary>
	''' Both constructors take one argument, so overload resolution decides by type. A ResetReason
	''' value selects this one, while an argument typed Object selects the sender overload and
	''' leaves the reason at its default.
	''' </summary>
	Public Sub New(ReportedResetReason As Simulation_Package.ResetReason)
		MyBase.New(Id)
		Me.ReportedResetReason = ReportedResetReason

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "6a95b9a6-50df-459c-b8d2-ae8ff489713e"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_Reset_PDI"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	''' <summary>
	''' Returns True only when the origin's reason differs from this one and has been copied. With
	''' equal reasons it returns False and nothing changes.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Msg_Reset_PDI)
				If Me.ReportedResetReason <> .ReportedResetReason Then
					Me.ReportedResetReason = .ReportedResetReason
					Copy = True
				End If
			End With
		End If

	End Function

	''' <summary>
	''' A single field is written. With Txt "" and ShowContainment True the result is "(" plus the
	''' reason's text plus ")", and no comma is added because the buffer ends with "(".
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		' Same separator rule as Msg_PDI_Version_Check. A non-empty buffer without a trailing "("
		' gets a comma before the reason.
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
			Txt = Txt + ","
		End If
		ODataUtils.ToText(Me.ReportedResetReason, Txt, False)

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

<Serializable()>
Friend Class Msg_Start_Initialisation
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Id 95, no payload; it is set up exactly like Msg_Initialisation_Completed (90).
	''' </summary>
	Public Const Id As Integer = 95


	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "9880750c-21e7-4174-839e-84a065047e8f"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_Start_Initialisation"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Msg_Start_Initialisation)
			End With
		End If

	End Function

	''' <summary>
	''' Text output is "()" or nothing, depending on ShowContainment.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

'''<summary>
'''Message that indicate that Presecondary and primary have sent their report to SCU
'''</summary>
<Serializable()>
Friend Class Msg_Status_Report_Completed
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Id 96. This class and the _Prim (97) and _Sec (98) classes are three separate messages, none
	''' derived from another.
	''' </summary>
	Public Const Id As Integer = 96


	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "842557fc-85b8-4062-8267-f3631add9188"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_Status_Report_Completed"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Msg_Status_Report_Completed)
			End With
		End If

	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

<Serializable()> _
Friend Class Msg_Status_Report_Completed_Prim
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable
		
	''' <summary>
	''' Id 97. Msg_Status_Report_Completed_Prim and Prim_Status_Report_Completed (104) are distinct
	''' classes with different Ids, identifier strings and names.
	''' </summary>
	Public Const Id As Integer = 97
		
    
	Public Sub New()
		MyBase.New(Id)
		
	End Sub

	Public Overrides Function GetStudioId() As String
		Return "f4d3741a-1b7a-4361-acc9-35240f78358f"
	End Function
	
	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_Status_Report_Completed_Prim"
	End Function
	
	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function
	
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		
	End Sub	
	
	''' <summary>
	''' No payload, so the result is False once the cast succeeds.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Msg_Status_Report_Completed_Prim)
			End With
		End If

	End Function
	
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If
		
		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub	
	
End Class

<Serializable()> _
Friend Class Msg_Status_Report_Completed_Sec
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable
		
	''' <summary>
	''' Id 98, the last of the three Msg_Status_Report_Completed variants.
	''' </summary>
	Public Const Id As Integer = 98
		
    
	Public Sub New()
		MyBase.New(Id)
		
	End Sub

	Public Overrides Function GetStudioId() As String
		Return "8c9954e5-b247-49e8-af2b-0555030319e6"
	End Function
	
	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_Status_Report_Completed_Sec"
	End Function
	
	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function
	
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		
	End Sub	
	
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Msg_Status_Report_Completed_Sec)
			End With
		End If

	End Function
	
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If
		
		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub	
	
End Class

''' <summary>
''' Id 99, no payload. The trailing underscore continues the attribute onto the class line.
''' </summary>
<Serializable()> _
Friend Class NotReady_For_PDI_Connection
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	Public Const Id As Integer = 99

	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "d311257e-4b59-44c9-ab48-6b3d9e0f87ea"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.NotReady_For_PDI_Connection"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, NotReady_For_PDI_Connection)
			End With
		End If

	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

'''<summary>
'''Message that inform that connection has been closed
'''</summary>
<Serializable()>
Friend Class PDI_Connection_Closed
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Id 100. PDI_Connection_Closed, _Established (101) and _Started (102) carry no data, so each
	''' state is told apart only by the message class.
	''' </summary>
	Public Const Id As Integer = 100

	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "24ced0b6-9cf2-42fb-85e3-fbf7917b3dec"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.PDI_Connection_Closed"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	''' <summary>
	''' Copy has no fields to compare; once the cast succeeds it returns False.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, PDI_Connection_Closed)
			End With
		End If

	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

'''<summary>
'''Message that inform that connection has been established
'''</summary>
<Serializable()>
Friend Class PDI_Connection_Established
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Id 101; it is constructed and copied like the other field-less messages.
	''' </summary>
	Public Const Id As Integer = 101


	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "04df990a-6eba-4e23-a57b-5eab14676c39"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.PDI_Connection_Established"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, PDI_Connection_Established)
			End With
		End If

	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

'''<summary>
'''Message to start PDI Connction
'''</summary>
<Serializable()>
Friend Class PDI_Connection_Started
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Id 102; like every class here, it can be built with or without a sender.
	''' </summary>
	Public Const Id As Integer = 102


	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "96694ad1-1380-43ff-9c39-016a73b841f3"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.PDI_Connection_Started"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, PDI_Connection_Started)
			End With
		End If

	End Function

	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class

'''<summary>
'''Message that indicate that maintenance connection is possible
'''</summary>
<Serializable()>
Friend Class PDI_Released_For_Maintenance
	Inherits SMSupport.SMEventMessage
	Implements ICopyable, ITextable

	''' <summary>
	''' Id 103. The class carries nothing beyond its Id, identifier string, name and kind.
	''' </summary>
	Public Const Id As Integer = 103

	Public Sub New()
		MyBase.New(Id)

	End Sub

	Public Overrides Function GetStudioId() As String
		Return "2b8501ee-7c09-41c7-950f-3e6a1ff2a718"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.PDI_Released_For_Maintenance"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.SpontaneousMessage
	End Function

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)

	End Sub

	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, PDI_Released_For_Maintenance)
			End With
		End If

	End Function

	''' <summary>
	''' With ShowContainment True the buffer gets "()"; otherwise it is unchanged.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If

		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub

End Class
''' <summary>
''' Id 104, the highest in this file. It is separate from Msg_Status_Report_Completed_Prim (97)
''' despite the similar name.
''' </summary>
<Serializable()> _
Friend Class Prim_Status_Report_Completed 
    Inherits SMSupport.SMEventMessage
		Implements ICopyable, ITextable
		
	Public Const Id As Integer = 104
		
    
	Public Sub New()
        MyBase.New(Id)
		
	End Sub

    Public Overrides Function GetStudioId() As String
        Return "3fc4aca1-441b-4d01-81d5-2e1a7dca9b54"
    End Function
	
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Prim_Status_Report_Completed"
    End Function
	
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.SpontaneousMessage
    End Function
	
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		
	End Sub	
	
	''' <summary>
	''' Same pattern as every field-less message: cast, empty With block, result False.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

		Copy = False

		If POrigin IsNot Nothing Then
			With CType(POrigin, Prim_Status_Report_Completed)
			End With
		End If

	End Function
	
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then
			Txt = Txt + "("
		End If
		
		If ShowContainment Then
			Txt = Txt + ")"
		End If
	End Sub	
	
End Class

End Namespace

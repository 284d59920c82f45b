Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package

''' <summary>
''' Field-less event message with Id 16. It carries only its identity, so Copy never reports a
''' change and ToText writes at most "()".
''' </summary>
<Serializable> Friend Class Ready_For_PDI_Connection : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 16

	''' <summary>
	''' Constant identifier string for this class, the same for every instance. Each class here
	''' returns a different one.
	''' </summary>
	Public Overrides Function GetStudioId() As String
		Return "6bd30c55-f317-47f1-8b1e-1b6becf9e5a8"
	End Function

	''' <summary>
	''' Namespace-qualified name spelled like the class. Renaming the class leaves this string
	''' unchanged unless it is edited too.
	''' </summary>
	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Ready_For_PDI_Connection"
	End Function

	''' <summary>
	''' Every message class here reports Defined_Communication.
	''' </summary>
	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	''' <summary>
	''' Builds the message with a Nothing sender; the overload below passes a sender to the base.
	''' </summary>
	Public Sub New()
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
	End Sub

	''' <summary>
	''' Same message built with the given sender object.
	''' </summary>
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Returns False on every call, since there are no fields to compare.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			' DirectCast throws InvalidCastException when POrigin is a different message class.
			' Copy accepts only an instance of this same class; Nothing returns False and changes
			' nothing.
			Dim M As Ready_For_PDI_Connection = DirectCast(POrigin, Ready_For_PDI_Connection)
			'''' Copy the message fields if they are modified:
		End If
		Return RetVal
	End Function


#Region "OData"
	''' <summary>
	''' Txt is ByRef and is extended in place. This message has no fields, so the call adds "()"
	''' when ShowContainment is True and nothing otherwise.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Event message with Id 17 carrying one obstacle detection state.
''' </summary>
<Serializable> Friend Class Msg_Obstacle_Detection_Status : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 17
	''' <summary>
	''' Public field, read and written directly by Copy, ToText and callers.
	''' </summary>
	Public ReportedObstacleDetectionStatusState As ObstacleDetectionStatusState

	Public Overrides Function GetStudioId() As String
		Return "734db8d7-5cda-478b-8ce9-8b51929db8a0"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Msg_Obstacle_Detection_Status"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	''' <summary>
	''' Sets the state and passes Nothing as the sender.
	''' </summary>
	Public Sub New(ByVal ReportedObstacleDetectionStatusState As ObstacleDetectionStatusState)
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
		Me.ReportedObstacleDetectionStatusState = ReportedObstacleDetectionStatusState
	End Sub

	''' <summary>
	''' Leaves the state at the enum's zero value, so it has to be assigned or copied in afterwards.
	''' </summary>
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Returns True only when the origin's state differed and was taken over; equal values leave
	''' RetVal False.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_Obstacle_Detection_Status = DirectCast(POrigin, Msg_Obstacle_Detection_Status)
			'''' Copy the message fields if they are modified:
			If ReportedObstacleDetectionStatusState <> M.ReportedObstacleDetectionStatusState Then ReportedObstacleDetectionStatusState = M.ReportedObstacleDetectionStatusState : RetVal = True
		End If
		Return RetVal
	End Function


#Region "OData"
	''' <summary>
	''' The separator rule below adds no comma inside a fresh "(", so the contained output is "("
	''' &amp; state &amp; ")".
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		SySimFWK.ODataUtils.ToText(ReportedObstacleDetectionStatusState, Txt, False)
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Field-less event message with Id 18; Copy always returns False for an origin of this class.
''' </summary>
<Serializable> Friend Class Msg_Initialisation_Completed : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 18

	Public Overrides Function GetStudioId() As String
		Return "75d93039-5486-4c1e-9d35-9a6158c91822"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Msg_Initialisation_Completed"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	Public Sub New()
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			' Throws for an origin of another class; no fields follow to compare.
			Dim M As Msg_Initialisation_Completed = DirectCast(POrigin, Msg_Initialisation_Completed)
			'''' Copy the message fields if they are modified:
		End If
		Return RetVal
	End Function


#Region "OData"
	''' <summary>
	''' Adds "()" or nothing, depending only on ShowContainment.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Event message with Id 19 carrying two input channel states, written in the order 1 then N.
''' </summary>
<Serializable> Friend Class Msg_State_Of_Input_Channels : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 19
	''' <summary>
	''' ResportedInputState1 and ResportedInputStateN are compared and written separately; neither
	''' depends on the other.
	''' </summary>
	Public ResportedInputState1 As InputChannelState
	Public ResportedInputStateN As InputChannelState

	Public Overrides Function GetStudioId() As String
		Return "8132b637-4502-4b32-8f97-04ca45189c3a"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Msg_State_Of_Input_Channels"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	''' <summary>
	''' The argument order matches the field order, first ResportedInputState1, then
	''' ResportedInputStateN.
	''' </summary>
	Public Sub New(ByVal ResportedInputState1 As InputChannelState, ByVal ResportedInputStateN As InputChannelState)
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
		Me.ResportedInputState1 = ResportedInputState1
		Me.ResportedInputStateN = ResportedInputStateN
	End Sub

	''' <summary>
	''' Both states stay at the enum's zero value until assigned.
	''' </summary>
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Checks both fields on every call; RetVal is True if either or both differed, with each
	''' changed field copied.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_State_Of_Input_Channels = DirectCast(POrigin, Msg_State_Of_Input_Channels)
			'''' Copy the message fields if they are modified:
			If ResportedInputState1 <> M.ResportedInputState1 Then ResportedInputState1 = M.ResportedInputState1 : RetVal = True
			' Runs even when the first field already changed, so a single call brings over both
			' fields.
			If ResportedInputStateN <> M.ResportedInputStateN Then ResportedInputStateN = M.ResportedInputStateN : RetVal = True
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		SySimFWK.ODataUtils.ToText(ResportedInputState1, Txt, False)
		' Same separator rule between fields. With ShowContainment True and an empty Txt the
		' result is "(" & s1 & "," & sN & ")", in declaration order; reordering these lines
		' changes the text.
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		SySimFWK.ODataUtils.ToText(ResportedInputStateN, Txt, False)
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Command message with Id 20 carrying the reason for closing.
''' </summary>
<Serializable> Friend Class Cd_Close_PDI : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 20
	Public RequestedCloseReason As CloseReason

	Public Overrides Function GetStudioId() As String
		Return "8a06f369-7e07-4a25-a713-b731c808b2c4"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Cd_Close_PDI"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	''' <summary>
	''' Sets the close reason with a Nothing sender.
	''' </summary>
	Public Sub New(ByVal RequestedCloseReason As CloseReason)
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
		Me.RequestedCloseReason = RequestedCloseReason
	End Sub

	''' <summary>
	''' The close reason stays at the enum's zero value until assigned.
	''' </summary>
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' True only when the origin's close reason differed.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Cd_Close_PDI = DirectCast(POrigin, Cd_Close_PDI)
			'''' Copy the message fields if they are modified:
			If RequestedCloseReason <> M.RequestedCloseReason Then RequestedCloseReason = M.RequestedCloseReason : RetVal = True
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		' Written as a single value; inside a contained call it follows "(" with no comma.
		SySimFWK.ODataUtils.ToText(RequestedCloseReason, Txt, False)
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Field-less command message with Id 21.
''' </summary>
<Serializable> Friend Class Cd_Initialisation_Request : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 21

	Public Overrides Function GetStudioId() As String
		Return "8d96e6cf-5511-4450-aeb0-86dbede3f6e2"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Cd_Initialisation_Request"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	Public Sub New()
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Always False for an origin of this class; throws for another class.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Cd_Initialisation_Request = DirectCast(POrigin, Cd_Initialisation_Request)
			'''' Copy the message fields if they are modified:
		End If
		Return RetVal
	End Function


#Region "OData"
	''' <summary>
	''' Adds "()" or nothing.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Event message with Id 22 carrying three strings. Result, ChecksumData and PDIVersion are
''' compared and written in that order.
''' </summary>
<Serializable> Friend Class Msg_PDI_Version_Check : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 22
	''' <summary>
	''' These strings start as Nothing under the Sndr constructor.
	''' </summary>
	Public Result As String
	Public ChecksumData As String
	Public PDIVersion As String

	Public Overrides Function GetStudioId() As String
		Return "98271aba-44ee-4a93-bb41-b93b4051d9ea"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Msg_PDI_Version_Check"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	''' <summary>
	''' Argument order is Result, ChecksumData, PDIVersion; swapping two strings at a call site is
	''' not caught by the compiler.
	''' </summary>
	Public Sub New(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
		Me.Result = Result
		Me.ChecksumData = ChecksumData
		Me.PDIVersion = PDIVersion
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Each of the three strings is checked independently. RetVal is True if any one was taken
	''' over, but a Nothing-to-"" change never counts.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_PDI_Version_Check = DirectCast(POrigin, Msg_PDI_Version_Check)
			'''' Copy the message fields if they are modified:
			If Result <> M.Result Then Result = M.Result : RetVal = True
			' Same Nothing-equals-"" rule as for Result.
			If ChecksumData <> M.ChecksumData Then ChecksumData = M.ChecksumData : RetVal = True
			' Same Nothing-equals-"" rule as for Result.
			If PDIVersion <> M.PDIVersion Then PDIVersion = M.PDIVersion : RetVal = True
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		SySimFWK.ODataUtils.ToText(Result, Txt, False)
		' Keeps the fields comma-separated. With ShowContainment True and an empty Txt the output
		' is "(" & Result text & "," & ChecksumData text & "," & PDIVersion text & ")".
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		SySimFWK.ODataUtils.ToText(ChecksumData, Txt, False)
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		SySimFWK.ODataUtils.ToText(PDIVersion, Txt, False)
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Field-less message with Id 23.
''' </summary>
<Serializable> Friend Class MDM_Commanded_Maintenance : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 23

	Public Overrides Function GetStudioId() As String
		Return "a9926753-601e-4061-81e7-39f4d179e28f"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.MDM_Commanded_Maintenance"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	Public Sub New()
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Always False for an origin of this class.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As MDM_Commanded_Maintenance = DirectCast(POrigin, MDM_Commanded_Maintenance)
			'''' Copy the message fields if they are modified:
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Event message with Id 24 carrying one detection element state.
''' </summary>
<Serializable> Friend Class Msg_Detection_Element_Status : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 24
	Public ReportedDetectionElementStatusState As DetectionElementStatusState

	Public Overrides Function GetStudioId() As String
		Return "aa8ba199-589b-4c57-a30e-23f84fd3f859"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Msg_Detection_Element_Status"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	Public Sub New(ByVal ReportedDetectionElementStatusState As DetectionElementStatusState)
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
		Me.ReportedDetectionElementStatusState = ReportedDetectionElementStatusState
	End Sub

	''' <summary>
	''' The state stays at the enum's zero value until assigned.
	''' </summary>
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' True only when the origin's state differed.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_Detection_Element_Status = DirectCast(POrigin, Msg_Detection_Element_Status)
			'''' Copy the message fields if they are modified:
			If ReportedDetectionElementStatusState <> M.ReportedDetectionElementStatusState Then ReportedDetectionElementStatusState = M.ReportedDetectionElementStatusState : RetVal = True
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		SySimFWK.ODataUtils.ToText(ReportedDetectionElementStatusState, Txt, False)
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Event message with Id 25. Its single field holds a FunctionalStatusState despite its name.
''' </summary>
<Serializable> Friend Class Msg_LC_Functional_Status : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 25
	Public ReportedActivationlStatusState As FunctionalStatusState

	Public Overrides Function GetStudioId() As String
		Return "ab8c67b9-e9c9-4549-9ac7-0627bddca4af"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Msg_LC_Functional_Status"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	''' <summary>
	''' Sets the state with a Nothing sender.
	''' </summary>
	Public Sub New(ByVal ReportedActivationlStatusState As FunctionalStatusState)
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
		Me.ReportedActivationlStatusState = ReportedActivationlStatusState
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' True only when the origin's state differed.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_LC_Functional_Status = DirectCast(POrigin, Msg_LC_Functional_Status)
			'''' Copy the message fields if they are modified:
			If ReportedActivationlStatusState <> M.ReportedActivationlStatusState Then ReportedActivationlStatusState = M.ReportedActivationlStatusState : RetVal = True
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		SySimFWK.ODataUtils.ToText(ReportedActivationlStatusState, Txt, False)
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Command message with Id 26 carrying the requested isolate state.
''' </summary>
<Serializable> Friend Class Cd_Isolate_LC : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 26
	Public CommandedIsolateState As IsolateLevelCrossingControlableState

	Public Overrides Function GetStudioId() As String
		Return "add904da-ec89-464a-93ae-cb54f5e3d2f3"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Cd_Isolate_LC"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	Public Sub New(ByVal CommandedIsolateState As IsolateLevelCrossingControlableState)
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
		Me.CommandedIsolateState = CommandedIsolateState
	End Sub

	''' <summary>
	''' The isolate state stays at the enum's zero value until assigned.
	''' </summary>
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' True only when the origin's isolate state differed.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Cd_Isolate_LC = DirectCast(POrigin, Cd_Isolate_LC)
			'''' Copy the message fields if they are modified:
			If CommandedIsolateState <> M.CommandedIsolateState Then CommandedIsolateState = M.CommandedIsolateState : RetVal = True
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		SySimFWK.ODataUtils.ToText(CommandedIsolateState, Txt, False)
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Field-less event message with Id 27.
''' </summary>
<Serializable> Friend Class Msg_PDI_Available : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 27

	Public Overrides Function GetStudioId() As String
		Return "af0ad5d1-8890-45db-8b0d-e0d28adf54ba"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Msg_PDI_Available"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	Public Sub New()
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Always False for an origin of this class.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_PDI_Available = DirectCast(POrigin, Msg_PDI_Available)
			'''' Copy the message fields if they are modified:
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Field-less message with Id 28. It is a separate class from Msg_Status_Report_Completed (Id 31),
''' so Copy between the two throws.
''' </summary>
<Serializable> Friend Class Status_Report_Completed : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 28

	Public Overrides Function GetStudioId() As String
		Return "b457fc19-ab60-4795-b1d9-72d745b4e721"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Status_Report_Completed"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	Public Sub New()
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Always False for an origin of this class.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Status_Report_Completed = DirectCast(POrigin, Status_Report_Completed)
			'''' Copy the message fields if they are modified:
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Field-less event message with Id 29.
''' </summary>
<Serializable> Friend Class Msg_PDI_Not_Available : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 29

	Public Overrides Function GetStudioId() As String
		Return "b83e8378-4f8a-4dbd-acd7-1ea862a10b1e"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Msg_PDI_Not_Available"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	Public Sub New()
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Always False for an origin of this class.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_PDI_Not_Available = DirectCast(POrigin, Msg_PDI_Not_Available)
			'''' Copy the message fields if they are modified:
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Field-less message with Id 30.
''' </summary>
<Serializable> Friend Class Reboot_Required : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 30

	Public Overrides Function GetStudioId() As String
		Return "bc8e2ca2-2c25-4585-ba3b-ec695bccfc35"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Reboot_Required"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	Public Sub New()
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Always False for an origin of this class.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Reboot_Required = DirectCast(POrigin, Reboot_Required)
			'''' Copy the message fields if they are modified:
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Field-less event message with Id 31, distinct from Status_Report_Completed.
''' </summary>
<Serializable> Friend Class Msg_Status_Report_Completed : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 31

	Public Overrides Function GetStudioId() As String
		Return "c465a7a2-8d11-4059-956f-5c6cde24c0e6"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Msg_Status_Report_Completed"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	Public Sub New()
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Always False for an origin of this class.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_Status_Report_Completed = DirectCast(POrigin, Msg_Status_Report_Completed)
			'''' Copy the message fields if they are modified:
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Event message with Id 32 carrying two output channel disturbance states, written in the order 1
''' then N.
''' </summary>
<Serializable> Friend Class Msg_State_Of_Output_Channels : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 32
	Public ResportedDisturbanceState1 As OutputChannelDisturbanceState
	Public ResportedDisturbanceStateN As OutputChannelDisturbanceState

	Public Overrides Function GetStudioId() As String
		Return "c6d654fc-43ff-4d98-a5ce-d779077ce857"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Msg_State_Of_Output_Channels"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	''' <summary>
	''' The argument order matches the field order, first ResportedDisturbanceState1, then
	''' ResportedDisturbanceStateN.
	''' </summary>
	Public Sub New(ByVal ResportedDisturbanceState1 As OutputChannelDisturbanceState, ByVal ResportedDisturbanceStateN As OutputChannelDisturbanceState)
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
		Me.ResportedDisturbanceState1 = ResportedDisturbanceState1
		Me.ResportedDisturbanceStateN = ResportedDisturbanceStateN
	End Sub

	''' <summary>
	''' Both states stay at the enum's zero value until assigned.
	''' </summary>
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Checks both fields; RetVal is True if either differed.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_State_Of_Output_Channels = DirectCast(POrigin, Msg_State_Of_Output_Channels)
			'''' Copy the message fields if they are modified:
			If ResportedDisturbanceState1 <> M.ResportedDisturbanceState1 Then ResportedDisturbanceState1 = M.ResportedDisturbanceState1 : RetVal = True
			' Runs even when the first field already changed, so a single call brings over both.
			If ResportedDisturbanceStateN <> M.ResportedDisturbanceStateN Then ResportedDisturbanceStateN = M.ResportedDisturbanceStateN : RetVal = True
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		SySimFWK.ODataUtils.ToText(ResportedDisturbanceState1, Txt, False)
		' Same separator rule. Contained output on an empty Txt is "(" & s1 & "," & sN & ")".
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		SySimFWK.ODataUtils.ToText(ResportedDisturbanceStateN, Txt, False)
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Field-less message with Id 33.
''' </summary>
<Serializable> Friend Class Data_Update_Stop : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 33

	Public Overrides Function GetStudioId() As String
		Return "cf0d7c83-4544-472f-ab79-b5b3ac3f1c19"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Data_Update_Stop"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	Public Sub New()
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Always False for an origin of this class.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Data_Update_Stop = DirectCast(POrigin, Data_Update_Stop)
			'''' Copy the message fields if they are modified:
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Field-less message with Id 34.
''' </summary>
<Serializable> Friend Class PDI_Connection_Closed : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 34

	Public Overrides Function GetStudioId() As String
		Return "d803971d-349b-416b-954b-4a23407817d3"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.PDI_Connection_Closed"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	Public Sub New()
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' Always False for an origin of this class.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As PDI_Connection_Closed = DirectCast(POrigin, PDI_Connection_Closed)
			'''' Copy the message fields if they are modified:
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

''' <summary>
''' Event message with Id 35, the highest Id here; Ids 16 to 35 are used once each.
''' </summary>
<Serializable> Friend Class Msg_Local_Request : Inherits SMEventMessage : Implements ICopyable, ITextable
	'''' Protocol Study Messages Private fields
	Public Const Id As Integer = 35
	Public ReportedLocalRequestState As LocalRequestState

	Public Overrides Function GetStudioId() As String
		Return "daeb7b23-f630-4410-94e2-51148cbe0e46"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Simulation_Package.Msg_Local_Request"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Defined_Communication
	End Function
	''' <summary>
	''' Sets the local request state with a Nothing sender.
	''' </summary>
	Public Sub New(ByVal ReportedLocalRequestState As LocalRequestState)
		MyBase.New(Id, Nothing)
		'''' Protocol Study Messages Constructors
		Me.ReportedLocalRequestState = ReportedLocalRequestState
	End Sub

	''' <summary>
	''' The state stays at the enum's zero value until assigned.
	''' </summary>
	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Id, Sndr)
		'''' Protocol Study Messages Constructor by Sender
	End Sub

	''' <summary>
	''' True only when the origin's state differed.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_Local_Request = DirectCast(POrigin, Msg_Local_Request)
			'''' Copy the message fields if they are modified:
			If ReportedLocalRequestState <> M.ReportedLocalRequestState Then ReportedLocalRequestState = M.ReportedLocalRequestState : RetVal = True
		End If
		Return RetVal
	End Function


#Region "OData"
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		'''' Add the type containment is requested:
		If ShowContainment Then Txt &= "("
		'''' Add the message fields as text:
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		' Written as a single value after any separator added above.
		SySimFWK.ODataUtils.ToText(ReportedLocalRequestState, Txt, False)
		'''' Close the containment if requested:
		If ShowContainment Then Txt &= ")"
	End Sub
#End Region
End Class

End Namespace

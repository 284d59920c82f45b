' Defines the event messages used by the simulation, one Friend class per message, each deriving
' from SMEventMessage and implementing ICopyable and ITextable. Every class pairs a fixed integer
' Id with a constant studio identifier, and reports its full type name and the DataMessage kind.
' Each class offers a constructor taking a sender, plus either a parameterless constructor or one
' that fills its payload fields. Classes with a payload keep it in public fields, which Copy pulls
' from another instance of the same class and ToText writes as a comma-separated list, optionally
' in parentheses; classes without fields copy nothing and can only add an empty "()".
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
''' <summary>
''' Connection established and Initialisation can be processed - Connection is active. At this stage the maintenance is not yet released. A series of start up test to verify the system is already performed and reported 
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class Cd_Release_PDI_for_Maintenance
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Both constructors pass this shared constant to the base, so every instance of the class
	''' carries the same Id whichever constructor built it. Because it is Const, it can be read as
	''' Cd_Release_PDI_for_Maintenance.Id without creating an instance.
	''' </summary>
	Public Const Id As Integer = 4
	''' <summary>
	''' Leaves the sender as Nothing in the base; use the overload taking Sndr when the message must
	''' carry its origin.
	''' </summary>
	Sub New()
		' MyBase.New takes the class's Id. The values 4 to 25 are each used by exactly one class in
		' this file.
		MyBase.New(Id, Nothing)
	End Sub
	''' <summary>
	''' Returns a constant GUID-formatted string that differs from the one returned by every other
	''' class here, and it never depends on instance state.
	''' </summary>
	Public Overrides Function GetStudioId() As String
		Return "3e43cdab-a35d-4ef9-b090-a453a6873278"
	End Function
	''' <summary>
	''' GetType on the class itself, not Me.GetType, is used, so an instance of a derived class
	''' still reports this class's name. The result is namespace-qualified and ends in
	''' Simulation_Package.Cd_Release_PDI_for_Maintenance, so renaming the class or the namespace
	''' changes it.
	''' </summary>
	Public Overrides Function GetMessageName() As String
		Return GetType(Cd_Release_PDI_for_Maintenance).FullName
	End Function
	''' <summary>
	''' Every class in this file returns DataMessage here, including those that carry no fields.
	''' </summary>
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	''' <summary>
	''' Sndr is typed as Object, so any value, including Nothing, is handed to the base unchanged
	''' along with Id.
	''' </summary>
	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' With no fields to transfer, the result is False on every path. A Nothing origin returns at
	''' once. Any other origin goes through CType, which accepts this class or a class derived from
	''' it and raises InvalidCastException for any other ICopyable.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Cd_Release_PDI_for_Maintenance = CType(POrigin, Cd_Release_PDI_for_Maintenance)
		End If
	End Function
	''' <summary>
	''' With ShowContainment True, this adds "()" to Txt, turning "A" into "A()"; with False, Txt is
	''' returned exactly as it came in.
	''' </summary>
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' RESPONSE on SET/UNSET_PDI - Release maintenance from the PDI is done
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class PDI_Released_For_Maintenance
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Id 5 comes right after the 4 used by Cd_Release_PDI_for_Maintenance; both constructors here
	''' pass it to the base.
	''' </summary>
	Public Const Id As Integer = 5
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "3f7ce166-2108-410d-8016-aa06ec1f935e"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(PDI_Released_For_Maintenance).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' The origin must be a PDI_Released_For_Maintenance or a derived class for the cast to
	''' succeed, and the result stays False because there is nothing to copy.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As PDI_Released_For_Maintenance = CType(POrigin, PDI_Released_For_Maintenance)
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' RESPONSE on Request_Initialisation - The PDI indicates that initialisation must be executed with its response. Initialisation process can be started.
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class Msg_Start_Initialisation
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Passed to the base by both constructors below, so the Id cannot differ between instances of
	''' this class.
	''' </summary>
	Public Const Id As Integer = 6
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "43d2568f-f9e5-4e3f-b652-23542d4d1205"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Msg_Start_Initialisation).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' Nothing returns False without any cast; an origin of another message class raises
	''' InvalidCastException instead of returning False.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_Start_Initialisation = CType(POrigin, Msg_Start_Initialisation)
		End If
	End Function
	''' <summary>
	''' Both steps test the same flag, so the output is either an empty "()" pair or no change at
	''' all.
	''' </summary>
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <remarks>Sender: MDM </remarks>
<System.Serializable()> Friend Class Cd_Set_Luminosity
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Id 7 marks a command that carries one payload field, unlike the empty messages around it.
	''' </summary>
	Public Const Id As Integer = 7
	''' <summary>
	''' The class has no parameterless constructor, so callers choose between this overload, which
	''' sets the state and leaves the sender Nothing, and the Sndr overload, which leaves
	''' CommandedLuminosityState at its type's default.
	''' </summary>
	Sub New(CommandedLuminosityState As LuminosityState)
		MyBase.New(Id, Nothing)
		Me.CommandedLuminosityState = CommandedLuminosityState
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "457085b3-1992-444c-bb8a-0190de7ee36a"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Cd_Set_Luminosity).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' The only payload field. Copy reads and writes it, ToText writes it out, and as a public
	''' field of a Serializable class it is included when an instance is serialized.
	''' </summary>
	Public CommandedLuminosityState As LuminosityState
	''' <summary>
	''' The result is True only if the field actually changed. For example, if this instance holds
	''' state A and the origin holds B, the field becomes B and True is returned; a second call with
	''' the same origin finds them equal and returns False.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Cd_Set_Luminosity = CType(POrigin, Cd_Set_Luminosity)
			If CommandedLuminosityState <> M.CommandedLuminosityState Then CommandedLuminosityState = M.CommandedLuminosityState : Copy = True
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		' A comma goes in only when Txt already has text that does not end in "(". With Txt "" and
		' ShowContainment True, Txt is "(" by now, so no comma is added. With Txt "X" and
		' ShowContainment False, it becomes "X," before the value, which lets several messages be
		' joined into one list.
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		ODataUtils.ToText(CommandedLuminosityState, Txt, False)
		' Closes the parenthesis opened above only when ShowContainment asked for it, so the pair
		' stays balanced.
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' Connection established and Initialisation can be processed
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class PDI_Connection_Established
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Both constructors give the base Id 8; the class carries no other data.
	''' </summary>
	Public Const Id As Integer = 8
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "4cbf9fcc-c130-4977-9da7-78ce482af7e0"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(PDI_Connection_Established).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' No fields exist, so a successful cast still returns False; only the type of POrigin is
	''' checked.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As PDI_Connection_Established = CType(POrigin, PDI_Connection_Established)
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' 1/MDM informs the PDI that it has been reset
''' </summary>
''' <remarks>Sender: MDM </remarks>
<System.Serializable()> Friend Class Msg_Reset_PDI
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Id 9 identifies a message whose only payload is the reported reset reason.
	''' </summary>
	Public Const Id As Integer = 9
	''' <summary>
	''' Sets ReportedResetReason and leaves the sender Nothing; the Sndr overload instead leaves the
	''' reason at its type's default.
	''' </summary>
	Sub New(ReportedResetReason As ResetReason)
		MyBase.New(Id, Nothing)
		Me.ReportedResetReason = ReportedResetReason
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "59f44418-b2ea-4434-a5dc-da0f853a262b"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Msg_Reset_PDI).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	Public ReportedResetReason As ResetReason
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_Reset_PDI = CType(POrigin, Msg_Reset_PDI)
			' Assigns and sets True only on inequality, so copying from an identical instance
			' reports no change. A Nothing origin skips this line and returns False.
			If ReportedResetReason <> M.ReportedResetReason Then ReportedResetReason = M.ReportedResetReason : Copy = True
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		' The comma check comes before the value, so when Txt ends with "(" from the containment
		' step, the reason follows it directly.
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		ODataUtils.ToText(ReportedResetReason, Txt, False)
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' RESPONSE to Init_Check_Request - PDI is ready to get connection
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class Ready_For_PDI_Connection
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Both constructors pass Id 10 to the base.
	''' </summary>
	Public Const Id As Integer = 10
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "6bd30c55-f317-47f1-8b1e-1b6becf9e5a8"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Ready_For_PDI_Connection).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Ready_For_PDI_Connection = CType(POrigin, Ready_For_PDI_Connection)
		End If
	End Function
	''' <summary>
	''' When ShowContainment is False, Txt is left exactly as passed in, even when it is empty.
	''' </summary>
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' Initialisation completed successful
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class Msg_Initialisation_Completed
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Both constructors share this Id 11, so instances cannot differ in it.
	''' </summary>
	Public Const Id As Integer = 11
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "75d93039-5486-4c1e-9d35-9a6158c91822"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Msg_Initialisation_Completed).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' Returns False in every case; an origin that is not this class or a derived one makes CType
	''' raise InvalidCastException.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_Initialisation_Completed = CType(POrigin, Msg_Initialisation_Completed)
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' 3/MDM requests the PDI to close the connection and stop data update
''' </summary>
''' <remarks>Sender: MDM </remarks>
<System.Serializable()> Friend Class Cd_Close_PDI
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Id 12; the only payload is the requested close reason.
	''' </summary>
	Public Const Id As Integer = 12
	''' <summary>
	''' Sets RequestedCloseReason with no sender. Because there is no parameterless constructor,
	''' building this message always requires either a reason or a sender.
	''' </summary>
	Sub New(RequestedCloseReason As CloseReason)
		MyBase.New(Id, Nothing)
		Me.RequestedCloseReason = RequestedCloseReason
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "8a06f369-7e07-4a25-a713-b731c808b2c4"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Cd_Close_PDI).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	Public RequestedCloseReason As CloseReason
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Cd_Close_PDI = CType(POrigin, Cd_Close_PDI)
			' Sets Copy to True only when the reason differs. The target's value is otherwise
			' untouched, so a False result means it already matched the origin.
			If RequestedCloseReason <> M.RequestedCloseReason Then RequestedCloseReason = M.RequestedCloseReason : Copy = True
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		' False is passed for the containment flag, so the parentheses come only from this
		' method's own ShowContainment steps.
		ODataUtils.ToText(RequestedCloseReason, Txt, False)
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' Check if a PDI connection can be established
''' </summary>
''' <remarks>Sender: MDM </remarks>
<System.Serializable()> Friend Class Cd_Initialisation_Request
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Both constructors pass Id 13 to the base; the message carries no fields.
	''' </summary>
	Public Const Id As Integer = 13
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "8d96e6cf-5511-4450-aeb0-86dbede3f6e2"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Cd_Initialisation_Request).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' Nothing to copy, so the result is always False; the cast only checks the origin's type.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Cd_Initialisation_Request = CType(POrigin, Cd_Initialisation_Request)
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' The PDI version check was executed. If rejected then a manual acknowledgment and check  is needed
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class Msg_PDI_Version_Check
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Id 14; this is the only class here with string fields, three of them.
	''' </summary>
	Public Const Id As Integer = 14
	''' <summary>
	''' The arguments are stored in the same order that ToText later writes them: Result,
	''' ChecksumData, PDIVersion.
	''' </summary>
	Sub New(Result As String,ChecksumData As String,PDIVersion As String)
		MyBase.New(Id, Nothing)
		Me.Result = Result
		Me.ChecksumData = ChecksumData
		Me.PDIVersion = PDIVersion
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "98271aba-44ee-4a93-bb41-b93b4051d9ea"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Msg_PDI_Version_Check).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' Under Visual Basic string comparison, Nothing and "" are equal, so Copy never replaces one
	''' with the other.
	''' </summary>
	Public Result As String
	Public ChecksumData As String
	Public PDIVersion As String
	''' <summary>
	''' Each field is compared and copied on its own, without stopping early. If Result and
	''' PDIVersion differ but ChecksumData matches, two fields are updated and True is returned.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_PDI_Version_Check = CType(POrigin, Msg_PDI_Version_Check)
			' If this Result is Nothing and the origin's is "", the <> test is False, so Result
			' stays Nothing and Copy is not set.
			If Result <> M.Result Then Result = M.Result : Copy = True
			If ChecksumData <> M.ChecksumData Then ChecksumData = M.ChecksumData : Copy = True
			If PDIVersion <> M.PDIVersion Then PDIVersion = M.PDIVersion : Copy = True
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		' Before each field, the same comma test runs on whatever the previous step left in Txt.
		' If each call adds its value, starting from "" with ShowContainment True gives "(r,c,v)".
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		ODataUtils.ToText(Result, Txt, False)
		' Whether a comma is added before ChecksumData depends only on the text left in Txt by the
		' ODataUtils.ToText call for Result.
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		ODataUtils.ToText(ChecksumData, Txt, False)
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		ODataUtils.ToText(PDIVersion, Txt, False)
		' The closing parenthesis comes after all three fields, so the nested list reads as one
		' group.
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' Same function as Msg_commanded_Maintenance but send by the MDM
''' </summary>
''' <remarks>Sender: MDM </remarks>
<System.Serializable()> Friend Class MDM_Commanded_Maintenance
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Id 15; both constructors pass it to the base.
	''' </summary>
	Public Const Id As Integer = 15
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "a9926753-601e-4061-81e7-39f4d179e28f"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(MDM_Commanded_Maintenance).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' Only the origin's type is checked; no data moves, and the function returns False.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As MDM_Commanded_Maintenance = CType(POrigin, MDM_Commanded_Maintenance)
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' PDI release has been done - System has been restarted - PDI is up and running with a new version if a change was initiated
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class Msg_PDI_Available
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Both constructors pass Id 16; the class carries no payload.
	''' </summary>
	Public Const Id As Integer = 16
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "af0ad5d1-8890-45db-8b0d-e0d28adf54ba"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Msg_PDI_Available).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_PDI_Available = CType(POrigin, Msg_PDI_Available)
		End If
	End Function
	''' <summary>
	''' Adds the "(" and ")" pair together when ShowContainment is True, so the output never has one
	''' without the other.
	''' </summary>
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' status report has been completed. All channels have been checked and synchronised.
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class Status_Report_Completed
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Id 17 is separate from the 21 used by Msg_Status_Report_Completed, and the two classes also
	''' return different studio identifiers.
	''' </summary>
	Public Const Id As Integer = 17
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "b457fc19-ab60-4795-b1d9-72d745b4e721"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Status_Report_Completed).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' Returns False for any origin that passes the cast, and also for Nothing.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Status_Report_Completed = CType(POrigin, Status_Report_Completed)
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' RESPONSE to Set_PDI_Available - init failed. PDI is not available
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class Msg_PDI_Not_Available
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Both constructors pass Id 18 to the base.
	''' </summary>
	Public Const Id As Integer = 18
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "b83e8378-4f8a-4dbd-acd7-1ea862a10b1e"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Msg_PDI_Not_Available).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' A successful cast still leaves the result False, since this class has no fields to compare.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_PDI_Not_Available = CType(POrigin, Msg_PDI_Not_Available)
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' Id 19; it has no fields, and like the others it has one parameterless constructor and one taking
''' a sender.
''' </summary>
<System.Serializable()> Friend Class Reboot_Required
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	Public Const Id As Integer = 19
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "bc8e2ca2-2c25-4585-ba3b-ec695bccfc35"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Reboot_Required).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' With no fields, Copy can only return False or raise InvalidCastException when POrigin is of
	''' another type.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Reboot_Required = CType(POrigin, Reboot_Required)
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' 2/PDI Reports the new mode or orders the connecting system to go to a specific method
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class Msg_Set_Luminosity
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Id 20; the payload has the same LuminosityState type as Cd_Set_Luminosity, but the two
	''' classes are separate and cannot be cast to each other in Copy.
	''' </summary>
	Public Const Id As Integer = 20
	''' <summary>
	''' Sets ReportedLuminosityState with no sender; the Sndr overload leaves the field at its
	''' type's default.
	''' </summary>
	Sub New(ReportedLuminosityState As LuminosityState)
		MyBase.New(Id, Nothing)
		Me.ReportedLuminosityState = ReportedLuminosityState
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "c2b47bb3-0345-44f5-b510-c48be693142f"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Msg_Set_Luminosity).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	Public ReportedLuminosityState As LuminosityState
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_Set_Luminosity = CType(POrigin, Msg_Set_Luminosity)
			' Copies the state only when it differs and reports True in that case alone.
			If ReportedLuminosityState <> M.ReportedLuminosityState Then ReportedLuminosityState = M.ReportedLuminosityState : Copy = True
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		' Writes the single field; the comma test before it only matters when Txt already holds
		' text from earlier messages and ShowContainment was False.
		ODataUtils.ToText(ReportedLuminosityState, Txt, False)
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' RESPONSE on Request_Status - the status report is completed. Connection can be established.
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class Msg_Status_Report_Completed
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Id 21; both constructors pass it to the base.
	''' </summary>
	Public Const Id As Integer = 21
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "c465a7a2-8d11-4059-956f-5c6cde24c0e6"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Msg_Status_Report_Completed).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' Nothing in this class can change, so the result is always False.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_Status_Report_Completed = CType(POrigin, Msg_Status_Report_Completed)
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' Id 22; it has no fields and is built either with no arguments or with a sender.
''' </summary>
<System.Serializable()> Friend Class Data_Update_Stop
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	Public Const Id As Integer = 22
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "cf0d7c83-4544-472f-ab79-b5b3ac3f1c19"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Data_Update_Stop).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Data_Update_Stop = CType(POrigin, Data_Update_Stop)
		End If
	End Function
	''' <summary>
	''' Adds "()" only when ShowContainment is True.
	''' </summary>
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' DATA_UPDATE_STOP executed
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class PDI_Connection_Closed
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Both constructors give the base Id 23.
	''' </summary>
	Public Const Id As Integer = 23
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "d803971d-349b-416b-954b-4a23407817d3"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(PDI_Connection_Closed).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	''' <summary>
	''' The cast only checks that the origin is this class or a derived one; the result is always
	''' False.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As PDI_Connection_Closed = CType(POrigin, PDI_Connection_Closed)
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' Initialisation conditions done to insure that maintenance can be started. 
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class EST_Ready_For_Maintenance
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Id 24; both constructors pass it to the base.
	''' </summary>
	Public Const Id As Integer = 24
	Sub New()
		MyBase.New(Id, Nothing)
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "dd9a0c5d-58f3-4355-8a11-22d041169de2"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(EST_Ready_For_Maintenance).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As EST_Ready_For_Maintenance = CType(POrigin, EST_Ready_For_Maintenance)
		End If
	End Function
	''' <summary>
	''' The output is at most "()", since there are no fields to write.
	''' </summary>
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
''' <summary>
''' 2/PDI Reports the new mode or orders the connecting system to go to a specific method
''' </summary>
''' <remarks>Sender: PDI </remarks>
<System.Serializable()> Friend Class Msg_Indicated_Signal_Aspect
	Inherits SMEventMessage
	Implements ICopyable, ITextable
	''' <summary>
	''' Id 25, the highest Id in this file; the payload has two fields, a signal aspect state and a
	''' Boolean dark state.
	''' </summary>
	Public Const Id As Integer = 25
	''' <summary>
	''' Sets both fields and leaves the sender Nothing. The Sndr overload leaves ReportedDarkState
	''' False and ReportedSignalAspectState at its type's default.
	''' </summary>
	Sub New(ReportedSignalAspectState As SignalAspectState,ReportedDarkState As Boolean)
		MyBase.New(Id, Nothing)
		Me.ReportedSignalAspectState = ReportedSignalAspectState
		Me.ReportedDarkState = ReportedDarkState
	End Sub
	Public Overrides Function GetStudioId() As String
		Return "e1299b18-fef4-4c6a-894e-63a188778481"
	End Function
	Public Overrides Function GetMessageName() As String
		Return GetType(Msg_Indicated_Signal_Aspect).FullName
	End Function
	Public Overrides Function GetMessageKind() As SMMessageType
		Return SMMessageType.DataMessage
	End Function

	Sub New(Sndr As Object)
		MyBase.New(Id, Sndr)
	End Sub
	Public ReportedSignalAspectState As SignalAspectState
	''' <summary>
	''' A Boolean, so Copy compares it by value and ToText writes it after the aspect state.
	''' </summary>
	Public ReportedDarkState As Boolean
	''' <summary>
	''' Both fields are checked on their own. If only the dark state differs, only it is copied, and
	''' True is returned.
	''' </summary>
	Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
		Copy = False
		If POrigin IsNot Nothing Then
			Dim M As Msg_Indicated_Signal_Aspect = CType(POrigin, Msg_Indicated_Signal_Aspect)
			If ReportedSignalAspectState <> M.ReportedSignalAspectState Then ReportedSignalAspectState = M.ReportedSignalAspectState : Copy = True
			If ReportedDarkState <> M.ReportedDarkState Then ReportedDarkState = M.ReportedDarkState : Copy = True
		End If
	End Function
	Public Overridable Overloads Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
		If ShowContainment Then Txt &= "("
		' The aspect state is written first, then the dark state, with a comma between them
		' whenever the aspect step left Txt non-empty and not ending in "(".
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		ODataUtils.ToText(ReportedSignalAspectState, Txt, False)
		If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
		ODataUtils.ToText(ReportedDarkState, Txt, False)
		' Closes the group after the second field when containment was requested, giving for
		' example "(aspect,dark)" when both values add text.
		If ShowContainment Then Txt &= ")"
	End Sub
End Class
End Namespace

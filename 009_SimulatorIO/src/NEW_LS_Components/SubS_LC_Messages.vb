' Defines twenty serializable event messages, each a subclass of SMEventMessage with a fixed
' numeric Id from 59 to 78, a fixed identifier string, and a display name made of "NEW LS
' Components." plus the class name. Every class has two constructors. The first sets the Id and
' any payload fields. The second takes a sender object and leaves the payload at its default. Copy
' moves payload fields from another instance of the same class and reports whether anything
' changed. ToText appends the payload to a text buffer as comma-separated values, wrapped in
' parentheses if asked. All twenty report SMMessageType.NoResponse as their kind.
Imports SMSupport
Imports SySimFWK

Namespace NEW_LS_Components
#Region "Messages"
''' <summary>
''' Ready_For_PDI_Connection carries no payload, so only its Id, identifier string and name tell it
''' apart. The Serializable attribute means any field added later must itself be serializable.
''' </summary>
<Serializable>
Friend Class Ready_For_PDI_Connection
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    ''' <summary>
    ''' Both constructors pass this number to the SMEventMessage base. The classes in this file use
    ''' 59 to 78 with no repeats, so a new message here needs a number outside that range to stay
    ''' unique within the file.
    ''' </summary>
    Public Const Id As Integer = 59

    ''' <summary>
    ''' Sets only the Id, because there is no payload to fill.
    ''' </summary>
    Public Sub New()
        MyBase.New(Id)
    End Sub

    ''' <summary>
    ''' Each class in this file returns its own identifier string. The Ids 59 to 78 follow the same
    ''' order as these strings sorted ascending.
    ''' </summary>
    Public Overrides Function GetStudioId() As String
        Return "6bd30c55-f317-47f1-8b1e-1b6becf9e5a8"
    End Function

    ''' <summary>
    ''' The name is the prefix "NEW LS Components." followed by the exact class name. Keep the two
    ''' in step if the class is renamed.
    ''' </summary>
    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Ready_For_PDI_Connection"
    End Function

    ''' <summary>
    ''' Returns NoResponse, as every message in this file does.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    ''' <summary>
    ''' Passes the sender to the base along with the Id. Classes with a payload leave their fields
    ''' at default values when built this way, until they are assigned or filled by Copy.
    ''' </summary>
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' There are no fields to transfer, so the result is always False. If POrigin is Nothing, the
    ''' cast is skipped. If POrigin is an ICopyable of another class, CType throws
    ''' InvalidCastException.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Ready_For_PDI_Connection
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Ready_For_PDI_Connection)
        End If
    End Function

    ''' <summary>
    ''' With no fields, ShowContainment alone decides the output. With ShowContainment True, Txt "X"
    ''' becomes "X()". Otherwise it stays "X".
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Msg_Obstacle_Detection_Status carries one ObstacleDetectionStatusState. The one-argument
''' constructor sets it, and Copy can fill it from another instance.
''' </summary>
<Serializable>
Friend Class Msg_Obstacle_Detection_Status
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The reported state. It keeps the enum's default value when the message is built through the
    ''' sender constructor.
    ''' </summary>
    Public ReportedObstacleDetectionStatusState As ObstacleDetectionStatusState

    Public Const Id As Integer = 60

    ''' <summary>
    ''' Sets the Id through the base first, then stores the reported state.
    ''' </summary>
    Public Sub New(ReportedObstacleDetectionStatusState As ObstacleDetectionStatusState)
        MyBase.New(Id)
        Me.ReportedObstacleDetectionStatusState = ReportedObstacleDetectionStatusState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "734db8d7-5cda-478b-8ce9-8b51929db8a0"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Msg_Obstacle_Detection_Status"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Compares the values before assigning, so the return value reports change rather than
    ''' success. It is True only when the origin's state differs, and False when the states are
    ''' equal or POrigin is Nothing.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Msg_Obstacle_Detection_Status
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Msg_Obstacle_Detection_Status)
            If ReportedObstacleDetectionStatusState <> PMsg.ReportedObstacleDetectionStatusState Then
                ReportedObstacleDetectionStatusState = PMsg.ReportedObstacleDetectionStatusState
                Copy = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Example with Txt "" and ShowContainment True: "(" is added, the comma test sees the trailing
    ''' "(" and adds nothing, the state text follows, then ")". Example with Txt "A" and
    ''' ShowContainment False: a comma is added first, then the state text.
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        ' The comma separates this field from text already in Txt. It is skipped when the buffer
        ' is empty or ends in an opening parenthesis.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(ReportedObstacleDetectionStatusState, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Msg_Initialisation_Completed is a message with no payload, numbered 61.
''' </summary>
<Serializable>
Friend Class Msg_Initialisation_Completed
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 61

    Public Sub New()
        MyBase.New(Id)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "75d93039-5486-4c1e-9d35-9a6158c91822"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Msg_Initialisation_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False for every input. Only the cast can fail, when the origin belongs to a
    ''' different class.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Msg_Initialisation_Completed
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Msg_Initialisation_Completed)
        End If
    End Function

    ''' <summary>
    ''' Writes "()" when ShowContainment is True and nothing otherwise.
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Msg_State_Of_Input_Channels reports two InputChannelState values in the fields
''' ResportedInputState1 and ResportedInputStateN. The constructor, Copy and ToText all handle them
''' in that order.
''' </summary>
<Serializable>
Friend Class Msg_State_Of_Input_Channels
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The first reported channel state. Every reference in this class uses the field spelling
    ''' "Resported".
    ''' </summary>
    Public ResportedInputState1 As InputChannelState
    Public ResportedInputStateN As InputChannelState
    Public Const Id As Integer = 62

    ''' <summary>
    ''' The argument order matches the field order, so swapping the arguments swaps which channel
    ''' each value describes.
    ''' </summary>
    Public Sub New(ResportedInputState1 As InputChannelState, ResportedInputStateN As InputChannelState)
        MyBase.New(Id)
        Me.ResportedInputState1 = ResportedInputState1
        Me.ResportedInputStateN = ResportedInputStateN
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "8132b637-4502-4b32-8f97-04ca45189c3a"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Msg_State_Of_Input_Channels"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Each field is compared and copied on its own, with no early exit, so one call can update one
    ''' field or both. For example, current (A, B) and origin (A, C) copies only the second value
    ''' and returns True.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Msg_State_Of_Input_Channels
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Msg_State_Of_Input_Channels)
            If ResportedInputState1 <> PMsg.ResportedInputState1 Then
                ResportedInputState1 = PMsg.ResportedInputState1
                Copy = True
            End If
            If ResportedInputStateN <> PMsg.ResportedInputStateN Then
                ResportedInputStateN = PMsg.ResportedInputStateN
                Copy = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Example with Txt "" and ShowContainment True: "(", the first state, a comma, the second
    ''' state, then ")". The second comma test fires once the first state's text no longer leaves
    ''' Txt ending in "(".
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(ResportedInputState1, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(ResportedInputStateN, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Cd_Close_PDI, numbered 63, carries no payload.
''' </summary>
<Serializable>
Friend Class Cd_Close_PDI
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 63

    Public Sub New()
        MyBase.New(Id)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "8a06f369-7e07-4a25-a713-b731c808b2c4"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Cd_Close_PDI"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' There is no field to copy, so the result stays False whatever POrigin holds.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Cd_Close_PDI
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Cd_Close_PDI)
        End If
    End Function

    ''' <summary>
    ''' ShowContainment alone decides whether "()" is appended to Txt.
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Cd_Initialisation_Request, numbered 64, has no payload. Both constructors only pass the Id, plus
''' the sender in the second one.
''' </summary>
<Serializable>
Friend Class Cd_Initialisation_Request
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 64

    Public Sub New()
        MyBase.New(Id)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "8d96e6cf-5511-4450-aeb0-86dbede3f6e2"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Cd_Initialisation_Request"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Passing Nothing returns False without attempting the cast.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Cd_Initialisation_Request
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Cd_Initialisation_Request)
        End If
    End Function

    ''' <summary>
    ''' Nothing is written except the optional "()".
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Msg_PDI_Version_Check is the only message here with String fields. Result, ChecksumData and
''' PDIVersion are used in that order by the constructor, Copy and ToText.
''' </summary>
<Serializable>
Friend Class Msg_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The sender constructor leaves all three strings as Nothing.
    ''' </summary>
    Public Result As String
    Public ChecksumData As String
    Public PDIVersion As String
    Public Const Id As Integer = 65

    ''' <summary>
    ''' Stores the three strings exactly as given, with no checks or trimming.
    ''' </summary>
    Public Sub New(Result As String, ChecksumData As String, PDIVersion As String)
        MyBase.New(Id)
        Me.Result = Result
        Me.ChecksumData = ChecksumData
        Me.PDIVersion = PDIVersion
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "98271aba-44ee-4a93-bb41-b93b4051d9ea"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Msg_PDI_Version_Check"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Each string is tested on its own, so a difference in any one of them makes the result True.
    ''' The Visual Basic "&lt;&gt;" operator on strings treats Nothing and "" as equal, so an origin
    ''' holding "" does not replace a Nothing field and does not count as a change.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Msg_PDI_Version_Check
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Msg_PDI_Version_Check)
            If Result <> PMsg.Result Then
                Result = PMsg.Result
                Copy = True
            End If
            If ChecksumData <> PMsg.ChecksumData Then
                ChecksumData = PMsg.ChecksumData
                Copy = True
            End If
            If PDIVersion <> PMsg.PDIVersion Then
                PDIVersion = PMsg.PDIVersion
                Copy = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes the fields in the order Result, ChecksumData, PDIVersion. The same comma rule before
    ''' each field keeps the separators between values and never right after an opening parenthesis.
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(Result, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(ChecksumData, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(PDIVersion, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' MDM_Commanded_Maintenance, numbered 66, has no payload.
''' </summary>
<Serializable>
Friend Class MDM_Commanded_Maintenance
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 66

    Public Sub New()
        MyBase.New(Id)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "a9926753-601e-4061-81e7-39f4d179e28f"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.MDM_Commanded_Maintenance"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Always returns False. A cast failure on a mismatched origin is the only other outcome.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As MDM_Commanded_Maintenance
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, MDM_Commanded_Maintenance)
        End If
    End Function

    ''' <summary>
    ''' Appends "()" only when ShowContainment is True.
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Msg_Detection_Element_Status carries one DetectionElementStatusState and is numbered 67.
''' </summary>
<Serializable>
Friend Class Msg_Detection_Element_Status
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Holds the enum's default value when built through the sender constructor.
    ''' </summary>
    Public ReportedDetectionElementStatusState As DetectionElementStatusState
    Public Const Id As Integer = 67

    Public Sub New(ReportedDetectionElementStatusState As DetectionElementStatusState)
        MyBase.New(Id)
        Me.ReportedDetectionElementStatusState = ReportedDetectionElementStatusState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "aa8ba199-589b-4c57-a30e-23f84fd3f859"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Msg_Detection_Element_Status"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns True only when the incoming state differs from the stored one.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Msg_Detection_Element_Status
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Msg_Detection_Element_Status)
            If ReportedDetectionElementStatusState <> PMsg.ReportedDetectionElementStatusState Then
                ReportedDetectionElementStatusState = PMsg.ReportedDetectionElementStatusState
                Copy = True
            End If
        End If
    End Function

    ''' <summary>
    ''' With a single field there is at most one comma. It goes before the state when Txt already
    ''' holds text that does not end in "(".
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(ReportedDetectionElementStatusState, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Msg_LC_Functional_Status carries a FunctionalStatusState value in the field
''' ReportedActivationlStatusState and is numbered 68.
''' </summary>
<Serializable>
Friend Class Msg_LC_Functional_Status
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' Holds the FunctionalStatusState payload. It stays at the enum default when the sender
    ''' constructor is used.
    ''' </summary>
    Public ReportedActivationlStatusState As FunctionalStatusState
    Public Const Id As Integer = 68

    Public Sub New(ReportedActivationlStatusState As FunctionalStatusState)
        MyBase.New(Id)
        Me.ReportedActivationlStatusState = ReportedActivationlStatusState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "ab8c67b9-e9c9-4549-9ac7-0627bddca4af"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Msg_LC_Functional_Status"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Uses the same compare-then-assign pattern, so the flag says whether the stored state was
    ''' replaced.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Msg_LC_Functional_Status
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Msg_LC_Functional_Status)
            If ReportedActivationlStatusState <> PMsg.ReportedActivationlStatusState Then
                ReportedActivationlStatusState = PMsg.ReportedActivationlStatusState
                Copy = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Example with Txt "" and ShowContainment False: no comma, only the state text is added.
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(ReportedActivationlStatusState, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Cd_Isolate_LC carries one IsolateLevelCrossingControlableState and is numbered 69.
''' </summary>
<Serializable>
Friend Class Cd_Isolate_LC
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The commanded state. It keeps the enum default until it is set by the constructor or by
    ''' Copy.
    ''' </summary>
    Public CommandedIsolateState As IsolateLevelCrossingControlableState
    Public Const Id As Integer = 69

    Public Sub New(CommandedIsolateState As IsolateLevelCrossingControlableState)
        MyBase.New(Id)
        Me.CommandedIsolateState = CommandedIsolateState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "add904da-ec89-464a-93ae-cb54f5e3d2f3"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Cd_Isolate_LC"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns True only if CommandedIsolateState was actually overwritten from the origin.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Cd_Isolate_LC
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Cd_Isolate_LC)
            If CommandedIsolateState <> PMsg.CommandedIsolateState Then
                CommandedIsolateState = PMsg.CommandedIsolateState
                Copy = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Example with Txt "P" and ShowContainment True: "P(", then the state text, then ")", with no
    ''' comma because of the "(".
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(CommandedIsolateState, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Msg_PDI_Available, numbered 70, has no payload.
''' </summary>
<Serializable>
Friend Class Msg_PDI_Available
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 70

    Public Sub New()
        MyBase.New(Id)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "af0ad5d1-8890-45db-8b0d-e0d28adf54ba"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Msg_PDI_Available"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' With no fields, this always returns False.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Msg_PDI_Available
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Msg_PDI_Available)
        End If
    End Function

    ''' <summary>
    ''' Adds only the optional parentheses.
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Status_Report_Completed, numbered 71, has no payload. Msg_Status_Report_Completed, numbered 74,
''' is a separate class with its own Id, name and identifier, so the two are different messages.
''' </summary>
<Serializable>
Friend Class Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 71

    Public Sub New()
        MyBase.New(Id)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "b457fc19-ab60-4795-b1d9-72d745b4e721"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' There is nothing to transfer, so the result is False.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Status_Report_Completed
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Status_Report_Completed)
        End If
    End Function

    ''' <summary>
    ''' Output depends only on ShowContainment.
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Msg_PDI_Not_Available, numbered 72, has no payload.
''' </summary>
<Serializable>
Friend Class Msg_PDI_Not_Available
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 72

    Public Sub New()
        MyBase.New(Id)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "b83e8378-4f8a-4dbd-acd7-1ea862a10b1e"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Msg_PDI_Not_Available"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False for every origin that passes the cast.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Msg_PDI_Not_Available
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Msg_PDI_Not_Available)
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Reboot_Required, numbered 73, has no payload.
''' </summary>
<Serializable>
Friend Class Reboot_Required
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 73

    Public Sub New()
        MyBase.New(Id)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "bc8e2ca2-2c25-4585-ba3b-ec695bccfc35"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Reboot_Required"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' There are no fields, so no change is ever reported.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Reboot_Required
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Reboot_Required)
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Msg_Status_Report_Completed, numbered 74, has no payload and is distinct from
''' Status_Report_Completed.
''' </summary>
<Serializable>
Friend Class Msg_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 74

    Public Sub New()
        MyBase.New(Id)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "c465a7a2-8d11-4059-956f-5c6cde24c0e6"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Msg_Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' The result stays False because there is no payload to compare.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Msg_Status_Report_Completed
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Msg_Status_Report_Completed)
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Msg_State_Of_Output_Channels reports two OutputChannelDisturbanceState values. It follows the
''' same two-field layout as the input channel message but is numbered 75.
''' </summary>
<Serializable>
Friend Class Msg_State_Of_Output_Channels
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The first channel's disturbance state. The second one is kept in ResportedDisturbanceStateN.
    ''' </summary>
    Public ResportedDisturbanceState1 As OutputChannelDisturbanceState
    Public ResportedDisturbanceStateN As OutputChannelDisturbanceState
    Public Const Id As Integer = 75

    ''' <summary>
    ''' The first argument goes to the "1" field and the second to the "N" field.
    ''' </summary>
    Public Sub New(ResportedDisturbanceState1 As OutputChannelDisturbanceState, ResportedDisturbanceStateN As OutputChannelDisturbanceState)
        MyBase.New(Id)
        Me.ResportedDisturbanceState1 = ResportedDisturbanceState1
        Me.ResportedDisturbanceStateN = ResportedDisturbanceStateN
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "c6d654fc-43ff-4d98-a5ce-d779077ce857"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Msg_State_Of_Output_Channels"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Both fields are checked even when the first one changed. Only when neither differs is the
    ''' result False.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Msg_State_Of_Output_Channels
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Msg_State_Of_Output_Channels)
            If ResportedDisturbanceState1 <> PMsg.ResportedDisturbanceState1 Then
                ResportedDisturbanceState1 = PMsg.ResportedDisturbanceState1
                Copy = True
            End If
            If ResportedDisturbanceStateN <> PMsg.ResportedDisturbanceStateN Then
                ResportedDisturbanceStateN = PMsg.ResportedDisturbanceStateN
                Copy = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes the "1" state before the "N" state with a comma between them, and adds parentheses
    ''' when ShowContainment is True.
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(ResportedDisturbanceState1, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(ResportedDisturbanceStateN, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Data_Update_Stop, numbered 76, has no payload.
''' </summary>
<Serializable>
Friend Class Data_Update_Stop
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 76

    Public Sub New()
        MyBase.New(Id)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "cf0d7c83-4544-472f-ab79-b5b3ac3f1c19"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Data_Update_Stop"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Always returns False, since there is nothing to compare.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Data_Update_Stop
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Data_Update_Stop)
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' PDI_Connection_Closed, numbered 77, has no payload.
''' </summary>
<Serializable>
Friend Class PDI_Connection_Closed
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id As Integer = 77

    Public Sub New()
        MyBase.New(Id)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "d803971d-349b-416b-954b-4a23407817d3"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.PDI_Connection_Closed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' There is no field, so the result is False.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As PDI_Connection_Closed
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, PDI_Connection_Closed)
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


''' <summary>
''' Msg_Local_Request carries one LocalRequestState and is numbered 78, the highest Id in this file.
''' </summary>
<Serializable>
Friend Class Msg_Local_Request
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    ''' <summary>
    ''' The reported request state, left at the enum default by the sender constructor.
    ''' </summary>
    Public ReportedLocalRequestState As LocalRequestState
    Public Const Id As Integer = 78

    Public Sub New(ReportedLocalRequestState As LocalRequestState)
        MyBase.New(Id)
        Me.ReportedLocalRequestState = ReportedLocalRequestState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "daeb7b23-f630-4410-94e2-51148cbe0e46"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "NEW LS Components.Msg_Local_Request"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.NoResponse
    End Function

    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns True only when the origin's request state differs from the stored one and has been
    ''' copied in.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim PMsg As Msg_Local_Request
        Copy = False
        If POrigin IsNot Nothing Then
            PMsg = CType(POrigin, Msg_Local_Request)
            If ReportedLocalRequestState <> PMsg.ReportedLocalRequestState Then
                ReportedLocalRequestState = PMsg.ReportedLocalRequestState
                Copy = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Example with Txt "" and ShowContainment True: "(", the state text, then ")".
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(ReportedLocalRequestState, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class
#End Region
End Namespace

' Defines eighteen serializable event messages. Each is an SMEventMessage subclass with a fixed
' integer Id from 18 to 35 and zero, one or three payload fields. Every class passes its Id to the
' base constructor and reports a fixed identifier string, its namespace-qualified name and the
' Event_Type kind, so the framework can tell the messages apart. Copy pulls payload values from
' another instance of the same class and reports whether anything changed. ToText appends the
' payload to a caller's text buffer as a comma-separated list, optionally wrapped in parentheses.
' Eleven classes carry no payload, so their Copy always returns False and their ToText adds at
' most "()".
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package


''' <summary>
''' Event message whose only payload is one CloseReason value. Its Id below is what separates it
''' from the other classes that share the same base.
''' </summary>
<System.Serializable()>
Class Cd_Close_PDI
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    ''' <summary>
    ''' Handed to SMEventMessage by both constructors. Each class in this namespace uses a different
    ''' value, 18 through 35.
    ''' </summary>
    Public Const Id As Integer = 18

    ''' <summary>
    ''' Payload compared and copied by Copy and rendered by ToText. A message built with the Sndr
    ''' constructor leaves it at the enum's default value until it is assigned or filled by Copy.
    ''' </summary>
    Public RequestedCloseReason As CloseReason


''' <summary>
''' Builds a message with its payload set and no sender, because Nothing is passed to the base.
''' </summary>
Public Sub New(ByVal RequestedCloseReason As CloseReason)
    MyBase.New(Cd_Close_PDI.Id, Nothing)
    Me.RequestedCloseReason = RequestedCloseReason
End Sub


''' <summary>
''' Each class returns its own fixed identifier here, and no two of the eighteen are the same.
''' </summary>
Public Overrides Function GetStudioId() As String
    Return "8a06f369-7e07-4a25-a713-b731c808b2c4"
End Function
''' <summary>
''' The returned text is the namespace plus the class name. GetMessageKind below marks the message
''' as an event, as every class here does.
''' </summary>
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Cd_Close_PDI"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

''' <summary>
''' Records the sender with the base but sets no payload.
''' </summary>
Public Sub New(ByVal Sndr As Object)
    MyBase.New(Cd_Close_PDI.Id, Sndr)
End Sub
''' <summary>
''' Returns True only when the payload actually changed. POrigin must be a Cd_Close_PDI: DirectCast
''' raises InvalidCastException for any other type. Nothing is accepted and returns False with no
''' change. Example: this holds reason A and the origin holds B, so the field becomes B and True is
''' returned; a second call with the same origin finds them equal and returns False.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Cd_Close_PDI
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Cd_Close_PDI)
        ' Comparing before assigning lets the return value report a real change instead of True on
        ' every call.
        If Me.RequestedCloseReason <> Myorigin.RequestedCloseReason Then
          Me.RequestedCloseReason = Myorigin.RequestedCloseReason
          myrep = True
        End If
    End If
    Return myrep
End Function


''' <summary>
''' Appends to Txt in place. With ShowContainment True, an opening parenthesis goes first, so the
''' comma test below sees a trailing "(" and adds no separator. With it False and Txt already
''' non-empty, a comma joins this payload to the earlier text. Example: Txt = "x" with False gives
''' "x," plus the reason's text; Txt = "" with True gives "(", the reason's text, then ")".
''' </summary>
Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
    If ShowContainment Then
        Txt = Txt + "("
    End If
    ' Separator rule used by every payload class here: no comma at the very start of the buffer or
    ' right after an opening parenthesis.
    If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
        Txt = Txt + ","
    End If
    ' Formatting of the enum value itself is left to ODataUtils.ToText, which receives the same
    ' buffer.
    SySimFWK.ODataUtils.ToText(Me.RequestedCloseReason, Txt, False)
    If ShowContainment Then
        Txt = Txt + ")"
    End If
End Sub


End Class


''' <summary>
''' Payload-free event message. Only its Id and the fixed strings below set it apart from the other
''' empty messages.
''' </summary>
<System.Serializable()>
Class Cd_Initialisation_Request
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    ''' <summary>
    ''' Id 19, passed to the base by both constructors.
    ''' </summary>
    Public Const Id As Integer = 19



''' <summary>
''' Message with no sender; there are no fields to set.
''' </summary>
Public Sub New()
    MyBase.New(Cd_Initialisation_Request.Id, Nothing)
End Sub


Public Overrides Function GetStudioId() As String
    Return "8d96e6cf-5511-4450-aeb0-86dbede3f6e2"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Cd_Initialisation_Request"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(Cd_Initialisation_Request.Id, Sndr)
End Sub
''' <summary>
''' With no payload there is nothing to compare, so the result is always False. The DirectCast still
''' runs, so an object of another class raises InvalidCastException, while Nothing skips the cast.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Cd_Initialisation_Request
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Cd_Initialisation_Request)
    End If
    Return myrep
End Function


''' <summary>
''' With ShowContainment True this appends "()", and with False it leaves Txt untouched. Unlike the
''' payload classes, no comma is added even when Txt is non-empty.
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
''' Event message with three string payload fields, the only class here with more than one. ToText
''' writes them in the order Result, ChecksumData, PDIVersion.
''' </summary>
<System.Serializable()>
Class Msg_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    ''' <summary>
    ''' Id 20, distinct from the other seventeen classes.
    ''' </summary>
    Public Const Id As Integer = 20

    ''' <summary>
    ''' The three strings are independent, and nothing in this class checks their content or format.
    ''' </summary>
    Public Result As String
    Public ChecksumData As String
    Public PDIVersion As String


''' <summary>
''' Argument order matches field order. All three parameters are String, so swapping two arguments
''' still compiles and only changes which field gets which value.
''' </summary>
Public Sub New(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
    MyBase.New(Msg_PDI_Version_Check.Id, Nothing)
    Me.Result = Result
    Me.ChecksumData = ChecksumData
    Me.PDIVersion = PDIVersion
End Sub


Public Overrides Function GetStudioId() As String
    Return "98271aba-44ee-4a93-bb41-b93b4051d9ea"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Msg_PDI_Version_Check"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

''' <summary>
''' Sender constructor; all three strings stay Nothing.
''' </summary>
Public Sub New(ByVal Sndr As Object)
    MyBase.New(Msg_PDI_Version_Check.Id, Sndr)
End Sub
''' <summary>
''' Checks each field on its own and sets myrep if any one differs, so the result is True when one,
''' two or all three change. Example: the origin differs only in PDIVersion, so only that field is
''' reassigned and True is returned, while Result and ChecksumData keep their values.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Msg_PDI_Version_Check
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Msg_PDI_Version_Check)
        If Me.Result <> Myorigin.Result Then
          Me.Result = Myorigin.Result
          myrep = True
        End If
        If Me.ChecksumData <> Myorigin.ChecksumData Then
          Me.ChecksumData = Myorigin.ChecksumData
          myrep = True
        End If
        If Me.PDIVersion <> Myorigin.PDIVersion Then
          Me.PDIVersion = Myorigin.PDIVersion
          myrep = True
        End If
    End If
    Return myrep
End Function


''' <summary>
''' Trace with Txt = "" and ShowContainment True, where the values render as r, c and v. "(" is
''' added with no comma after it, then r, ",", c, ",", v and ")", giving "(r,c,v)". With Txt = "p"
''' and False the result is "p,r,c,v".
''' </summary>
Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
    If ShowContainment Then
        Txt = Txt + "("
    End If
    If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
        Txt = Txt + ","
    End If
    SySimFWK.ODataUtils.ToText(Me.Result, Txt, False)
    ' Repeated before each later field. By now Txt normally ends with the previous value, so a
    ' comma follows it.
    If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
        Txt = Txt + ","
    End If
    SySimFWK.ODataUtils.ToText(Me.ChecksumData, Txt, False)
    If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
        Txt = Txt + ","
    End If
    SySimFWK.ODataUtils.ToText(Me.PDIVersion, Txt, False)
    If ShowContainment Then
        Txt = Txt + ")"
    End If
End Sub


End Class


''' <summary>
''' Payload-free event message with Id 21. Its Copy and ToText follow the same no-data pattern as
''' Cd_Initialisation_Request.
''' </summary>
<System.Serializable()>
Class MDM_Commanded_Maintenance
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 21



''' <summary>
''' Message with no sender; nothing else to initialise.
''' </summary>
Public Sub New()
    MyBase.New(MDM_Commanded_Maintenance.Id, Nothing)
End Sub


Public Overrides Function GetStudioId() As String
    Return "a9926753-601e-4061-81e7-39f4d179e28f"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.MDM_Commanded_Maintenance"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(MDM_Commanded_Maintenance.Id, Sndr)
End Sub
''' <summary>
''' Always returns False. The only possible effect is the InvalidCastException DirectCast raises
''' when POrigin is a different message class.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As MDM_Commanded_Maintenance
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, MDM_Commanded_Maintenance)
    End If
    Return myrep
End Function


''' <summary>
''' Adds "()" only when ShowContainment is True, and never a comma.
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
''' Carries one DetectionElementStatusState value as its payload, under Id 22.
''' </summary>
<System.Serializable()>
Class Msg_Detection_Element_Status
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 22

    ''' <summary>
    ''' Set by the payload constructor, left at the enum default by the Sndr constructor.
    ''' </summary>
    Public ReportedDetectionElementStatusState As DetectionElementStatusState


Public Sub New(ByVal ReportedDetectionElementStatusState As DetectionElementStatusState)
    MyBase.New(Msg_Detection_Element_Status.Id, Nothing)
    Me.ReportedDetectionElementStatusState = ReportedDetectionElementStatusState
End Sub


Public Overrides Function GetStudioId() As String
    Return "aa8ba199-589b-4c57-a30e-23f84fd3f859"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Msg_Detection_Element_Status"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(Msg_Detection_Element_Status.Id, Sndr)
End Sub
''' <summary>
''' Copies the single state value only if it differs and then returns True. Passing Nothing returns
''' False, and a foreign type throws on the cast.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Msg_Detection_Element_Status
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Msg_Detection_Element_Status)
        If Me.ReportedDetectionElementStatusState <> Myorigin.ReportedDetectionElementStatusState Then
          Me.ReportedDetectionElementStatusState = Myorigin.ReportedDetectionElementStatusState
          myrep = True
        End If
    End If
    Return myrep
End Function


''' <summary>
''' Same separator rule as Cd_Close_PDI, applied to the one state value.
''' </summary>
Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
    If ShowContainment Then
        Txt = Txt + "("
    End If
    If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
        Txt = Txt + ","
    End If
    SySimFWK.ODataUtils.ToText(Me.ReportedDetectionElementStatusState, Txt, False)
    If ShowContainment Then
        Txt = Txt + ")"
    End If
End Sub


End Class


''' <summary>
''' Carries one FunctionalStatusState value in the field ReportedActivationlStatusState, under Id
''' 23.
''' </summary>
<System.Serializable()>
Class Msg_LC_Functional_Status
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 23

    Public ReportedActivationlStatusState As FunctionalStatusState


''' <summary>
''' The parameter shares the field's name, so Me is needed to reach the field.
''' </summary>
Public Sub New(ByVal ReportedActivationlStatusState As FunctionalStatusState)
    MyBase.New(Msg_LC_Functional_Status.Id, Nothing)
    Me.ReportedActivationlStatusState = ReportedActivationlStatusState
End Sub


Public Overrides Function GetStudioId() As String
    Return "ab8c67b9-e9c9-4549-9ac7-0627bddca4af"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Msg_LC_Functional_Status"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(Msg_LC_Functional_Status.Id, Sndr)
End Sub
''' <summary>
''' Example: this holds state S1 and the origin holds S2, so after the call this holds S2 and True
''' is returned. Calling again with the same origin returns False.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Msg_LC_Functional_Status
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Msg_LC_Functional_Status)
        If Me.ReportedActivationlStatusState <> Myorigin.ReportedActivationlStatusState Then
          Me.ReportedActivationlStatusState = Myorigin.ReportedActivationlStatusState
          myrep = True
        End If
    End If
    Return myrep
End Function


''' <summary>
''' Emits the single state value, preceded by a comma only when Txt already holds text not ending in
''' "(".
''' </summary>
Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
    If ShowContainment Then
        Txt = Txt + "("
    End If
    If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
        Txt = Txt + ","
    End If
    SySimFWK.ODataUtils.ToText(Me.ReportedActivationlStatusState, Txt, False)
    If ShowContainment Then
        Txt = Txt + ")"
    End If
End Sub


End Class


''' <summary>
''' Carries one IsolateLevelCrossingControlableState value, under Id 24. Like every class here,
''' GetMessageKind reports it as Event_Type.
''' </summary>
<System.Serializable()>
Class Cd_Isolate_LC
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 24

    ''' <summary>
    ''' Default enum value unless set by the payload constructor or Copy.
    ''' </summary>
    Public CommandedIsolateState As IsolateLevelCrossingControlableState


Public Sub New(ByVal CommandedIsolateState As IsolateLevelCrossingControlableState)
    MyBase.New(Cd_Isolate_LC.Id, Nothing)
    Me.CommandedIsolateState = CommandedIsolateState
End Sub


Public Overrides Function GetStudioId() As String
    Return "add904da-ec89-464a-93ae-cb54f5e3d2f3"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Cd_Isolate_LC"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(Cd_Isolate_LC.Id, Sndr)
End Sub
''' <summary>
''' Single-field change check. Returns True only when the origin's state differs from this one's.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Cd_Isolate_LC
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Cd_Isolate_LC)
        If Me.CommandedIsolateState <> Myorigin.CommandedIsolateState Then
          Me.CommandedIsolateState = Myorigin.CommandedIsolateState
          myrep = True
        End If
    End If
    Return myrep
End Function


''' <summary>
''' With ShowContainment True the output is the state wrapped in parentheses with no comma inside.
''' </summary>
Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
    If ShowContainment Then
        Txt = Txt + "("
    End If
    If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
        Txt = Txt + ","
    End If
    SySimFWK.ODataUtils.ToText(Me.CommandedIsolateState, Txt, False)
    If ShowContainment Then
        Txt = Txt + ")"
    End If
End Sub


End Class


''' <summary>
''' Payload-free event message with Id 25.
''' </summary>
<System.Serializable()>
Class Msg_PDI_Available
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 25



Public Sub New()
    MyBase.New(Msg_PDI_Available.Id, Nothing)
End Sub


Public Overrides Function GetStudioId() As String
    Return "af0ad5d1-8890-45db-8b0d-e0d28adf54ba"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Msg_PDI_Available"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(Msg_PDI_Available.Id, Sndr)
End Sub
''' <summary>
''' No fields to compare, so the result is always False whatever the origin holds.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Msg_PDI_Available
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Msg_PDI_Available)
    End If
    Return myrep
End Function


''' <summary>
''' Adds only the parentheses, or nothing at all when ShowContainment is False.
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
''' Payload-free event message with Id 26. It has the same shape as Msg_Status_Report_Completed (Id
''' 29), and the two differ only in Id, name and identifier string.
''' </summary>
<System.Serializable()>
Class Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 26



Public Sub New()
    MyBase.New(Status_Report_Completed.Id, Nothing)
End Sub


Public Overrides Function GetStudioId() As String
    Return "b457fc19-ab60-4795-b1d9-72d745b4e721"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Status_Report_Completed"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(Status_Report_Completed.Id, Sndr)
End Sub
''' <summary>
''' Always False. DirectCast makes this throw if POrigin is a Msg_Status_Report_Completed or any
''' other class.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Status_Report_Completed
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Status_Report_Completed)
    End If
    Return myrep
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
''' Payload-free event message with Id 27.
''' </summary>
<System.Serializable()>
Class Msg_PDI_Not_Available
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 27



Public Sub New()
    MyBase.New(Msg_PDI_Not_Available.Id, Nothing)
End Sub


Public Overrides Function GetStudioId() As String
    Return "b83e8378-4f8a-4dbd-acd7-1ea862a10b1e"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Msg_PDI_Not_Available"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(Msg_PDI_Not_Available.Id, Sndr)
End Sub
''' <summary>
''' Always returns False; Nothing and a matching instance behave the same.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Msg_PDI_Not_Available
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Msg_PDI_Not_Available)
    End If
    Return myrep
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
''' Payload-free event message with Id 28.
''' </summary>
<System.Serializable()>
Class Reboot_Required
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 28



Public Sub New()
    MyBase.New(Reboot_Required.Id, Nothing)
End Sub


Public Overrides Function GetStudioId() As String
    Return "bc8e2ca2-2c25-4585-ba3b-ec695bccfc35"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Reboot_Required"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(Reboot_Required.Id, Sndr)
End Sub
''' <summary>
''' Returns False in every case that does not throw.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Reboot_Required
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Reboot_Required)
    End If
    Return myrep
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
''' Payload-free event message with Id 29. It is a separate class from Status_Report_Completed, so
''' an instance of one cannot be passed to the other's Copy.
''' </summary>
<System.Serializable()>
Class Msg_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 29



Public Sub New()
    MyBase.New(Msg_Status_Report_Completed.Id, Nothing)
End Sub


Public Overrides Function GetStudioId() As String
    Return "c465a7a2-8d11-4059-956f-5c6cde24c0e6"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Msg_Status_Report_Completed"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(Msg_Status_Report_Completed.Id, Sndr)
End Sub
''' <summary>
''' Always False, and the cast rejects Status_Report_Completed instances.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Msg_Status_Report_Completed
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Msg_Status_Report_Completed)
    End If
    Return myrep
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
''' Payload-free event message with Id 30.
''' </summary>
<System.Serializable()>
Class Data_Update_Stop
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 30



Public Sub New()
    MyBase.New(Data_Update_Stop.Id, Nothing)
End Sub


Public Overrides Function GetStudioId() As String
    Return "cf0d7c83-4544-472f-ab79-b5b3ac3f1c19"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Data_Update_Stop"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(Data_Update_Stop.Id, Sndr)
End Sub
''' <summary>
''' Returns False; there is no data to copy.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Data_Update_Stop
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Data_Update_Stop)
    End If
    Return myrep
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
''' Payload-free event message with Id 31.
''' </summary>
<System.Serializable()>
Class PDI_Connection_Closed
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 31



Public Sub New()
    MyBase.New(PDI_Connection_Closed.Id, Nothing)
End Sub


Public Overrides Function GetStudioId() As String
    Return "d803971d-349b-416b-954b-4a23407817d3"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.PDI_Connection_Closed"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(PDI_Connection_Closed.Id, Sndr)
End Sub
''' <summary>
''' Always False; only a wrong origin type has an effect, by throwing.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As PDI_Connection_Closed
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, PDI_Connection_Closed)
    End If
    Return myrep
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
''' Carries one LocalRequestState value, under Id 32.
''' </summary>
<System.Serializable()>
Class Msg_Local_Request
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 32

    ''' <summary>
    ''' Default enum value when built through the Sndr constructor.
    ''' </summary>
    Public ReportedLocalRequestState As LocalRequestState


Public Sub New(ByVal ReportedLocalRequestState As LocalRequestState)
    MyBase.New(Msg_Local_Request.Id, Nothing)
    Me.ReportedLocalRequestState = ReportedLocalRequestState
End Sub


Public Overrides Function GetStudioId() As String
    Return "daeb7b23-f630-4410-94e2-51148cbe0e46"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Msg_Local_Request"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(Msg_Local_Request.Id, Sndr)
End Sub
''' <summary>
''' Copies ReportedLocalRequestState when it differs and returns True, otherwise leaves it and
''' returns False.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Msg_Local_Request
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Msg_Local_Request)
        If Me.ReportedLocalRequestState <> Myorigin.ReportedLocalRequestState Then
          Me.ReportedLocalRequestState = Myorigin.ReportedLocalRequestState
          myrep = True
        End If
    End If
    Return myrep
End Function


''' <summary>
''' Appends the single state value, using the same comma and parenthesis rules as the other
''' one-field classes.
''' </summary>
Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
    If ShowContainment Then
        Txt = Txt + "("
    End If
    If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
        Txt = Txt + ","
    End If
    SySimFWK.ODataUtils.ToText(Me.ReportedLocalRequestState, Txt, False)
    If ShowContainment Then
        Txt = Txt + ")"
    End If
End Sub


End Class


''' <summary>
''' Payload-free event message with Id 33.
''' </summary>
<System.Serializable()>
Class EST_Ready_For_Maintenance
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 33



Public Sub New()
    MyBase.New(EST_Ready_For_Maintenance.Id, Nothing)
End Sub


Public Overrides Function GetStudioId() As String
    Return "dd9a0c5d-58f3-4355-8a11-22d041169de2"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.EST_Ready_For_Maintenance"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(EST_Ready_For_Maintenance.Id, Sndr)
End Sub
''' <summary>
''' Always returns False; the cast is the only operation on POrigin.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As EST_Ready_For_Maintenance
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, EST_Ready_For_Maintenance)
    End If
    Return myrep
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
''' Payload-free event message with Id 34.
''' </summary>
<System.Serializable()>
Class PDI_Connection_Started
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 34



Public Sub New()
    MyBase.New(PDI_Connection_Started.Id, Nothing)
End Sub


Public Overrides Function GetStudioId() As String
    Return "f9c3330c-5b9a-46fc-b4d3-866c48edbe02"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.PDI_Connection_Started"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(PDI_Connection_Started.Id, Sndr)
End Sub
''' <summary>
''' No payload, so no change can be reported and the result is False.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As PDI_Connection_Started
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, PDI_Connection_Started)
    End If
    Return myrep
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
''' Carries one string, PDI_Version, under Id 35. Msg_PDI_Version_Check names its similar field
''' PDIVersion, so code moving values between the two classes must map the names by hand.
''' </summary>
<System.Serializable()>
Class Cd_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable
    Public Const Id As Integer = 35

    Public PDI_Version As String


''' <summary>
''' Builds the message with the version string and no sender.
''' </summary>
Public Sub New(ByVal PDI_Version As String)
    MyBase.New(Cd_PDI_Version_Check.Id, Nothing)
    Me.PDI_Version = PDI_Version
End Sub


Public Overrides Function GetStudioId() As String
    Return "ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05"
End Function
Public Overrides Function GetMessageName() As String
    Return "Simulation_Package.Cd_PDI_Version_Check"
End Function
Public Overrides Function GetMessageKind() As SMMessageType
    Return SMMessageType.Event_Type
End Function

Public Sub New(ByVal Sndr As Object)
    MyBase.New(Cd_PDI_Version_Check.Id, Sndr)
End Sub
''' <summary>
''' String comparison decides the result. True only when the origin's PDI_Version differs, in which
''' case it is copied over.
''' </summary>
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements ICopyable.Copy
    Dim Myorigin As Cd_PDI_Version_Check
    Dim myrep As Boolean
    myrep = False
    If POrigin IsNot Nothing Then
        Myorigin = DirectCast(POrigin, Cd_PDI_Version_Check)
        If Me.PDI_Version <> Myorigin.PDI_Version Then
          Me.PDI_Version = Myorigin.PDI_Version
          myrep = True
        End If
    End If
    Return myrep
End Function


''' <summary>
''' Example: Txt = "" and ShowContainment True, with a version rendering as v, gives "(v)". Txt =
''' "q" with False gives "q,v".
''' </summary>
Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
    If ShowContainment Then
        Txt = Txt + "("
    End If
    If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
        Txt = Txt + ","
    End If
    SySimFWK.ODataUtils.ToText(Me.PDI_Version, Txt, False)
    If ShowContainment Then
        Txt = Txt + ")"
    End If
End Sub


End Class


End Namespace

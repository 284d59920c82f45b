' Declares one message class per simulation event. Each class derives from SMEventMessage and
' passes its own integer Id, 17 through 34 here, to the base constructor. A message is built in
' one of two ways: with its payload values and Nothing as the sender, or from a sender object
' alone, in which case the Public payload fields keep their defaults until assigned or filled by
' Copy. Copy moves the payload from another instance of the same class and reports whether
' anything changed. ToText appends the payload to a growing text buffer as comma-separated values,
' optionally wrapped in parentheses. Every class reports SMMessageType.Event, a fixed identifier
' string and a name string made of the package prefix and the class name.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
''' <summary>
''' Event carrying a single ReasonForFailure value. Marked Serializable so the .NET serializer
''' accepts instances, with the payload field included in the serialized form.
''' </summary>
<Serializable>
Friend Class Reason_FC_P_A_failed
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    ''' <summary>
    ''' Payload field, Public so receivers read it directly; it keeps its type's default when the
    ''' sender-only constructor is used.
    ''' </summary>
    Public ReportedReasonForFailure As ReasonForFailure
    ''' <summary>
    ''' Passed to SMEventMessage by both constructors. The Ids in this file run 17 to 34 with none
    ''' repeated, so a new message here needs a number not already taken.
    ''' </summary>
    Public Const Id As Integer = 17

    ''' <summary>
    ''' Builds a message that already holds its payload; the base receives Nothing as sender, unlike
    ''' the Sndr overload below.
    ''' </summary>
    Public Sub New(ByVal ReportedReasonForFailure As ReasonForFailure)
        MyBase.New(Id, Nothing)
        Me.ReportedReasonForFailure = ReportedReasonForFailure
    End Sub

    ''' <summary>
    ''' Returns a constant string literal that is independent of the integer Id; each class in this
    ''' file returns a different literal.
    ''' </summary>
    Public Overrides Function GetStudioId() As String
        Return "668aa211-f914-4622-8da8-e4b62af04e3f"
    End Function

    ''' <summary>
    ''' The name is a literal package prefix plus the class name, so renaming the class does not
    ''' update this string.
    ''' </summary>
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Reason_FC_P_A_failed"
    End Function

    ''' <summary>
    ''' Every message in this file reports the Event kind, which matches its SMEventMessage base.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    ''' <summary>
    ''' Records the sender but sets no payload, so ReportedReasonForFailure holds its default until
    ''' assigned directly or filled by Copy.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Overwrites this instance's payload with the origin's and returns True only when the value
    ''' actually differed, so copying an identical message yields False. A Nothing origin is skipped
    ''' and returns False, while an origin of any other class makes DirectCast throw
    ''' InvalidCastException. Only the field declared here is copied; the Id and sender held by the
    ''' base are untouched, and the origin is only read.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Reason_FC_P_A_failed)
                ' Comparing before assigning is what makes the return value meaningful: an
                ' unconditional assignment would give the same field value but lose the change
                ' report.
                If Me.ReportedReasonForFailure <> .ReportedReasonForFailure Then
                    Me.ReportedReasonForFailure = .ReportedReasonForFailure
                    WasModified = True
                End If
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' Appends and never replaces, because Txt is ByRef and may already hold earlier text. With
    ''' ShowContainment True and Txt = "A", Txt becomes "A(", no comma follows the "(", ODataUtils
    ''' adds the reason's text, and ")" closes the group. With ShowContainment False and Txt = "A",
    ''' the result is "A," followed by the reason's text.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        ' A comma is added only when something precedes and the buffer is not just opening a
        ' group, so the first value in a group or in an empty buffer gets no leading comma.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(ReportedReasonForFailure, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Event with no payload; Copy and ToText exist to fulfil ICopyable and ITextable.
''' </summary>
<Serializable>
Friend Class Cd_Cancel
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    ''' <summary>
    ''' Id 18, next after Reason_FC_P_A_failed.
    ''' </summary>
    Public Const Id As Integer = 18


    ''' <summary>
    ''' With no payload, this differs from the Sndr overload only in passing Nothing as the sender.
    ''' </summary>
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "6acf8bb8-a3cf-48f4-9b6a-f6c98c12480a"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Cd_Cancel"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Always returns False because there is no field to compare. The DirectCast still runs, so an
    ''' origin of another message class throws InvalidCastException instead of being ignored.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Cd_Cancel)
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' With no payload, the output is "()" when ShowContainment is True and nothing at all
    ''' otherwise; no comma is ever added, unlike the classes with fields.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Payload-free event, shaped like Cd_Cancel apart from its Id and strings.
''' </summary>
<Serializable>
Friend Class Ready_For_PDI_Connection
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    ''' <summary>
    ''' Id 19.
    ''' </summary>
    Public Const Id As Integer = 19


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "6bd30c55-f317-47f1-8b1e-1b6becf9e5a8"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Ready_For_PDI_Connection"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    ''' <summary>
    ''' Keeps the sender for the base; there is no payload to leave at defaults.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' The empty With block only performs the type check; WasModified stays False on every path.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Ready_For_PDI_Connection)
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' Appends "()" or nothing depending on ShowContainment, leaving any existing Txt content as it
    ''' was.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Payload-free event with Id 20; its Copy and ToText behave exactly like those of Cd_Cancel.
''' </summary>
<Serializable>
Friend Class Msg_Initialisation_Completed
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Public Const Id As Integer = 20


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "75d93039-5486-4c1e-9d35-9a6158c91822"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Msg_Initialisation_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    ''' <summary>
    ''' The sender is the only state this overload sets.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' A Nothing origin and a same-class origin both return False; only a mismatched class changes
    ''' the outcome, by throwing.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Msg_Initialisation_Completed)
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' If nested inside another message's text, the "(" emitted here is what lets the next value
    ''' skip its leading comma.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Payload-free event with Id 21.
''' </summary>
<Serializable>
Friend Class Request_Cancel
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Public Const Id As Integer = 21


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "7d24c433-807d-47b6-94f9-c38b778c319d"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Request_Cancel"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False on every non-throwing path because there is nothing to copy.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Request_Cancel)
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' Emits an empty group when ShowContainment is True, so a reader of the text still sees that
    ''' this message was present.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Same single ReasonForFailure payload as Reason_FC_P_A_failed but with Id 22, so the two are told
''' apart by class and Id, not by content.
''' </summary>
<Serializable>
Friend Class Msg_TVPS_FC_P_failed
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    ''' <summary>
    ''' Defaults when the Sndr constructor is used, exactly like the field of Reason_FC_P_A_failed.
    ''' </summary>
    Public ReportedReasonForFailure As ReasonForFailure
    Public Const Id As Integer = 22

    ''' <summary>
    ''' Stores the reason and gives the base Nothing as sender.
    ''' </summary>
    Public Sub New(ByVal ReportedReasonForFailure As ReasonForFailure)
        MyBase.New(Id, Nothing)
        Me.ReportedReasonForFailure = ReportedReasonForFailure
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "811b4b77-eeb6-4f88-a072-16c4db414782"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Msg_TVPS_FC_P_failed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' The cast targets this class, so a Reason_FC_P_A_failed origin throws even though it carries
    ''' a field with the same name and type.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Msg_TVPS_FC_P_failed)
                If Me.ReportedReasonForFailure <> .ReportedReasonForFailure Then
                    Me.ReportedReasonForFailure = .ReportedReasonForFailure
                    WasModified = True
                End If
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' Output has the same layout as Reason_FC_P_A_failed for an equal reason, so the text alone
    ''' does not reveal which of the two messages produced it.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(ReportedReasonForFailure, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Event carrying one CloseReason value.
''' </summary>
<Serializable>
Friend Class Cd_Close_PDI
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    ''' <summary>
    ''' Holds the CloseReason given to the payload constructor, or the type's default after the Sndr
    ''' constructor.
    ''' </summary>
    Public RequestedCloseReason As CloseReason
    Public Const Id As Integer = 23

    ''' <summary>
    ''' The payload is set after the base constructor has run with Id 23 and a Nothing sender.
    ''' </summary>
    Public Sub New(ByVal RequestedCloseReason As CloseReason)
        MyBase.New(Id, Nothing)
        Me.RequestedCloseReason = RequestedCloseReason
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "8a06f369-7e07-4a25-a713-b731c808b2c4"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Cd_Close_PDI"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns True only if the origin's CloseReason differs from the current one; equal values
    ''' leave WasModified False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Cd_Close_PDI)
                If Me.RequestedCloseReason <> .RequestedCloseReason Then
                    Me.RequestedCloseReason = .RequestedCloseReason
                    WasModified = True
                End If
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' Example: with Txt = "X" and ShowContainment False, the comma test passes, so Txt becomes
    ''' "X," followed by the close reason's text.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(RequestedCloseReason, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Event carrying one ReasonForRejection value, Id 24.
''' </summary>
<Serializable>
Friend Class Msg_Command_Rejected
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    ''' <summary>
    ''' Payload read by receivers; it is not validated, in the constructor or in Copy.
    ''' </summary>
    Public ReportedReasonForRejection As ReasonForRejection
    Public Const Id As Integer = 24

    Public Sub New(ByVal ReportedReasonForRejection As ReasonForRejection)
        MyBase.New(Id, Nothing)
        Me.ReportedReasonForRejection = ReportedReasonForRejection
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "8d0bdab7-aa7c-4e10-b66b-9c0d523f5809"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Msg_Command_Rejected"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    ''' <summary>
    ''' The rejection reason stays at its default until assigned or copied.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' A single compare-and-assign; the result reports whether the rejection reason changed.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Msg_Command_Rejected)
                If Me.ReportedReasonForRejection <> .ReportedReasonForRejection Then
                    Me.ReportedReasonForRejection = .ReportedReasonForRejection
                    WasModified = True
                End If
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' The single value gets a leading comma only when Txt already holds text that does not end in
    ''' "(".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(ReportedReasonForRejection, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Payload-free event with Id 25.
''' </summary>
<Serializable>
Friend Class Cd_Initialisation_Request
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Public Const Id As Integer = 25


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "8d96e6cf-5511-4450-aeb0-86dbede3f6e2"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Cd_Initialisation_Request"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' No field is copied, so calling this only checks the origin's class.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Cd_Initialisation_Request)
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' Contributes no values, only the optional parentheses.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Event carrying three strings: Result, ChecksumData and PDIVersion.
''' </summary>
<Serializable>
Friend Class Msg_PDI_Version_Check
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    ''' <summary>
    ''' The three string fields are Nothing when the Sndr constructor is used.
    ''' </summary>
    Public Result As String
    Public ChecksumData As String
    Public PDIVersion As String
    Public Const Id As Integer = 26

    ''' <summary>
    ''' Arguments are stored in the order Result, ChecksumData, PDIVersion, and ToText emits them in
    ''' that same order.
    ''' </summary>
    Public Sub New(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
        MyBase.New(Id, Nothing)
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
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Each field is compared and copied on its own, so WasModified is True if any one of the three
    ''' differed. Visual Basic's string &lt;&gt; treats Nothing and "" as equal, so an origin
    ''' holding "" neither overwrites a Nothing field here nor counts as a change.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Msg_PDI_Version_Check)
                If Me.Result <> .Result Then
                    Me.Result = .Result
                    WasModified = True
                End If
                If Me.ChecksumData <> .ChecksumData Then
                    Me.ChecksumData = .ChecksumData
                    WasModified = True
                End If
                If Me.PDIVersion <> .PDIVersion Then
                    Me.PDIVersion = .PDIVersion
                    WasModified = True
                End If
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' Example with ShowContainment True on an empty Txt: "(" is written, then Result with no
    ''' comma, then "," and ChecksumData, then "," and PDIVersion, then ")". The comma test reads
    ''' the buffer after each value, so a field reached while Txt is still empty gets no leading
    ''' comma.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(Result, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(ChecksumData, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(PDIVersion, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Event carrying one SourceOfCommand value, Id 27.
''' </summary>
<Serializable>
Friend Class Request_DRFC
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    ''' <summary>
    ''' Stays at its default after the Sndr constructor until assigned or copied.
    ''' </summary>
    Public ReportedSource As SourceOfCommand
    Public Const Id As Integer = 27

    Public Sub New(ByVal ReportedSource As SourceOfCommand)
        MyBase.New(Id, Nothing)
        Me.ReportedSource = ReportedSource
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "a48b8729-1089-40dd-8f88-f208e1ce434b"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Request_DRFC"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Copies ReportedSource when it differs and reports that change; a Nothing origin returns
    ''' False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Request_DRFC)
                If Me.ReportedSource <> .ReportedSource Then
                    Me.ReportedSource = .ReportedSource
                    WasModified = True
                End If
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' Writes the source value with the same separator and parenthesis rules as the other
    ''' single-field messages.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(ReportedSource, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Payload-free event with Id 28.
''' </summary>
<Serializable>
Friend Class MDM_Commanded_Maintenance
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Public Const Id As Integer = 28


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "a9926753-601e-4061-81e7-39f4d179e28f"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.MDM_Commanded_Maintenance"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Always False when it returns, because there is nothing to compare.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, MDM_Commanded_Maintenance)
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' Writes "()" or nothing at all.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Payload-free event with Id 29; Msg_PDI_Not_Available below is a separate class with Id 33.
''' </summary>
<Serializable>
Friend Class Msg_PDI_Available
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Public Const Id As Integer = 29


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "af0ad5d1-8890-45db-8b0d-e0d28adf54ba"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Msg_PDI_Available"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' A Msg_PDI_Not_Available origin throws here, because the cast requires exactly this class.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Msg_PDI_Available)
            End With
        Else
        End If
        Return WasModified
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Payload-free event with Id 30.
''' </summary>
<Serializable>
Friend Class Status_Report_Completed
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Public Const Id As Integer = 30


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "b457fc19-ab60-4795-b1d9-72d745b4e721"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Returns False for a Nothing origin and for a same-class origin alike.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Status_Report_Completed)
            End With
        Else
        End If
        Return WasModified
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Event carrying six status values, the largest payload in this file.
''' </summary>
<Serializable>
Friend Class Msg_TVPS_Occupancy_Status
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Public ReportedOccupancyStatus As OccupancyStatus
    Public ReportedAbilityToBeForcedToClear As AbilityToBeForcedToClear
    Public ReportedPOM_Status As POM_Status
    ''' <summary>
    ''' A plain Integer; neither construction nor Copy checks its range, so any value is stored as
    ''' given.
    ''' </summary>
    Public FillingLevel As Integer
    Public ReportedDisturbanceStatus As DisturbanceStatus
    Public ReportedChangeTrigger As ChangeTrigger
    Public Const Id As Integer = 31

    ''' <summary>
    ''' Parameters map one-to-one to fields in declaration order, and ToText emits them in that
    ''' order too, so reordering fields in one place and not the other changes the text layout.
    ''' </summary>
    Public Sub New(ByVal ReportedOccupancyStatus As OccupancyStatus,ByVal ReportedAbilityToBeForcedToClear As AbilityToBeForcedToClear,ByVal ReportedPOM_Status As POM_Status,ByVal FillingLevel As Integer,ByVal ReportedDisturbanceStatus As DisturbanceStatus,ByVal ReportedChangeTrigger As ChangeTrigger)
        MyBase.New(Id, Nothing)
        Me.ReportedOccupancyStatus = ReportedOccupancyStatus
        Me.ReportedAbilityToBeForcedToClear = ReportedAbilityToBeForcedToClear
        Me.ReportedPOM_Status = ReportedPOM_Status
        Me.FillingLevel = FillingLevel
        Me.ReportedDisturbanceStatus = ReportedDisturbanceStatus
        Me.ReportedChangeTrigger = ReportedChangeTrigger
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "b4e1a796-0ae4-4fd2-a860-0549bc61db69"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Msg_TVPS_Occupancy_Status"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Six independent compare-and-assign steps; WasModified ends True if at least one field
    ''' differed. Fields that already match are not reassigned.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Msg_TVPS_Occupancy_Status)
                If Me.ReportedOccupancyStatus <> .ReportedOccupancyStatus Then
                    Me.ReportedOccupancyStatus = .ReportedOccupancyStatus
                    WasModified = True
                End If
                If Me.ReportedAbilityToBeForcedToClear <> .ReportedAbilityToBeForcedToClear Then
                    Me.ReportedAbilityToBeForcedToClear = .ReportedAbilityToBeForcedToClear
                    WasModified = True
                End If
                If Me.ReportedPOM_Status <> .ReportedPOM_Status Then
                    Me.ReportedPOM_Status = .ReportedPOM_Status
                    WasModified = True
                End If
                If Me.FillingLevel <> .FillingLevel Then
                    Me.FillingLevel = .FillingLevel
                    WasModified = True
                End If
                If Me.ReportedDisturbanceStatus <> .ReportedDisturbanceStatus Then
                    Me.ReportedDisturbanceStatus = .ReportedDisturbanceStatus
                    WasModified = True
                End If
                If Me.ReportedChangeTrigger <> .ReportedChangeTrigger Then
                    Me.ReportedChangeTrigger = .ReportedChangeTrigger
                    WasModified = True
                End If
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' Example with ShowContainment False and Txt = "": the first value is written without a comma
    ''' and each of the other five gets a leading comma, giving six comma-separated values in
    ''' declaration order.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(ReportedOccupancyStatus, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(ReportedAbilityToBeForcedToClear, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(ReportedPOM_Status, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(FillingLevel, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(ReportedDisturbanceStatus, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(ReportedChangeTrigger, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Event carrying a state of passing and a direction of passing, Id 32.
''' </summary>
<Serializable>
Friend Class Msg_TDP_Status
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Public ReportedStateOfPassing As StateOfPassing
    Public ReportedDirectionOfPassing As DirectionOfPassing
    Public Const Id As Integer = 32

    ''' <summary>
    ''' The state is assigned before the direction, though neither assignment depends on the other.
    ''' </summary>
    Public Sub New(ByVal ReportedStateOfPassing As StateOfPassing,ByVal ReportedDirectionOfPassing As DirectionOfPassing)
        MyBase.New(Id, Nothing)
        Me.ReportedStateOfPassing = ReportedStateOfPassing
        Me.ReportedDirectionOfPassing = ReportedDirectionOfPassing
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "b6d93f3b-74a3-4efd-aee0-f4e78300123d"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Msg_TDP_Status"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' The two fields are checked separately, so a change in either one alone makes the result
    ''' True.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Msg_TDP_Status)
                If Me.ReportedStateOfPassing <> .ReportedStateOfPassing Then
                    Me.ReportedStateOfPassing = .ReportedStateOfPassing
                    WasModified = True
                End If
                If Me.ReportedDirectionOfPassing <> .ReportedDirectionOfPassing Then
                    Me.ReportedDirectionOfPassing = .ReportedDirectionOfPassing
                    WasModified = True
                End If
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' Example with ShowContainment True and Txt = "": Txt becomes "(", then the state, then ","
    ''' and the direction, then ")".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(ReportedStateOfPassing, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        Call SySimFWK.ODataUtils.ToText(ReportedDirectionOfPassing, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Payload-free event with Id 33.
''' </summary>
<Serializable>
Friend Class Msg_PDI_Not_Available
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Public Const Id As Integer = 33


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "b83e8378-4f8a-4dbd-acd7-1ea862a10b1e"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Msg_PDI_Not_Available"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' The cast accepts only this class, so a Msg_PDI_Available origin throws even though both
    ''' classes are empty.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Msg_PDI_Not_Available)
            End With
        Else
        End If
        Return WasModified
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

''' <summary>
''' Payload-free event with Id 34, the highest Id in this file.
''' </summary>
<Serializable>
Friend Class Reboot_Required
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Public Const Id As Integer = 34


    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "bc8e2ca2-2c25-4585-ba3b-ec695bccfc35"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Reboot_Required"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.Event
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' No field is copied; the result is False whenever no exception is thrown.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim WasModified As Boolean = False

        If Not POrigin Is Nothing Then
            With DirectCast(POrigin, Reboot_Required)
            End With
        Else
        End If
        Return WasModified
    End Function

    ''' <summary>
    ''' Produces "()" when ShowContainment is True and nothing otherwise, matching the other
    ''' payload-free messages.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

End Class

End Namespace

' Defines eighteen serializable event messages, each a subclass of SMEventMessage with a fixed
' integer Id from 17 to 34 that both constructors pass to the base class. A message is built
' either from its payload values, with the sender left as Nothing, or from a sender alone, with
' the payload left at default values. Copy takes another instance of the same class, overwrites
' each payload field that differs, and returns True only when at least one field changed. ToText
' appends the payload fields to a caller-supplied string, separated by commas and optionally
' wrapped in parentheses. GetStudioId, GetMessageName and GetMessageKind return constants, and the
' kind is Event_ for all of them.
Imports SMSupport
Imports SySimFWK


Namespace Simulation_Package

    ''' <summary>
    ''' Carries one ReasonForFailure value as its payload under message Id 17. The one-argument
    ''' constructor sets the reason and leaves the sender as Nothing. The sender-only constructor
    ''' leaves ReportedReasonForFailure at the enum's default value until Copy or direct assignment
    ''' fills it.
    ''' </summary>
    <System.Serializable>
    Friend Class Reason_FC_P_A_failed
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable, SySimFWK.ITextable

        ''' <summary>
        ''' Public and mutable: Copy overwrites it from another instance, and ToText writes it as
        ''' the single payload item.
        ''' </summary>
        Public ReportedReasonForFailure As ReasonForFailure

        ''' <summary>
        ''' Both constructors hand this constant to SMEventMessage, so every instance of this class
        ''' is created with 17 regardless of which constructor is used.
        ''' </summary>
        Public Const Id As Integer = 17

        ''' <summary>
        ''' No sender is recorded here (Nothing goes to the base), so code that needs a sender uses
        ''' the other constructor and sets the field afterwards.
        ''' </summary>
        Public Sub New(ByVal ReportedReasonForFailure As ReasonForFailure)
            MyBase.New(Id, Nothing)
            Me.ReportedReasonForFailure = ReportedReasonForFailure
        End Sub
        ''' <summary>
        ''' Returns the same GUID text for every instance of this class. Each class in this file
        ''' returns a different literal.
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "668aa211-f914-4622-8da8-e4b62af04e3f"
        End Function

        ''' <summary>
        ''' The name is a literal string, so renaming the class or namespace does not change what
        ''' this returns.
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Reason_FC_P_A_failed"
        End Function
        ''' <summary>
        ''' Each message class in this file reports Event_ here.
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        ''' <summary>
        ''' Sender-only constructor; the payload keeps its default until assigned.
        ''' </summary>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Returns True only when the stored reason actually changed. A Nothing origin leaves the
        ''' instance untouched and returns False.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                ' CType throws InvalidCastException when POrigin is an ICopyable of any other
                ' class, so callers must pass the same message type.
                Dim MsgOrigin As Simulation_Package.Reason_FC_P_A_failed = CType(POrigin, Simulation_Package.Reason_FC_P_A_failed)
                ' Example: if this holds reason A and the origin holds reason B, the field becomes
                ' B and the result is True. Copying again from the same origin then returns False,
                ' because the values now match.
                If Not (Me.ReportedReasonForFailure = MsgOrigin.ReportedReasonForFailure) Then
                    Me.ReportedReasonForFailure = MsgOrigin.ReportedReasonForFailure
                    ReturnValue = True
                End If
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Example: with Txt empty and ShowContainment True, the result is "(" followed by the
        ''' reason's text and then ")". With Txt equal to "X" and ShowContainment False, the result
        ''' is "X," followed by the reason's text.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            ' A comma is added only after earlier content, and never directly after an opening
            ' parenthesis. This lets the payload be appended to an existing list without a leading
            ' comma inside the brackets.
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            ' The ShowContainment flag given to this method applies only to this message's own
            ' brackets. The field itself is always written with False.
            SySimFWK.ODataUtils.ToText(Me.ReportedReasonForFailure, Txt, False)
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Command event with Id 18 that carries no payload. Its meaning comes entirely from its type
    ''' and Id.
    ''' </summary>
    <System.Serializable>
    Friend Class Cd_Cancel
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable, SySimFWK.ITextable

        ''' <summary>
        ''' Stays 18 whichever constructor is used.
        ''' </summary>
        Public Const Id As Integer = 18

        Public Sub New()
            MyBase.New(Id, Nothing)
        End Sub
        Public Overrides Function GetStudioId() As String
            Return "6acf8bb8-a3cf-48f4-9b6a-f6c98c12480a"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Cd_Cancel"
        End Function
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        ''' <summary>
        ''' The sender is the only data this message holds besides its Id.
        ''' </summary>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' With no fields to transfer, this always returns False, even when the origin is a valid
        ''' instance.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                ' The cast has no effect on the data, but it still throws InvalidCastException
                ' when POrigin is another message type.
                Dim MsgOrigin As Simulation_Package.Cd_Cancel = CType(POrigin, Simulation_Package.Cd_Cancel)
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Writes "()" when ShowContainment is True. Otherwise Txt is left exactly as it was, with
        ''' no comma added.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Payload-free event with Id 19. Construction, copying and text output follow the same pattern
    ''' as the other empty messages here.
    ''' </summary>
    <System.Serializable>
    Friend Class Ready_For_PDI_Connection
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable, SySimFWK.ITextable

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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always returns False, because there is no state to change. A null origin also gives
        ''' False.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                ' Throws for an origin of another class, even though the cast result is discarded.
                Dim MsgOrigin As Simulation_Package.Ready_For_PDI_Connection = CType(POrigin, Simulation_Package.Ready_For_PDI_Connection)
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Output is only the bracket pair, and only when ShowContainment is True.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Payload-free event with Id 20.
    ''' </summary>
    <System.Serializable>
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always returns False. Its only observable effect is the cast check on a non-null origin.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Msg_Initialisation_Completed = CType(POrigin, Simulation_Package.Msg_Initialisation_Completed)
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Produces "()" or nothing at all, depending on ShowContainment.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Payload-free event with Id 21.
    ''' </summary>
    <System.Serializable>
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' The result is always False. Code that reacts to a True result from Copy never sees one
        ''' from this class.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Request_Cancel = CType(POrigin, Simulation_Package.Request_Cancel)
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' No comma logic is needed, because no field is written. Nested output such as "A,()"
        ''' therefore depends on the caller adding the comma.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Carries one ReasonForFailure under Id 22. Its structure matches the Id 17 message field for
    ''' field, so the two types are told apart only by their Id, GUID and name.
    ''' </summary>
    <System.Serializable>
    Friend Class Msg_TVPS_FC_P_failed
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable, SySimFWK.ITextable

        ''' <summary>
        ''' Default enum value when the instance is built through the sender-only constructor.
        ''' </summary>
        Public ReportedReasonForFailure As ReasonForFailure

        Public Const Id As Integer = 22

        ''' <summary>
        ''' Sets the reason; the sender stays Nothing.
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Compares the reason with the enum's = operator and assigns it only when the values
        ''' differ, so the return value reports a real change.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                ' An origin of a different class, including the structurally identical Id 17
                ' message, throws InvalidCastException here.
                Dim MsgOrigin As Simulation_Package.Msg_TVPS_FC_P_failed = CType(POrigin, Simulation_Package.Msg_TVPS_FC_P_failed)
                If Not (Me.ReportedReasonForFailure = MsgOrigin.ReportedReasonForFailure) Then
                    Me.ReportedReasonForFailure = MsgOrigin.ReportedReasonForFailure
                    ReturnValue = True
                End If
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' With Txt empty and ShowContainment False, the output is just the reason's text, with no
        ''' comma and no brackets.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.ReportedReasonForFailure, Txt, False)
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Carries one CloseReason under Id 23.
    ''' </summary>
    <System.Serializable>
    Friend Class Cd_Close_PDI
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable, SySimFWK.ITextable

        ''' <summary>
        ''' Set by the one-argument constructor or by Copy. It is left at the default when only a
        ''' sender is given.
        ''' </summary>
        Public RequestedCloseReason As CloseReason

        Public Const Id As Integer = 23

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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Returns True only when RequestedCloseReason differed and was overwritten. A null origin
        ''' returns False and changes nothing.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Cd_Close_PDI = CType(POrigin, Simulation_Package.Cd_Close_PDI)
                ' Example: if this holds reason R1 and the origin holds R2, the field becomes R2
                ' and the result is True. With equal reasons, the function returns False without
                ' assigning.
                If Not (Me.RequestedCloseReason = MsgOrigin.RequestedCloseReason) Then
                    Me.RequestedCloseReason = MsgOrigin.RequestedCloseReason
                    ReturnValue = True
                End If
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Appends a single CloseReason item, preceded by a comma when Txt already holds text that
        ''' does not end in "(".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.RequestedCloseReason, Txt, False)
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Carries one ReasonForRejection under Id 24.
    ''' </summary>
    <System.Serializable>
    Friend Class Msg_Command_Rejected
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable, SySimFWK.ITextable

        ''' <summary>
        ''' Sole payload field, read by Copy and ToText.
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Same change-detecting copy as the other single-field messages, applied to
        ''' ReportedReasonForRejection.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Msg_Command_Rejected = CType(POrigin, Simulation_Package.Msg_Command_Rejected)
                If Not (Me.ReportedReasonForRejection = MsgOrigin.ReportedReasonForRejection) Then
                    Me.ReportedReasonForRejection = MsgOrigin.ReportedReasonForRejection
                    ReturnValue = True
                End If
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Example: with Txt equal to "(" and ShowContainment False, no comma is inserted, because
        ''' Txt ends with "(". Only the reason's text is appended.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.ReportedReasonForRejection, Txt, False)
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Payload-free event with Id 25.
    ''' </summary>
    <System.Serializable>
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always returns False. A wrong origin type still fails at the cast.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Cd_Initialisation_Request = CType(POrigin, Simulation_Package.Cd_Initialisation_Request)
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Writes either "()" or nothing.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Carries three strings under Id 26: Result, ChecksumData and PDIVersion. The constructor
    ''' takes them in that order, and ToText writes them in that order.
    ''' </summary>
    <System.Serializable>
    Friend Class Msg_PDI_Version_Check
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable, SySimFWK.ITextable

        ''' <summary>
        ''' String fields can be Nothing when the instance comes from the sender-only constructor.
        ''' </summary>
        Public Result As String
        Public ChecksumData As String
        Public PDIVersion As String

        Public Const Id As Integer = 26

        ''' <summary>
        ''' Stores the three strings as given, with no validation or trimming.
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Checks all three fields independently, so every differing field is copied even after the
        ''' first difference is found. The result is True if any of them changed.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Msg_PDI_Version_Check = CType(POrigin, Simulation_Package.Msg_PDI_Version_Check)
                ' VB string inequality treats Nothing and "" as equal. Copying "" over Nothing
                ' therefore counts as no change and leaves the field as Nothing. The comparison
                ' also follows the project's Option Compare setting.
                If Me.Result <> MsgOrigin.Result Then
                    Me.Result = MsgOrigin.Result
                    ReturnValue = True
                End If
                ' Example: with the same Result but a different ChecksumData, only ChecksumData is
                ' replaced. ReturnValue becomes True at this step.
                If Me.ChecksumData <> MsgOrigin.ChecksumData Then
                    Me.ChecksumData = MsgOrigin.ChecksumData
                    ReturnValue = True
                End If
                ' Example: if only PDIVersion differs, the first two checks leave ReturnValue
                ' False, and this check sets it to True.
                If Me.PDIVersion <> MsgOrigin.PDIVersion Then
                    Me.PDIVersion = MsgOrigin.PDIVersion
                    ReturnValue = True
                End If
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Example: with Txt empty and ShowContainment True, the output is "(" Result ","
        ''' ChecksumData "," PDIVersion ")". The first field gets no comma because Txt ends with
        ''' "(".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.Result, Txt, False)
            ' This check looks at Txt after the previous field was written, so it separates Result
            ' from ChecksumData.
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.ChecksumData, Txt, False)
            ' Separates ChecksumData from PDIVersion by the same rule.
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.PDIVersion, Txt, False)
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Carries one SourceOfCommand under Id 27.
    ''' </summary>
    <System.Serializable>
    Friend Class Request_DRFC
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable, SySimFWK.ITextable

        ''' <summary>
        ''' Holds the command source and is left at the default when only a sender is given.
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Overwrites ReportedSource from the origin only when it differs, and reports whether that
        ''' happened.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Request_DRFC = CType(POrigin, Simulation_Package.Request_DRFC)
                If Not (Me.ReportedSource = MsgOrigin.ReportedSource) Then
                    Me.ReportedSource = MsgOrigin.ReportedSource
                    ReturnValue = True
                End If
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Writes the single source value, with separator and bracket handling like the other
        ''' single-field messages.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.ReportedSource, Txt, False)
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Payload-free event with Id 28.
    ''' </summary>
    <System.Serializable>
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always returns False, because no fields exist to transfer.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.MDM_Commanded_Maintenance = CType(POrigin, Simulation_Package.MDM_Commanded_Maintenance)
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' The whole output is the optional "()" pair.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Payload-free event with Id 29.
    ''' </summary>
    <System.Serializable>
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' The cast is the only work done. The result is always False.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Msg_PDI_Available = CType(POrigin, Simulation_Package.Msg_PDI_Available)
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Writes "()" only with ShowContainment True.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Payload-free event with Id 30.
    ''' </summary>
    <System.Serializable>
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always returns False, whatever the origin.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Status_Report_Completed = CType(POrigin, Simulation_Package.Status_Report_Completed)
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Leaves Txt unchanged when ShowContainment is False.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' The richest payload in this file, with six fields under Id 31: five enum values and one
    ''' Integer filling level. Constructor order, Copy order and ToText order are the same, so the
    ''' text position of each value is fixed.
    ''' </summary>
    <System.Serializable>
    Friend Class Msg_TVPS_Occupancy_Status
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable, SySimFWK.ITextable

        ''' <summary>
        ''' First item in the text output.
        ''' </summary>
        Public ReportedOccupancyStatus As OccupancyStatus
        Public ReportedAbilityToBeForcedToClear As AbilityToBeForcedToClear
        Public ReportedPOM_Status As POM_Status
        ''' <summary>
        ''' A plain Integer with no range check. Any value, including a negative one, is stored,
        ''' copied and written unchanged.
        ''' </summary>
        Public FillingLevel As Integer
        Public ReportedDisturbanceStatus As DisturbanceStatus
        ''' <summary>
        ''' Last item in the text output.
        ''' </summary>
        Public ReportedChangeTrigger As ChangeTrigger

        Public Const Id As Integer = 31

        ''' <summary>
        ''' Arguments map one-to-one onto the six fields in declaration order. The sender is left as
        ''' Nothing.
        ''' </summary>
        Public Sub New(ByVal ReportedOccupancyStatus As OccupancyStatus, ByVal ReportedAbilityToBeForcedToClear As AbilityToBeForcedToClear, ByVal ReportedPOM_Status As POM_Status, ByVal FillingLevel As Integer, ByVal ReportedDisturbanceStatus As DisturbanceStatus, ByVal ReportedChangeTrigger As ChangeTrigger)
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Compares all six fields one by one and copies each that differs. The result is True if
        ''' at least one changed, so a partial update still reports a change.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Msg_TVPS_Occupancy_Status = CType(POrigin, Simulation_Package.Msg_TVPS_Occupancy_Status)
                If Not (Me.ReportedOccupancyStatus = MsgOrigin.ReportedOccupancyStatus) Then
                    Me.ReportedOccupancyStatus = MsgOrigin.ReportedOccupancyStatus
                    ReturnValue = True
                End If
                If Not (Me.ReportedAbilityToBeForcedToClear = MsgOrigin.ReportedAbilityToBeForcedToClear) Then
                    Me.ReportedAbilityToBeForcedToClear = MsgOrigin.ReportedAbilityToBeForcedToClear
                    ReturnValue = True
                End If
                If Not (Me.ReportedPOM_Status = MsgOrigin.ReportedPOM_Status) Then
                    Me.ReportedPOM_Status = MsgOrigin.ReportedPOM_Status
                    ReturnValue = True
                End If
                ' Integer comparison: for example, with 40 here and 55 in the origin, the field
                ' becomes 55 and the result is True.
                If Not (Me.FillingLevel = MsgOrigin.FillingLevel) Then
                    Me.FillingLevel = MsgOrigin.FillingLevel
                    ReturnValue = True
                End If
                If Not (Me.ReportedDisturbanceStatus = MsgOrigin.ReportedDisturbanceStatus) Then
                    Me.ReportedDisturbanceStatus = MsgOrigin.ReportedDisturbanceStatus
                    ReturnValue = True
                End If
                If Not (Me.ReportedChangeTrigger = MsgOrigin.ReportedChangeTrigger) Then
                    Me.ReportedChangeTrigger = MsgOrigin.ReportedChangeTrigger
                    ReturnValue = True
                End If
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Example: with Txt empty and ShowContainment False, the output is the six values joined
        ''' by five commas. With ShowContainment True, the same list is wrapped in brackets, with no
        ''' comma after "(".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.ReportedOccupancyStatus, Txt, False)
            ' From the second field on, Txt already ends with the previous value's text, so each
            ' of these checks adds one comma.
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.ReportedAbilityToBeForcedToClear, Txt, False)
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.ReportedPOM_Status, Txt, False)
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            ' The Integer goes through the same helper as the enum fields.
            SySimFWK.ODataUtils.ToText(Me.FillingLevel, Txt, False)
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.ReportedDisturbanceStatus, Txt, False)
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.ReportedChangeTrigger, Txt, False)
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Carries a passing state and a passing direction under Id 32.
    ''' </summary>
    <System.Serializable>
    Friend Class Msg_TDP_Status
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable, SySimFWK.ITextable

        ''' <summary>
        ''' Written first by ToText.
        ''' </summary>
        Public ReportedStateOfPassing As StateOfPassing
        ''' <summary>
        ''' Written second by ToText, after a comma.
        ''' </summary>
        Public ReportedDirectionOfPassing As DirectionOfPassing

        Public Const Id As Integer = 32

        Public Sub New(ByVal ReportedStateOfPassing As StateOfPassing, ByVal ReportedDirectionOfPassing As DirectionOfPassing)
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Checks both fields independently. For example, with the same state but an opposite
        ''' direction, only the direction is copied and the result is True.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Msg_TDP_Status = CType(POrigin, Simulation_Package.Msg_TDP_Status)
                If Not (Me.ReportedStateOfPassing = MsgOrigin.ReportedStateOfPassing) Then
                    Me.ReportedStateOfPassing = MsgOrigin.ReportedStateOfPassing
                    ReturnValue = True
                End If
                If Not (Me.ReportedDirectionOfPassing = MsgOrigin.ReportedDirectionOfPassing) Then
                    Me.ReportedDirectionOfPassing = MsgOrigin.ReportedDirectionOfPassing
                    ReturnValue = True
                End If
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Example: with ShowContainment True, the output is "(" state "," direction ")".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.ReportedStateOfPassing, Txt, False)
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            SySimFWK.ODataUtils.ToText(Me.ReportedDirectionOfPassing, Txt, False)
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Payload-free event with Id 33.
    ''' </summary>
    <System.Serializable>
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' Always returns False. A non-null origin of another class throws at the cast.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Msg_PDI_Not_Available = CType(POrigin, Simulation_Package.Msg_PDI_Not_Available)
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Output is "()" or nothing.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Payload-free event with Id 34, the highest Id in this file.
    ''' </summary>
    <System.Serializable>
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
        Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
            Return SMMessageType.Event_
        End Function


        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

        ''' <summary>
        ''' No fields to compare, so this always returns False.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim ReturnValue As Boolean = False

            If Not (POrigin Is Nothing) Then
                Dim MsgOrigin As Simulation_Package.Reboot_Required = CType(POrigin, Simulation_Package.Reboot_Required)
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Like every payload-free message here, this adds no comma, so any separator before the
        ''' brackets is the caller's job.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If
            If ShowContainment Then
                Txt &= ")"
            End If
        End Sub
    End Class
End Namespace

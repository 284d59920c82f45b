' Defines twenty serializable event-message classes for the simulation's state-machine framework.
' Each class derives from SMEventMessage and is identified by an integer Id, numbered 35 through
' 54, which both of its constructors hand to the base class. Each class answers the base overrides
' with a fixed studio id string, its namespace-qualified name and the InputSignal kind. Seven
' classes carry one payload field, set by a typed constructor; the other thirteen carry none. Copy
' brings the payload over from another instance of the same class and reports whether anything
' changed, and ToText appends the payload to a growing text, optionally wrapped in parentheses.
Option Explicit On
Option Strict On

Imports SySimFWK
Imports SMSupport

Namespace Simulation_Package
''' <summary>
''' Input-signal message with Id 35 whose only payload is a SourceOfCommand value. Request_FC_C, Id
''' 50, has the same shape.
''' </summary>
<Serializable>
Friend Class Request_FC_U
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    ''' <summary>
    ''' Read by Copy and ToText. The sender constructor leaves it at the default value of its type.
    ''' </summary>
    Public ReportedSource As SourceOfCommand
    ''' <summary>
    ''' Typed constructor: passes only the Id to the base, so no sender is recorded, and then stores
    ''' the payload.
    ''' </summary>
    Sub New(ReportedSource As SourceOfCommand)
        MyBase.New(Request_FC_U.Id)
        Me.ReportedSource = ReportedSource
    End Sub
    ''' <summary>
    ''' Must stay distinct from the other message Ids. Both constructors pass it to SMEventMessage,
    ''' so changing it changes what the base holds for every instance of this class.
    ''' </summary>
    Public Const Id As Integer = 35
    Public Overrides Function GetStudioId() As String
        Return "bd99b808-2934-45ee-965e-1395f2d775d4"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Request_FC_U"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    ''' <summary>
    ''' Sender constructor: records Sndr in the base but never sets ReportedSource. A caller using
    ''' this overload must assign the field afterwards. Overload resolution picks this overload only
    ''' when the argument is not a SourceOfCommand.
    ''' </summary>
    Sub New(Sndr As Object)
        MyBase.New(Request_FC_U.Id, Sndr)
    End Sub
    ''' <summary>
    ''' Assigns only when the values differ, so the result is True exactly when the field actually
    ''' changed. A Nothing origin leaves the instance untouched and returns False.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            ' Under Option Strict the narrowing needs CType. It throws InvalidCastException when
            ' POrigin is an ICopyable of any other class, so callers must pair instances of the
            ' same message type.
            Dim o As Request_FC_U = CType(POrigin, Request_FC_U)
            If Me.ReportedSource <> o.ReportedSource Then
                Me.ReportedSource = o.ReportedSource
                Changed = True
            End If
        End If
        Return Changed
    End Function
    ''' <summary>
    ''' Builds text by appending to the caller's string. Example: with Txt "X" and ShowContainment
    ''' True, the result is "X(", no comma because the text now ends in "(", then the value and ")".
    ''' With Txt "X" and ShowContainment False, the result is "X," followed by the value.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        ' Separates this value from earlier text. It is skipped for empty text and right after an
        ' opening parenthesis, so the output never starts a group with a comma.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(Me.ReportedSource, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 36 message carrying a ReasonForFailure value. Construction, Copy and ToText follow the same
''' pattern as the other payload messages here.
''' </summary>
<Serializable>
Friend Class Reason_FC_P_failed
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    ''' <summary>
    ''' Stays at the default value of ReasonForFailure when the sender constructor at Sndr is used.
    ''' </summary>
    Public ReportedReasonForFailure As ReasonForFailure
    Sub New(ReportedReasonForFailure As ReasonForFailure)
        MyBase.New(Reason_FC_P_failed.Id)
        Me.ReportedReasonForFailure = ReportedReasonForFailure
    End Sub
    Public Const Id As Integer = 36
    Public Overrides Function GetStudioId() As String
        Return "bfddaed9-182c-422d-bfaa-3aaff37a5092"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Reason_FC_P_failed"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Reason_FC_P_failed.Id, Sndr)
    End Sub
    ''' <summary>
    ''' Calling it twice with the same origin returns True the first time, if the values differed,
    ''' and False the second, because the values already match.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Reason_FC_P_failed = CType(POrigin, Reason_FC_P_failed)
            If Me.ReportedReasonForFailure <> o.ReportedReasonForFailure Then
                Me.ReportedReasonForFailure = o.ReportedReasonForFailure
                Changed = True
            End If
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ' ODataUtils.ToText is called with containment off, so the only parentheses in the output
        ' come from this method's own ShowContainment branches.
        ODataUtils.ToText(Me.ReportedReasonForFailure, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 37 message with no payload, so the receiving side learns only which message arrived and, for
''' the sender overload, who sent it.
''' </summary>
<Serializable>
Friend Class Execute_FC_P
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(Execute_FC_P.Id)
    End Sub
    Public Const Id As Integer = 37
    Public Overrides Function GetStudioId() As String
        Return "c2bdf4b7-c8e5-479e-8219-b709b1cb9588"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Execute_FC_P"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Execute_FC_P.Id, Sndr)
    End Sub
    ''' <summary>
    ''' With no field to compare, the result is False for every origin. The cast still runs, so an
    ''' origin of another class throws instead of returning.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Execute_FC_P = CType(POrigin, Execute_FC_P)
        End If
        Return Changed
    End Function
    ''' <summary>
    ''' With ShowContainment True this appends "()" and nothing else; with False, Txt is returned
    ''' unchanged. No comma is added, because there is no value to separate.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 38 payload-free message. It is built either with no arguments or with a sender recorded in
''' the base.
''' </summary>
<Serializable>
Friend Class Msg_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(Msg_Status_Report_Completed.Id)
    End Sub
    Public Const Id As Integer = 38
    Public Overrides Function GetStudioId() As String
        Return "c465a7a2-8d11-4059-956f-5c6cde24c0e6"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Msg_Status_Report_Completed"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    ''' <summary>
    ''' Sender overload; the parameterless constructor passes only the Id.
    ''' </summary>
    Sub New(Sndr As Object)
        MyBase.New(Msg_Status_Report_Completed.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Msg_Status_Report_Completed = CType(POrigin, Msg_Status_Report_Completed)
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 39 payload-free message with the same members as the other payload-free classes.
''' </summary>
<Serializable>
Friend Class Data_Update_Stop
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(Data_Update_Stop.Id)
    End Sub
    Public Const Id As Integer = 39
    Public Overrides Function GetStudioId() As String
        Return "cf0d7c83-4544-472f-ab79-b5b3ac3f1c19"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Data_Update_Stop"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Data_Update_Stop.Id, Sndr)
    End Sub
    ''' <summary>
    ''' A Nothing origin and a matching origin both return False. The only difference is that a
    ''' non-Nothing origin must pass the cast.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Data_Update_Stop = CType(POrigin, Data_Update_Stop)
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 40 payload-free message.
''' </summary>
<Serializable>
Friend Class Cd_Update_Filling_Level
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(Cd_Update_Filling_Level.Id)
    End Sub
    Public Const Id As Integer = 40
    Public Overrides Function GetStudioId() As String
        Return "d24dbc0f-b2ad-4141-9b1e-49e6a90aea78"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Cd_Update_Filling_Level"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Cd_Update_Filling_Level.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Cd_Update_Filling_Level = CType(POrigin, Cd_Update_Filling_Level)
        End If
        Return Changed
    End Function
    ''' <summary>
    ''' Example: Txt "A(" with ShowContainment True becomes "A(()". The empty group is appended as
    ''' is, whatever Txt already holds.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 41 payload-free message. PDI_Connection_Started at Id 51 is a separate type with its own Id
''' and studio id.
''' </summary>
<Serializable>
Friend Class PDI_Connection_Closed
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(PDI_Connection_Closed.Id)
    End Sub
    Public Const Id As Integer = 41
    ''' <summary>
    ''' Returns the same string on every call, and each class here returns a different one.
    ''' </summary>
    Public Overrides Function GetStudioId() As String
        Return "d803971d-349b-416b-954b-4a23407817d3"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.PDI_Connection_Closed"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(PDI_Connection_Closed.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As PDI_Connection_Closed = CType(POrigin, PDI_Connection_Closed)
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 42 payload-free message.
''' </summary>
<Serializable>
Friend Class EST_Ready_For_Maintenance
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(EST_Ready_For_Maintenance.Id)
    End Sub
    Public Const Id As Integer = 42
    Public Overrides Function GetStudioId() As String
        Return "dd9a0c5d-58f3-4355-8a11-22d041169de2"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.EST_Ready_For_Maintenance"
    End Function
    ''' <summary>
    ''' InputSignal, as for every class here.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(EST_Ready_For_Maintenance.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As EST_Ready_For_Maintenance = CType(POrigin, EST_Ready_For_Maintenance)
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 43 message carrying a ChangeTrigger value. Inside the class, Change_Trigger names this
''' message and ChangeTrigger names the payload type.
''' </summary>
<Serializable>
Friend Class Change_Trigger
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    ''' <summary>
    ''' Compared with &lt;&gt; in Copy and passed to ODataUtils.ToText in ToText. Left at its
    ''' default by the sender constructor.
    ''' </summary>
    Public ReportedChangeTrigger As ChangeTrigger
    Sub New(ReportedChangeTrigger As ChangeTrigger)
        MyBase.New(Change_Trigger.Id)
        Me.ReportedChangeTrigger = ReportedChangeTrigger
    End Sub
    Public Const Id As Integer = 43
    Public Overrides Function GetStudioId() As String
        Return "e05eb385-2786-4931-97c1-59bf13ce7b6a"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Change_Trigger"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Change_Trigger.Id, Sndr)
    End Sub
    ''' <summary>
    ''' Copies the trigger only when it differs from the origin's, returning True in that case
    ''' alone.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Change_Trigger = CType(POrigin, Change_Trigger)
            If Me.ReportedChangeTrigger <> o.ReportedChangeTrigger Then
                Me.ReportedChangeTrigger = o.ReportedChangeTrigger
                Changed = True
            End If
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ' Called after any separating comma has been added, so the value lands directly after "("
        ' or ",".
        ODataUtils.ToText(Me.ReportedChangeTrigger, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 44 message with no payload, unlike Request_FC_U and Request_FC_C, which each carry a
''' SourceOfCommand.
''' </summary>
<Serializable>
Friend Class Request_FC_P
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(Request_FC_P.Id)
    End Sub
    Public Const Id As Integer = 44
    Public Overrides Function GetStudioId() As String
        Return "e8be8c50-7622-40d2-b8cc-952e7ef8a554"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Request_FC_P"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Request_FC_P.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Request_FC_P = CType(POrigin, Request_FC_P)
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 45 message carrying a ModeOfFC value as its commanded mode.
''' </summary>
<Serializable>
Friend Class Cd_FC
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    ''' <summary>
    ''' Set by the typed constructor or by Copy. Left at the default of ModeOfFC by the sender
    ''' constructor.
    ''' </summary>
    Public CommandedModeOfFC As ModeOfFC
    ''' <summary>
    ''' No sender is recorded through this overload; only the Id reaches the base.
    ''' </summary>
    Sub New(CommandedModeOfFC As ModeOfFC)
        MyBase.New(Cd_FC.Id)
        Me.CommandedModeOfFC = CommandedModeOfFC
    End Sub
    Public Const Id As Integer = 45
    Public Overrides Function GetStudioId() As String
        Return "ec572f37-b79f-4068-be24-d3eb80835a9d"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Cd_FC"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Cd_FC.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Cd_FC = CType(POrigin, Cd_FC)
            ' An origin holding the same mode returns False and leaves the field as it is.
            If Me.CommandedModeOfFC <> o.CommandedModeOfFC Then
                Me.CommandedModeOfFC = o.CommandedModeOfFC
                Changed = True
            End If
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(Me.CommandedModeOfFC, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 46 payload-free message.
''' </summary>
<Serializable>
Friend Class Request_FC_P_A
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(Request_FC_P_A.Id)
    End Sub
    Public Const Id As Integer = 46
    Public Overrides Function GetStudioId() As String
        Return "edba05d0-23de-45e4-b4e1-12b3bab2f106"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Request_FC_P_A"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Request_FC_P_A.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Request_FC_P_A = CType(POrigin, Request_FC_P_A)
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 47 payload-free message.
''' </summary>
<Serializable>
Friend Class Request_UFL
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(Request_UFL.Id)
    End Sub
    Public Const Id As Integer = 47
    Public Overrides Function GetStudioId() As String
        Return "f416e4f1-dbf6-4e18-8127-b4d631cb7bf6"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Request_UFL"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Request_UFL.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Request_UFL = CType(POrigin, Request_UFL)
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 48 payload-free message.
''' </summary>
<Serializable>
Friend Class Execute_FC_P_A
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(Execute_FC_P_A.Id)
    End Sub
    Public Const Id As Integer = 48
    Public Overrides Function GetStudioId() As String
        Return "f496bcb5-6e3e-4326-b276-33ea813effa2"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Execute_FC_P_A"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Execute_FC_P_A.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Execute_FC_P_A = CType(POrigin, Execute_FC_P_A)
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 49 payload-free message.
''' </summary>
<Serializable>
Friend Class Execute_UFL
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(Execute_UFL.Id)
    End Sub
    Public Const Id As Integer = 49
    Public Overrides Function GetStudioId() As String
        Return "f8ea58d0-533c-44ed-9dc4-878fc6e2e03b"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Execute_UFL"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Execute_UFL.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Execute_UFL = CType(POrigin, Execute_UFL)
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 50 message with the same SourceOfCommand payload as Request_FC_U. Copy cannot move a value
''' between the two classes, because the CType requires this exact class.
''' </summary>
<Serializable>
Friend Class Request_FC_C
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public ReportedSource As SourceOfCommand
    Sub New(ReportedSource As SourceOfCommand)
        MyBase.New(Request_FC_C.Id)
        Me.ReportedSource = ReportedSource
    End Sub
    Public Const Id As Integer = 50
    Public Overrides Function GetStudioId() As String
        Return "f9025b6c-0897-4701-b29a-7ffecef1b11a"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Request_FC_C"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Request_FC_C.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Request_FC_C = CType(POrigin, Request_FC_C)
            ' True only when the source value differs; the assignment and the flag change
            ' together.
            If Me.ReportedSource <> o.ReportedSource Then
                Me.ReportedSource = o.ReportedSource
                Changed = True
            End If
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(Me.ReportedSource, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 51 payload-free message.
''' </summary>
<Serializable>
Friend Class PDI_Connection_Started
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(PDI_Connection_Started.Id)
    End Sub
    Public Const Id As Integer = 51
    Public Overrides Function GetStudioId() As String
        Return "f9c3330c-5b9a-46fc-b4d3-866c48edbe02"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.PDI_Connection_Started"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(PDI_Connection_Started.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As PDI_Connection_Started = CType(POrigin, PDI_Connection_Started)
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 52 message carrying a ReasonForRejection value.
''' </summary>
<Serializable>
Friend Class Report_Command_Rejected
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public ReportedReasonForRejection As ReasonForRejection
    Sub New(ReportedReasonForRejection As ReasonForRejection)
        MyBase.New(Report_Command_Rejected.Id)
        Me.ReportedReasonForRejection = ReportedReasonForRejection
    End Sub
    Public Const Id As Integer = 52
    Public Overrides Function GetStudioId() As String
        Return "fa56c8b2-a785-4aa9-9343-6ea6df8acb9a"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Report_Command_Rejected"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Report_Command_Rejected.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Report_Command_Rejected = CType(POrigin, Report_Command_Rejected)
            ' Copies the rejection reason from the origin when it differs and reports True;
            ' otherwise the field stays and False is returned.
            If Me.ReportedReasonForRejection <> o.ReportedReasonForRejection Then
                Me.ReportedReasonForRejection = o.ReportedReasonForRejection
                Changed = True
            End If
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(Me.ReportedReasonForRejection, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 53 message and the only one here whose payload is a String, a reference type, so the field
''' can hold Nothing. A String argument selects the typed constructor, because String is more
''' specific than the Object parameter of the sender overload.
''' </summary>
<Serializable>
Friend Class Cd_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    ''' <summary>
    ''' Holds whatever string the typed constructor or Copy assigned. The sender constructor leaves
    ''' it Nothing.
    ''' </summary>
    Public PDI_Version As String
    Sub New(PDI_Version As String)
        MyBase.New(Cd_PDI_Version_Check.Id)
        Me.PDI_Version = PDI_Version
    End Sub
    Public Const Id As Integer = 53
    Public Overrides Function GetStudioId() As String
        Return "ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Cd_PDI_Version_Check"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Cd_PDI_Version_Check.Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Cd_PDI_Version_Check = CType(POrigin, Cd_PDI_Version_Check)
            ' Compares the strings with the <> operator and assigns the origin's string when they
            ' differ.
            If Me.PDI_Version <> o.PDI_Version Then
                Me.PDI_Version = o.PDI_Version
                Changed = True
            End If
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(Me.PDI_Version, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

''' <summary>
''' Id 54 payload-free message, the highest Id here.
''' </summary>
<Serializable>
Friend Class Execute_FC
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Sub New()
        MyBase.New(Execute_FC.Id)
    End Sub
    Public Const Id As Integer = 54
    Public Overrides Function GetStudioId() As String
        Return "ffe5b51d-ee4b-4bd8-b0b9-a1569d87561c"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Execute_FC"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.InputSignal
    End Function
    Sub New(Sndr As Object)
        MyBase.New(Execute_FC.Id, Sndr)
    End Sub
    ''' <summary>
    ''' Always returns False. Its only effect is the type check performed by the cast when POrigin
    ''' is not Nothing.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            Dim o As Execute_FC = CType(POrigin, Execute_FC)
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

End Namespace

' Defines the serializable event messages passed between the signal and internal subsystem state
' machines. Each one is an SMEventMessage subclass with a fixed numeric Id, a literal identifier
' string, a dotted message name and a message kind. A message is built either from its payload
' values, with Nothing passed as the sender, or from a sender object alone, which leaves the
' payload fields at their type defaults. Copy lets one instance take the payload of another
' instance of the same class and reports whether any field changed. ToText appends the payload to
' a caller's string as a comma-separated list, optionally wrapped in parentheses.
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Collection_of_signal_events.Events
#Region "Signal to Signal Subsystem Events"

#Region "Msg_Indicated_Signal_Aspect"
''' <summary>
''' Carries two payload fields, an aspect state and a dark flag. Because of the Serializable
''' attribute, both field types must also be serializable for .NET serialization of the message to
''' succeed.
''' </summary>
<Serializable>
Class Msg_Indicated_Signal_Aspect
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    ''' <summary>
    ''' Numeric identity passed to the base constructor by both constructors. The Ids in this file
    ''' run 38 to 40 and 71 to 89 with no value repeated, so a new message here needs a value
    ''' outside those.
    ''' </summary>
    Public Const Id = 38

    Public ReportedSignalAspectState As SignalAspectState
    Public ReportedDarkState As Boolean

    ''' <summary>
    ''' Builds a fully populated message with no sender. The Sndr constructor below is the only one
    ''' that hands a sender to the base class.
    ''' </summary>
    Sub New(ReportedSignalAspectState As SignalAspectState, ReportedDarkState As Boolean)
        MyBase.New(Id, Nothing)
        Me.ReportedSignalAspectState = ReportedSignalAspectState
        Me.ReportedDarkState = ReportedDarkState
    End Sub
    ''' <summary>
    ''' Each class in this file returns its own literal here, so editing or adding a message means
    ''' giving it a distinct string of its own.
    ''' </summary>
    Public Overrides Function GetStudioId() As String
        Return "e7c5af0f-22e2-4f7c-81aa-d004323fcbca"
    End Function
    ''' <summary>
    ''' The name is the namespace label "Events" followed by a dot and the class name.
    ''' </summary>
    Public Overrides Function GetMessageName() As String
        Return "Events.Msg_Indicated_Signal_Aspect"
    End Function
    ''' <summary>
    ''' Only three classes in this file report Alarm: Content_Telegram_Error,
    ''' Disconnection_requested and Formal_Telegram_Error_Detected. Every other class, this one
    ''' included, reports an indication.
    ''' </summary>
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    ''' <summary>
    ''' With this constructor, ReportedSignalAspectState keeps its type's default value and
    ''' ReportedDarkState stays False until they are assigned directly or filled through Copy.
    ''' </summary>
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Overwrites each field that differs from POrigin and returns True if at least one did. For
    ''' example, when only the dark flag differs, only that field is written and the result is True.
    ''' Identical payloads return False. A Nothing origin returns False and changes nothing. An
    ''' origin of another class makes DirectCast throw InvalidCastException.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Msg_Indicated_Signal_Aspect)
                ' Each field is compared before it is assigned, so the return value reports a real
                ' change rather than every call.
                If ReportedSignalAspectState <> .ReportedSignalAspectState Then
                    ReportedSignalAspectState = .ReportedSignalAspectState
                    Copy = True
                End If
                If ReportedDarkState <> .ReportedDarkState Then
                    ReportedDarkState = .ReportedDarkState
                    Copy = True
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' Appends to Txt in place, never replacing it. With ShowContainment True and an empty Txt, the
    ''' result is "(" then the aspect text, a comma, the dark text and ")". With ShowContainment
    ''' False and earlier text already in Txt, a comma first separates that text from the aspect.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        ' A separator is added only when Txt is non-empty and does not end in "(". This covers
        ' text left by earlier calls and avoids a comma straight after an opening parenthesis.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(ReportedSignalAspectState, Txt, False)
        ' The same test runs before the second value, so the dark flag follows the aspect text
        ' with a single comma.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(ReportedDarkState, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Msg_Recovered_Signal_Aspect"
''' <summary>
''' Payload-free message: apart from its Id, identifier, name and kind, it carries no data.
''' </summary>
<Serializable>
Class Msg_Recovered_Signal_Aspect
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 39

    ''' <summary>
    ''' Builds the message with no sender; there is no payload to set.
    ''' </summary>
    Sub New()
        MyBase.New(Id, Nothing)
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "a3b850fe-8123-4fab-bd18-025a5e1edf25"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Events.Msg_Recovered_Signal_Aspect"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' With no fields to compare, this returns False for every non-Nothing origin of this class.
    ''' DirectCast still runs inside the With, so an origin of another class throws.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Msg_Recovered_Signal_Aspect)

            End With
        End If
    End Function

    ''' <summary>
    ''' Appends "()" when ShowContainment is True and otherwise leaves Txt untouched. No comma is
    ''' added, even after existing text.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Msg_Set_Luminosity"
''' <summary>
''' Single-field message carrying a luminosity state, reported as an indication.
''' </summary>
<Serializable>
Class Msg_Set_Luminosity
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 40

    Public ReportedLuminosityState As LuminosityState

    ''' <summary>
    ''' Sets the luminosity state and passes Nothing as the sender.
    ''' </summary>
    Sub New(ReportedLuminosityState As LuminosityState)
        MyBase.New(Id, Nothing)
        Me.ReportedLuminosityState = ReportedLuminosityState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "c1f0aca4-f3fe-4732-9f88-5b9b63ee6eb8"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Events.Msg_Set_Luminosity"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    ''' <summary>
    ''' With this constructor, ReportedLuminosityState holds its type's default value until it is
    ''' set.
    ''' </summary>
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' One comparison decides the result: True only when ReportedLuminosityState differed from the
    ''' origin's value and was overwritten.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Msg_Set_Luminosity)
                If ReportedLuminosityState <> .ReportedLuminosityState Then
                    ReportedLuminosityState = .ReportedLuminosityState
                    Copy = True
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' With one value, the comma only separates it from text already in Txt. An empty Txt with
    ''' ShowContainment False yields just the value text. Txt holding "x" yields "x," followed by
    ''' the value.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(ReportedLuminosityState, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region
#End Region
End Namespace

Namespace Collection_of_signal_events.Internal_subsystem_events
#Region "Cd_Close_PDI"
''' <summary>
''' Internal message carrying a close reason. Its name uses the "Internal subsystem events." prefix,
''' like every class in this namespace.
''' </summary>
<Serializable>
Class Cd_Close_PDI
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    ''' <summary>
    ''' First Id of the internal namespace; the internal messages take consecutive values from 71 to
    ''' 89.
    ''' </summary>
    Public Const Id = 71

    Public RequestedCloseReason As CloseReason

    ''' <summary>
    ''' Records the requested close reason with no sender.
    ''' </summary>
    Sub New(RequestedCloseReason As CloseReason)
        MyBase.New(Id, Nothing)
        Me.RequestedCloseReason = RequestedCloseReason
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "679a6a80-bf6c-4128-8040-66391633d8d1"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Cd_Close_PDI"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    ''' <summary>
    ''' The close reason stays at its enum default when this constructor is used.
    ''' </summary>
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Returns True only when RequestedCloseReason differed and was replaced by the origin's value.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Cd_Close_PDI)
                If RequestedCloseReason <> .RequestedCloseReason Then
                    RequestedCloseReason = .RequestedCloseReason
                    Copy = True
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' Writes the close reason as the single value, comma-separated from any earlier text, and
    ''' wraps it in parentheses when ShowContainment is True.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(RequestedCloseReason, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Cd_Initialisation_Request"
''' <summary>
''' Payload-free internal message; it differs from the others only by Id 72, its identifier and its
''' name.
''' </summary>
<Serializable>
Class Cd_Initialisation_Request
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 72

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "ba56b09f-438d-4fc1-ad6d-db3c482e50e6"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Cd_Initialisation_Request"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' The empty With block only performs the type check. The result stays False.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Cd_Initialisation_Request)

            End With
        End If
    End Function

    ''' <summary>
    ''' Adds nothing unless containment is requested, in which case it appends an empty pair of
    ''' parentheses.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Cd_PDI_Version_Check"
''' <summary>
''' Carries a single version string, which may be Nothing when the sender-only constructor is used.
''' </summary>
<Serializable>
Class Cd_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 73

    Public PDI_Version As String

    ''' <summary>
    ''' Stores the given version string as passed; no check is made for Nothing or empty text.
    ''' </summary>
    Sub New(PDI_Version As String)
        MyBase.New(Id, Nothing)
        Me.PDI_Version = PDI_Version
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "9d0b6912-ce1a-4efb-9390-f84b4fd1ce83"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Cd_PDI_Version_Check"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Compares with VB's string &lt;&gt; operator, which treats Nothing and "" as equal.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Cd_PDI_Version_Check)
                ' Because of that rule, copying a Nothing version onto an empty one counts as no
                ' change. The empty string stays in place and the method returns False.
                If PDI_Version <> .PDI_Version Then
                    PDI_Version = .PDI_Version
                    Copy = True
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' The version string goes to ODataUtils.ToText unchanged, whether it is empty, Nothing or
    ''' populated.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(PDI_Version, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Cd_Release_PDI_for_Maintenance"
''' <summary>
''' Payload-free internal message with Id 74.
''' </summary>
<Serializable>
Class Cd_Release_PDI_for_Maintenance
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 74

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "7e00eff7-aecc-46c7-8578-8436a6d6dbdb"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Cd_Release_PDI_for_Maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Nothing is copied; the return value is False for any origin of this class.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Cd_Release_PDI_for_Maintenance)

            End With
        End If
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Content_Telegram_Error"
''' <summary>
''' Payload-free message that reports itself as an alarm rather than an indication.
''' </summary>
<Serializable>
Class Content_Telegram_Error
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 75

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "c90aa269-155e-4246-8fea-40ddb54ef496"
    End Function
    Public Overrides Function GetMessageName() As String
        ' This name uses spaces where the class name has underscores, so any matching on the name
        ' text must use this exact form.
        Return "Internal subsystem events.Content Telegram Error"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        ' Alarm kind, shared only with Disconnection_requested and Formal_Telegram_Error_Detected
        ' in this file.
        Return SMMessageType.SMMessageAlarm
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            ' There is no field to compare, so Copy leaves the result False after the cast.
            With DirectCast(POrigin, Content_Telegram_Error)

            End With
        End If
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Data_Update_Finished"
''' <summary>
''' Payload-free indication with Id 76; it sits beside Data_Update_Stop, which has Id 77.
''' </summary>
<Serializable>
Class Data_Update_Finished
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 76

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "dd962973-cc90-400f-9edc-7ceefed78120"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Data_Update_Finished"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' The result is False for every non-Nothing origin of this class, and also for Nothing.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Data_Update_Finished)

            End With
        End If
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Data_Update_Stop"
''' <summary>
''' Payload-free indication with Id 77.
''' </summary>
<Serializable>
Class Data_Update_Stop
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 77

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "76761c6f-e7a3-49a0-9f26-bd3163f578f7"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Data_Update_Stop"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' The With block is empty, so the only effect is the cast of POrigin.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Data_Update_Stop)
            End With
        End If
    End Function

    ''' <summary>
    ''' Appends "()" only when containment is shown.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Disconnection_requested"
''' <summary>
''' Payload-free message with Id 78, reported as an alarm.
''' </summary>
<Serializable>
Class Disconnection_requested
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 78

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "20be1435-e633-4871-9c3e-f0c03ccad159"
    End Function
    Public Overrides Function GetMessageName() As String
        ' As with the telegram error messages, the name uses spaces rather than the class name's
        ' underscores.
        Return "Internal subsystem events.Disconnection requested"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        ' Alarm kind rather than indication.
        Return SMMessageType.SMMessageAlarm
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Disconnection_requested)

            End With
        End If
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "EST_Ready_For_Maintenance"
''' <summary>
''' Payload-free indication with Id 79.
''' </summary>
<Serializable>
Class EST_Ready_For_Maintenance
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 79

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "a5077d3a-c33b-4edc-9a47-6dba0a628c1d"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.EST_Ready_For_Maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Copy has nothing to transfer and returns False.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, EST_Ready_For_Maintenance)

            End With
        End If
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Formal_Telegram_Error_Detected"
''' <summary>
''' Payload-free alarm with Id 80. Its name, like the other two alarms, is written with spaces.
''' </summary>
<Serializable>
Class Formal_Telegram_Error_Detected
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 80

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "2f6d2e4d-f880-4e85-8f4b-f88a941895cd"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Formal Telegram Error Detected"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        ' Alarm kind.
        Return SMMessageType.SMMessageAlarm
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Formal_Telegram_Error_Detected)

            End With
        End If
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "MDM_Commanded_Maintenance"
''' <summary>
''' Payload-free indication with Id 81; MDM_Triggered_Reset takes the next Id, 82.
''' </summary>
<Serializable>
Class MDM_Commanded_Maintenance
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 81

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "b39ed89f-6e22-453c-af7f-99c05a8e0f3d"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.MDM_Commanded_Maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Returns False; the cast is the only work done.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, MDM_Commanded_Maintenance)

            End With
        End If
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "MDM_Triggered_Reset"
''' <summary>
''' Payload-free indication with Id 82.
''' </summary>
<Serializable>
Class MDM_Triggered_Reset
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 82

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "b51552ea-b226-40f2-849a-33886fcd4d94"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.MDM_Triggered_Reset"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Copy performs no field transfer and returns False.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, MDM_Triggered_Reset)

            End With
        End If
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Msg_Initialisation_Completed"
''' <summary>
''' Payload-free indication with Id 83.
''' </summary>
<Serializable>
Class Msg_Initialisation_Completed
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 83

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "2bb5640a-ca59-4836-a584-03f6392104c1"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Initialisation_Completed"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' No payload exists, so the result is False for any origin of this class.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Msg_Initialisation_Completed)

            End With
        End If
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Msg_PDI_Available"
''' <summary>
''' Paired with Msg_PDI_Not_Available, which has Id 85. Neither carries a payload, so only the Id,
''' identifier and name tell them apart.
''' </summary>
<Serializable>
Class Msg_PDI_Available
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 84

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "f7d3ddcd-b556-4619-ab43-ccf8f025f697"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_PDI_Available"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Copy returns False for every non-Nothing origin of this class.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Msg_PDI_Available)

            End With
        End If
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Msg_PDI_Not_Available"
''' <summary>
''' Payload-free indication with Id 85, the counterpart of Msg_PDI_Available.
''' </summary>
<Serializable>
Class Msg_PDI_Not_Available
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 85

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "e527c1fd-9336-45c6-974e-b341e1937039"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_PDI_Not_Available"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Msg_PDI_Not_Available)

            End With
        End If
    End Function

    ''' <summary>
    ''' With ShowContainment False, Txt is returned unchanged.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Msg_PDI_Version_Check"
''' <summary>
''' Carries three strings in a fixed order, Result, ChecksumData and PDIVersion, and that same order
''' is used by the constructor, Copy and ToText.
''' </summary>
<Serializable>
Class Msg_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 86

    Public Result As String
    Public ChecksumData As String
    Public PDIVersion As String

    ''' <summary>
    ''' The argument order matches the field order that ToText writes.
    ''' </summary>
    Sub New(Result As String, ChecksumData As String, PDIVersion As String)
        MyBase.New(Id, Nothing)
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
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    ''' <summary>
    ''' All three strings are Nothing when this constructor is used.
    ''' </summary>
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Each string is checked on its own, so the result is True when any one of them changed. For
    ''' example, the same Result and PDIVersion with a new ChecksumData overwrites only ChecksumData
    ''' and returns True. VB string comparison treats Nothing and "" as equal here.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Msg_PDI_Version_Check)
                If Result <> .Result Then
                    Result = .Result
                    Copy = True
                End If
                If ChecksumData <> .ChecksumData Then
                    ChecksumData = .ChecksumData
                    Copy = True
                End If
                If PDIVersion <> .PDIVersion Then
                    PDIVersion = .PDIVersion
                    Copy = True
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' Worked example: with ShowContainment True and an empty Txt, this writes "(", then Result
    ''' with no comma, then a comma and ChecksumData, then a comma and PDIVersion, then ")".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        ' This separator only matters when Txt already held text before the call.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(Result, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(ChecksumData, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(PDIVersion, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Msg_Reset_PDI"
''' <summary>
''' Carries one reset reason value.
''' </summary>
<Serializable>
Class Msg_Reset_PDI
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 87

    Public ReportedResetReason As ResetReason

    ''' <summary>
    ''' Stores the reset reason and passes Nothing as the sender.
    ''' </summary>
    Sub New(ReportedResetReason As ResetReason)
        MyBase.New(Id, Nothing)
        Me.ReportedResetReason = ReportedResetReason
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "6a95b9a6-50df-459c-b8d2-ae8ff489713e"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Reset_PDI"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Returns True only when ReportedResetReason differed from the origin's value and was
    ''' overwritten.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Msg_Reset_PDI)
                If ReportedResetReason <> .ReportedResetReason Then
                    ReportedResetReason = .ReportedResetReason
                    Copy = True
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' The reset reason is the only value written, preceded by a comma when Txt already holds other
    ''' text.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        ODataUtils.ToText(ReportedResetReason, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Msg_Start_Initialisation"
''' <summary>
''' Payload-free indication with Id 88.
''' </summary>
<Serializable>
Class Msg_Start_Initialisation
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 88

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "9880750c-21e7-4174-839e-84a065047e8f"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Start_Initialisation"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' The result is False; only the cast of POrigin happens.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Msg_Start_Initialisation)

            End With
        End If
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class
#End Region

#Region "Msg_Status_Report_Completed"
''' <summary>
''' Payload-free indication with Id 89, the highest Id in this file.
''' </summary>
<Serializable>
Class Msg_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable, ITextable
    Public Const Id = 89

    Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "842557fc-85b8-4062-8267-f3631add9188"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Msg_Status_Report_Completed"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.SMMessageIndication
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Copy transfers nothing and returns False.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            With DirectCast(POrigin, Msg_Status_Report_Completed)

            End With
        End If
    End Function

    ''' <summary>
    ''' Appends "()" when ShowContainment is True; otherwise Txt is unchanged.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub
End Class

#End Region
End Namespace

' Sixteen serializable event messages for the simulation package, each deriving from
' SMEventMessage and identified by a distinct integer Id from 0 to 15 that every constructor
' passes to the base class. Each type also returns a fixed name string, a fixed identifier string
' and the Occurence message kind. Messages without fields only add brackets in ToText and never
' report a change from Copy. Messages with fields copy them one at a time, return True when at
' least one value differed, and write them in declaration order as a comma-separated list through
' ODataUtils.ToText. Copy and ToText follow the same steps in every class, so adding a field means
' matching lines in the constructor, Copy and ToText.
Option Strict On
Option Explicit On


Imports SMSupport
Imports SySimFWK


Namespace Simulation_Package

#Region "Messages with or without State Data"

#Region "message definition"

#Region "MDM_Triggered_Reset"
    '-----MDM_Triggered_Reset---->
    <Serializable()> Friend Class MDM_Triggered_Reset
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Introduction"
        ''' <summary>
        ''' Integer identifier that both constructors pass to SMEventMessage. The values in this
        ''' file run from 0 to 15 with no repeats, so a new message takes an unused value.
        ''' </summary>
        Public Const Id As Integer = 0
        ''' <summary>
        ''' Returns a constant string; each class in this file returns a different one.
        ''' </summary>
        Public Overrides Function GetStudioId() As String
            Return "00d06ee8-baf4-4b23-9d5a-05d4708efcf0"
        End Function

        ''' <summary>
        ''' Namespace plus class name, written as a literal, so renaming the class does not change
        ''' this text.
        ''' </summary>
        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.MDM_Triggered_Reset"
        End Function

        ''' <summary>
        ''' Occurence is the kind reported by every message in this file.
        ''' </summary>
        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Builds the message without a sender; the Sndr overload also hands the sending object to
        ''' the base.
        ''' </summary>
        Public Sub New()
            MyBase.New(Id)

        End Sub
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' With no fields to copy, the result is False on every path. The cast still throws
        ''' InvalidCastException when POrigin is a different ICopyable type.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As MDM_Triggered_Reset
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, MDM_Triggered_Reset) ' X

            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' Adds only the optional brackets: with ShowContainment True, Txt = "" becomes "()".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "Msg_Local_Operation_Handover"
    '-----Msg_Local_Operation_Handover---->
    <Serializable()> Friend Class Msg_Local_Operation_Handover
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Variables"
        ''' <summary>
        ''' The state this message carries. A message built with the Sndr constructor keeps the
        ''' type's default value here until it is assigned or filled by Copy.
        ''' </summary>
        Public ReportedLocalOperationHandoverState As LocalOperationHandoverState

#End Region

#Region "Introduction"
        Public Const Id As Integer = 1
        Public Overrides Function GetStudioId() As String
            Return "0594e445-4f73-4600-b6fa-6ea8eb085fe1"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Msg_Local_Operation_Handover"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        ''' <summary>
        ''' The only constructor that records a sender. Overload choice follows the argument's
        ''' compile-time type, so a state value held in an Object variable binds here and not to the
        ''' state constructor.
        ''' </summary>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub


        ''' <summary>
        ''' Sets the state but no sender. This class has no parameterless constructor, so one of
        ''' these two overloads must be used.
        ''' </summary>
        Public Sub New(ByVal ReportedLocalOperationHandoverState As LocalOperationHandoverState)
            MyBase.New(Id)
            Me.ReportedLocalOperationHandoverState = ReportedLocalOperationHandoverState

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Assigns the field only when it differs from the source and returns True only in that
        ''' case. A source holding the same state leaves the object untouched and returns False.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Msg_Local_Operation_Handover
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, Msg_Local_Operation_Handover) ' X
                If Me.ReportedLocalOperationHandoverState <> LTgtMsg.ReportedLocalOperationHandoverState Then
                    Me.ReportedLocalOperationHandoverState = LTgtMsg.ReportedLocalOperationHandoverState
                    Copy = True
                End If
            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' The comma step skips the separator when Txt is empty or has just been opened with "(".
        ''' So with ShowContainment True and Txt = "", the result is "(" + state text + ")", and
        ''' with ShowContainment False and Txt = "A", it is "A," + state text, where the state text
        ''' is whatever ODataUtils.ToText appends.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            ODataUtils.ToText(ReportedLocalOperationHandoverState, Txt, False)
            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "Data_Update_Finished"
    '-----Data_Update_Finished---->
    <Serializable()> Friend Class Data_Update_Finished
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Introduction"
        ''' <summary>
        ''' Id 2. Like MDM_Triggered_Reset, this message carries no data, so only its identity and
        ''' sender matter.
        ''' </summary>
        Public Const Id As Integer = 2
        Public Overrides Function GetStudioId() As String
            Return "0937d145-a58e-4ddd-886d-cb12fe5fd0eb"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Data_Update_Finished"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        Public Sub New()
            MyBase.New(Id)

        End Sub
        ''' <summary>
        ''' Records the sender through the base constructor; there is no field to set.
        ''' </summary>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Nothing and any Data_Update_Finished source both give False, because no field exists
        ''' whose change could be reported.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Data_Update_Finished
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, Data_Update_Finished) ' X

            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' With ShowContainment False, Txt is returned exactly as passed in.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "NotReady_For_PDI_Connection"
    '-----NotReady_For_PDI_Connection---->
    <Serializable()> Friend Class NotReady_For_PDI_Connection
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Introduction"
        ''' <summary>
        ''' Id 3, passed to SMEventMessage by both constructors.
        ''' </summary>
        Public Const Id As Integer = 3
        Public Overrides Function GetStudioId() As String
            Return "0b73073d-dcf9-458f-9a7f-c51766c5590c"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.NotReady_For_PDI_Connection"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        Public Sub New()
            MyBase.New(Id)

        End Sub
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' The cast runs only after the Nothing check, so Nothing returns False without an
        ''' exception, while an origin of any other message type throws.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As NotReady_For_PDI_Connection
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, NotReady_For_PDI_Connection) ' X

            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' No comma step is present because nothing is written between the brackets.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "Msg_LC_Monitoring_Status"
    '-----Msg_LC_Monitoring_Status---->
    <Serializable()> Friend Class Msg_LC_Monitoring_Status
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Variables"
        ''' <summary>
        ''' First of the two reported values. The two-argument constructor sets both together, and
        ''' Copy and ToText handle them in this order.
        ''' </summary>
        Public ReportedTimeOverrunState As TimeOverrunState
        ''' <summary>
        ''' Second reported value, written after ReportedTimeOverrunState.
        ''' </summary>
        Public ReportedChangedMonitoringParameter As ChangendMonitoringStatus

#End Region

#Region "Introduction"
        ''' <summary>
        ''' Id 4; the two fields make this one of the data-carrying messages.
        ''' </summary>
        Public Const Id As Integer = 4
        Public Overrides Function GetStudioId() As String
            Return "1d451154-23ca-4ba2-a275-dd977451df8f"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Msg_LC_Monitoring_Status"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Leaves both fields at their types' defaults.
        ''' </summary>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub


        ''' <summary>
        ''' Argument order matches field order: the time-overrun state first, then the changed
        ''' monitoring parameter.
        ''' </summary>
        Public Sub New(ByVal ReportedTimeOverrunState As TimeOverrunState, ByVal ReportedChangedMonitoringParameter As ChangendMonitoringStatus)
            MyBase.New(Id)
            Me.ReportedTimeOverrunState = ReportedTimeOverrunState
            Me.ReportedChangedMonitoringParameter = ReportedChangedMonitoringParameter

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Both fields are checked independently, and once Copy is True it stays True. For example,
        ''' if only ReportedChangedMonitoringParameter differs, the first block is skipped, the
        ''' second assigns the value, and the result is True.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Msg_LC_Monitoring_Status
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, Msg_LC_Monitoring_Status) ' X
                If Me.ReportedTimeOverrunState <> LTgtMsg.ReportedTimeOverrunState Then
                    Me.ReportedTimeOverrunState = LTgtMsg.ReportedTimeOverrunState
                    Copy = True
                End If
                If Me.ReportedChangedMonitoringParameter <> LTgtMsg.ReportedChangedMonitoringParameter Then
                    Me.ReportedChangedMonitoringParameter = LTgtMsg.ReportedChangedMonitoringParameter
                    Copy = True
                End If

            End If
        End Function
#End Region

#Region "ToString"
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            ' Adds a comma only when Txt already holds text that does not end in "(", so the first
            ' field never gets a leading comma inside freshly opened brackets.
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            ODataUtils.ToText(ReportedTimeOverrunState, Txt, False)
            ' At this point Txt ends with the first field's text, so a comma goes before the
            ' second field. With ShowContainment True and Txt = "", the output reads "(" + first +
            ' "," + second + ")".
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            ODataUtils.ToText(ReportedChangedMonitoringParameter, Txt, False)
            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "Start_Status_Report"
    '-----Start_Status_Report---->
    <Serializable()> Friend Class Start_Status_Report
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Introduction"
        ''' <summary>
        ''' Id 5, a message with no fields.
        ''' </summary>
        Public Const Id As Integer = 5
        Public Overrides Function GetStudioId() As String
            Return "1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Start_Status_Report"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        Public Sub New()
            MyBase.New(Id)

        End Sub
        ''' <summary>
        ''' Passes both Id and sender to the base; the parameterless overload above omits the
        ''' sender.
        ''' </summary>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Returns False whether or not POrigin is given, as long as it is Nothing or a
        ''' Start_Status_Report.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Start_Status_Report
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, Start_Status_Report) ' X

            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' Adds "(" and ")" only when ShowContainment is True; otherwise Txt is left unchanged.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "Cd_Local_Operation_Handover"
    '-----Cd_Local_Operation_Handover---->
    <Serializable()> Friend Class Cd_Local_Operation_Handover
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Variables"
        ''' <summary>
        ''' Commanded value this message carries. Its type differs from the
        ''' LocalOperationHandoverState reported by Msg_Local_Operation_Handover, so the two
        ''' messages do not share a field type.
        ''' </summary>
        Public CommandedHandoverState As LocalOperationHandoverControlableState

#End Region

#Region "Introduction"
        ''' <summary>
        ''' Id 6.
        ''' </summary>
        Public Const Id As Integer = 6
        Public Overrides Function GetStudioId() As String
            Return "2b725991-bf02-4cab-ae45-ec14ac1b4010"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Cd_Local_Operation_Handover"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub


        ''' <summary>
        ''' Sets the commanded state without a sender. As with the other data-carrying messages,
        ''' there is no parameterless form.
        ''' </summary>
        Public Sub New(ByVal CommandedHandoverState As LocalOperationHandoverControlableState)
            MyBase.New(Id)
            Me.CommandedHandoverState = CommandedHandoverState

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Copies CommandedHandoverState only when it differs and returns True in that case; an
        ''' equal value returns False.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Cd_Local_Operation_Handover
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, Cd_Local_Operation_Handover) ' X
                If Me.CommandedHandoverState <> LTgtMsg.CommandedHandoverState Then
                    Me.CommandedHandoverState = LTgtMsg.CommandedHandoverState
                    Copy = True
                End If
            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' A single field, so the separator step adds a comma only when Txt already holds earlier
        ''' text. For example, Txt = "X" with ShowContainment False becomes "X," followed by the
        ''' commanded state.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            ODataUtils.ToText(CommandedHandoverState, Txt, False)
            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "Cd_Activation"
    '-----Cd_Activation---->
    <Serializable()> Friend Class Cd_Activation
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Variables"
        ''' <summary>
        ''' Commanded value; it stays at its type's default when the message is built with the Sndr
        ''' constructor.
        ''' </summary>
        Public CommandedActivationState As ActivationControlableState

#End Region

#Region "Introduction"
        ''' <summary>
        ''' Id 7.
        ''' </summary>
        Public Const Id As Integer = 7
        Public Overrides Function GetStudioId() As String
            Return "3513c0ba-d34e-42d5-abfc-09866dc5549b"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Cd_Activation"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub


        ''' <summary>
        ''' Overload resolution picks this constructor for an ActivationControlableState argument
        ''' and the sender constructor for any other type.
        ''' </summary>
        Public Sub New(ByVal CommandedActivationState As ActivationControlableState)
            MyBase.New(Id)
            Me.CommandedActivationState = CommandedActivationState

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Same single-field copy rule: assign and return True only when the values differ.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Cd_Activation
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, Cd_Activation) ' X
                If Me.CommandedActivationState <> LTgtMsg.CommandedActivationState Then
                    Me.CommandedActivationState = LTgtMsg.CommandedActivationState
                    Copy = True
                End If
            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' Writes the commanded state through ODataUtils.ToText after the optional opening bracket
        ''' and separator.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            ODataUtils.ToText(CommandedActivationState, Txt, False)
            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "Cd_Set_Output_Channels"
    '-----Cd_Set_Output_Channels---->
    <Serializable()> Friend Class Cd_Set_Output_Channels
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Variables"
        ''' <summary>
        ''' Both commanded outputs share one type. Copy and ToText handle CommandedOutputState1
        ''' before CommandedOutputStateN.
        ''' </summary>
        Public CommandedOutputState1 As OutputChannelControllableState
        Public CommandedOutputStateN As OutputChannelControllableState

#End Region

#Region "Introduction"
        ''' <summary>
        ''' Id 8.
        ''' </summary>
        Public Const Id As Integer = 8
        Public Overrides Function GetStudioId() As String
            Return "3b5f9c91-e433-4819-b6be-fcfd61aa7b85"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Cd_Set_Output_Channels"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub


        ''' <summary>
        ''' Argument order matters: because both parameters share a type, swapping them still
        ''' compiles but sets the opposite fields.
        ''' </summary>
        Public Sub New(ByVal CommandedOutputState1 As OutputChannelControllableState, ByVal CommandedOutputStateN As OutputChannelControllableState)
            MyBase.New(Id)
            Me.CommandedOutputState1 = CommandedOutputState1
            Me.CommandedOutputStateN = CommandedOutputStateN

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Each output is compared on its own. If only CommandedOutputState1 differs, it is
        ''' assigned and the result is True, while CommandedOutputStateN is left as it was.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Cd_Set_Output_Channels
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, Cd_Set_Output_Channels) ' X
                If Me.CommandedOutputState1 <> LTgtMsg.CommandedOutputState1 Then
                    Me.CommandedOutputState1 = LTgtMsg.CommandedOutputState1
                    Copy = True
                End If
                ' Runs even when the first block has already set Copy to True, so both fields end
                ' up equal to the source's.
                If Me.CommandedOutputStateN <> LTgtMsg.CommandedOutputStateN Then
                    Me.CommandedOutputStateN = LTgtMsg.CommandedOutputStateN
                    Copy = True
                End If

            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' The output has two comma-separated entries in field order. With ShowContainment True and
        ''' Txt = "", the result is "(" + state1 + "," + stateN + ")".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            ODataUtils.ToText(CommandedOutputState1, Txt, False)
            ' Txt now ends with the first output's text, so a comma separates the two entries
            ' unless that text ended in "(".
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            ODataUtils.ToText(CommandedOutputStateN, Txt, False)
            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "Cd_Release_PDI_for_Maintenance"
    '-----Cd_Release_PDI_for_Maintenance---->
    <Serializable()> Friend Class Cd_Release_PDI_for_Maintenance
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Introduction"
        ''' <summary>
        ''' Id 9, a message with no fields.
        ''' </summary>
        Public Const Id As Integer = 9
        Public Overrides Function GetStudioId() As String
            Return "3e43cdab-a35d-4ef9-b090-a453a6873278"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Cd_Release_PDI_for_Maintenance"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        Public Sub New()
            MyBase.New(Id)

        End Sub
        ''' <summary>
        ''' Records the sender; there is no data to attach.
        ''' </summary>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Returns False for Nothing and for any Cd_Release_PDI_for_Maintenance source; no field
        ''' exists to change.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Cd_Release_PDI_for_Maintenance
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, Cd_Release_PDI_for_Maintenance) ' X

            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' Only the optional brackets are written.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "PDI_Released_For_Maintenance"
    '-----PDI_Released_For_Maintenance---->
    <Serializable()> Friend Class PDI_Released_For_Maintenance
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Introduction"
        ''' <summary>
        ''' Id 10, a message with no fields.
        ''' </summary>
        Public Const Id As Integer = 10
        Public Overrides Function GetStudioId() As String
            Return "3f7ce166-2108-410d-8016-aa06ec1f935e"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.PDI_Released_For_Maintenance"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Builds the message with its Id only, leaving out the sender.
        ''' </summary>
        Public Sub New()
            MyBase.New(Id)

        End Sub
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Always False for Nothing and for a source of this type; another type throws at the cast.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As PDI_Released_For_Maintenance
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, PDI_Released_For_Maintenance) ' X

            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' With ShowContainment False, this leaves Txt unchanged.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "Msg_Start_Initialisation"
    '-----Msg_Start_Initialisation---->
    <Serializable()> Friend Class Msg_Start_Initialisation
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Introduction"
        ''' <summary>
        ''' Id 11, a message with no fields.
        ''' </summary>
        Public Const Id As Integer = 11
        Public Overrides Function GetStudioId() As String
            Return "43d2568f-f9e5-4e3f-b652-23542d4d1205"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Msg_Start_Initialisation"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Identity only; use the Sndr overload when the sender has to be recorded.
        ''' </summary>
        Public Sub New()
            MyBase.New(Id)

        End Sub
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Has no effect on the object and returns False, once the cast has accepted the source
        ''' type.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Msg_Start_Initialisation
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, Msg_Start_Initialisation) ' X

            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' Adds "()" only when ShowContainment is True.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "Cd_Deactivation"
    '-----Cd_Deactivation---->
    <Serializable()> Friend Class Cd_Deactivation
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Variables"
        ''' <summary>
        ''' Commanded value; it stays at its type's default when the message is built with the Sndr
        ''' constructor.
        ''' </summary>
        Public CommandedDeactivationState As DeactivationControlableState

#End Region

#Region "Introduction"
        ''' <summary>
        ''' Id 12.
        ''' </summary>
        Public Const Id As Integer = 12
        Public Overrides Function GetStudioId() As String
            Return "48b565d4-e1ab-40e1-84d8-638793c8e396"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Cd_Deactivation"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub


        ''' <summary>
        ''' Sets the commanded state; overload choice goes by argument type, as in the other
        ''' data-carrying messages.
        ''' </summary>
        Public Sub New(ByVal CommandedDeactivationState As DeactivationControlableState)
            MyBase.New(Id)
            Me.CommandedDeactivationState = CommandedDeactivationState

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Assigns and returns True only when the source holds a different
        ''' CommandedDeactivationState.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Cd_Deactivation
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, Cd_Deactivation) ' X
                If Me.CommandedDeactivationState <> LTgtMsg.CommandedDeactivationState Then
                    Me.CommandedDeactivationState = LTgtMsg.CommandedDeactivationState
                    Copy = True
                End If
            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' Writes the commanded state after the optional "(" and a comma whenever Txt already holds
        ''' text not ending in "(".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            ODataUtils.ToText(CommandedDeactivationState, Txt, False)
            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "PDI_Connection_Established"
    '-----PDI_Connection_Established---->
    <Serializable()> Friend Class PDI_Connection_Established
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Introduction"
        ''' <summary>
        ''' Id 13, a message with no fields.
        ''' </summary>
        Public Const Id As Integer = 13
        Public Overrides Function GetStudioId() As String
            Return "4cbf9fcc-c130-4977-9da7-78ce482af7e0"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.PDI_Connection_Established"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        Public Sub New()
            MyBase.New(Id)

        End Sub
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Returns False for Nothing and for a PDI_Connection_Established source; other types throw
        ''' at the cast.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As PDI_Connection_Established
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, PDI_Connection_Established) ' X

            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' Only the optional brackets are written.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "Msg_LC_Failure_Status"
    '-----Msg_LC_Failure_Status---->
    <Serializable()> Friend Class Msg_LC_Failure_Status
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Variables"
        ''' <summary>
        ''' First of two reported values, written and copied before ReportedCriticalFailureState.
        ''' </summary>
        Public ReportedNonCriticalFailureState As NonCriticalFailureStatusState
        ''' <summary>
        ''' Second reported value. Both fields keep their defaults when the message comes from the
        ''' Sndr constructor.
        ''' </summary>
        Public ReportedCriticalFailureState As CriticalFailureStatusState

#End Region

#Region "Introduction"
        ''' <summary>
        ''' Id 14.
        ''' </summary>
        Public Const Id As Integer = 14
        Public Overrides Function GetStudioId() As String
            Return "5440725f-5f89-463d-88c2-cff91d260e45"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Msg_LC_Failure_Status"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub


        ''' <summary>
        ''' Non-critical state first, then critical, matching the field order.
        ''' </summary>
        Public Sub New(ByVal ReportedNonCriticalFailureState As NonCriticalFailureStatusState, ByVal ReportedCriticalFailureState As CriticalFailureStatusState)
            MyBase.New(Id)
            Me.ReportedNonCriticalFailureState = ReportedNonCriticalFailureState
            Me.ReportedCriticalFailureState = ReportedCriticalFailureState

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Each state is compared and assigned on its own, and the result is True if either
        ''' differed. For example, a source that differs only in the critical state leaves the
        ''' non-critical state untouched and returns True.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Msg_LC_Failure_Status
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, Msg_LC_Failure_Status) ' X
                If Me.ReportedNonCriticalFailureState <> LTgtMsg.ReportedNonCriticalFailureState Then
                    Me.ReportedNonCriticalFailureState = LTgtMsg.ReportedNonCriticalFailureState
                    Copy = True
                End If
                ' Checked even after the first block has set Copy, so a single call brings both
                ' fields in line with the source.
                If Me.ReportedCriticalFailureState <> LTgtMsg.ReportedCriticalFailureState Then
                    Me.ReportedCriticalFailureState = LTgtMsg.ReportedCriticalFailureState
                    Copy = True
                End If

            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' Writes both states, comma-separated, in field order. With ShowContainment True and Txt =
        ''' "", the result is "(" + non-critical + "," + critical + ")".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            ODataUtils.ToText(ReportedNonCriticalFailureState, Txt, False)
            ' The comma separates the second entry from the first unless the first left Txt empty
            ' or ending in "(".
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            ODataUtils.ToText(ReportedCriticalFailureState, Txt, False)
            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#Region "Msg_Reset_PDI"
    '-----Msg_Reset_PDI---->
    <Serializable()> Friend Class Msg_Reset_PDI
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

#Region "Variables"
        ''' <summary>
        ''' Reason this message carries; it stays at its type's default when the message is built
        ''' with the Sndr constructor.
        ''' </summary>
        Public ReportedResetReason As ResetReason

#End Region

#Region "Introduction"
        ''' <summary>
        ''' Id 15, the highest value used in this file.
        ''' </summary>
        Public Const Id As Integer = 15
        Public Overrides Function GetStudioId() As String
            Return "59f44418-b2ea-4434-a5dc-da0f853a262b"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Simulation_Package.Msg_Reset_PDI"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.Occurence
        End Function
#End Region

#Region "Constructors"
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub


        ''' <summary>
        ''' Sets the reason without a sender.
        ''' </summary>
        Public Sub New(ByVal ReportedResetReason As ResetReason)
            MyBase.New(Id)
            Me.ReportedResetReason = ReportedResetReason

        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' Copies ReportedResetReason only when it differs and returns True in that case; Nothing
        ''' or an equal reason returns False.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim LTgtMsg As Msg_Reset_PDI
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, Msg_Reset_PDI) ' X
                If Me.ReportedResetReason <> LTgtMsg.ReportedResetReason Then
                    Me.ReportedResetReason = LTgtMsg.ReportedResetReason
                    Copy = True
                End If
            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' Writes the reason after the optional opening bracket, with a leading comma only when Txt
        ''' already holds text that does not end in "(".
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt + ","
            ODataUtils.ToText(ReportedResetReason, Txt, False)
            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

    End Class

#End Region

#End Region


#End Region

End Namespace

' Defines nine serializable event messages built on SMEventMessage, with fixed integer Ids from 19
' to 27. Each class also returns its own studio identifier string and a namespace-qualified name,
' and each reports itself as an output message. Every class has a parameterless or payload
' constructor that passes only its Id to the base, plus a second constructor that also passes a
' sender. Copy pulls payload fields from another instance of the same class and returns whether
' any field was replaced. ToText appends the payload to a caller-owned text buffer as
' comma-separated values, optionally wrapped in parentheses, so classes without fields copy
' nothing and write at most "()".
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
'********************************* Events ****************************************
#Region "Msg_PDI_Not_Available"
''' <summary>
''' Event with no payload: it is identified only by Id 19 and the two strings returned below, and
''' carries no data fields.
''' </summary>
<Serializable>
Friend Class Msg_PDI_Not_Available
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Sub New()
        ' Id is a constant, so it can be used here even though it is declared further down the
        ' class.
        MyBase.New(Id)
    End Sub


    Public Overrides Function GetStudioId() As String
        ' The value is a literal that differs in each class of this file and is not derived from
        ' the class name, so renaming the class leaves it unchanged.
        Return "b83e8378-4f8a-4dbd-acd7-1ea862a10b1e"
    End Function

    Public Overrides Function GetMessageName() As String
        ' The qualified name is a hand-written literal, so a rename of the class or namespace must
        ' be repeated here.
        Return "Simulation_Package.Msg_PDI_Not_Available"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        ' All nine classes in this file return OutputMessage here.
        Return SMMessageType.OutputMessage
    End Function

    Public Sub New(ByVal Sndr As Object)
        ' This constructor differs from the parameterless one only in handing the sender to the
        ' base as well.
        MyBase.New(Id, Sndr)
    End Sub

    Public Const Id As Integer = 19


    ''' <summary>
    ''' With no fields to compare, Changed stays False for any origin, including Nothing. Under
    ''' implicit conversion the assignment to Orig still runs, and it fails at run time if POrigin
    ''' is an ICopyable of another class.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If Not POrigin Is Nothing Then
            Dim Orig As Msg_PDI_Not_Available = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        ' With ShowContainment True this appends "()" to Txt; with False, Txt is left unchanged.
        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

End Class
#End Region

#Region "Reboot_Required"
''' <summary>
''' Has the same shape as Msg_PDI_Not_Available, with Id 20 and its own name and studio identifier.
''' </summary>
<Serializable>
Friend Class Reboot_Required
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Sub New()
        MyBase.New(Id)
    End Sub


    Public Overrides Function GetStudioId() As String
        Return "bc8e2ca2-2c25-4585-ba3b-ec695bccfc35"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Reboot_Required"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.OutputMessage
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Each class here has a distinct Id, and they run consecutively from 19 to 27 down the file.
    ''' </summary>
    Public Const Id As Integer = 20


    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If Not POrigin Is Nothing Then
            Dim Orig As Reboot_Required = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

End Class
#End Region

#Region "Msg_Status_Report_Completed"
''' <summary>
''' Event with no payload and Id 21; Copy always returns False and ToText writes no values.
''' </summary>
<Serializable>
Friend Class Msg_Status_Report_Completed
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Sub New()
        MyBase.New(Id)
    End Sub


    Public Overrides Function GetStudioId() As String
        Return "c465a7a2-8d11-4059-956f-5c6cde24c0e6"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Msg_Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.OutputMessage
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    Public Const Id As Integer = 21


    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If Not POrigin Is Nothing Then
            Dim Orig As Msg_Status_Report_Completed = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

End Class
#End Region

#Region "Msg_State_Of_Output_Channels"
''' <summary>
''' Carries two disturbance states. The payload constructor sets both fields but gives the base no
''' sender. The Sndr constructor leaves both fields at their type's default.
''' </summary>
<Serializable>
Friend Class Msg_State_Of_Output_Channels
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Sub New(ByVal ResportedDisturbanceState1 As OutputChannelDisturbanceState, ByVal ResportedDisturbanceStateN As OutputChannelDisturbanceState)
        MyBase.New(Id)
        Me.ResportedDisturbanceState1 = ResportedDisturbanceState1
        Me.ResportedDisturbanceStateN = ResportedDisturbanceStateN
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "c6d654fc-43ff-4d98-a5ce-d779077ce857"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Msg_State_Of_Output_Channels"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.OutputMessage
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    Public Const Id As Integer = 22

    ''' <summary>
    ''' Copy and ToText both handle State1 before StateN, so this order is also the order of the
    ''' values in the text output.
    ''' </summary>
    Public ResportedDisturbanceState1 As OutputChannelDisturbanceState
    Public ResportedDisturbanceStateN As OutputChannelDisturbanceState

    ''' <summary>
    ''' Each field is replaced only when it differs, so the result is True exactly when at least one
    ''' value was replaced. For example, an origin equal in State1 but different in StateN assigns
    ''' only StateN and returns True.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If Not POrigin Is Nothing Then
            Dim Orig As Msg_State_Of_Output_Channels = POrigin
            If Me.ResportedDisturbanceState1 <> Orig.ResportedDisturbanceState1 Then
                Me.ResportedDisturbanceState1 = Orig.ResportedDisturbanceState1
                Changed = True
            End If
            If Me.ResportedDisturbanceStateN <> Orig.ResportedDisturbanceStateN Then
                Me.ResportedDisturbanceStateN = Orig.ResportedDisturbanceStateN
                Changed = True
            End If
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt += "("

        ' A comma is added unless Txt is empty or ends with an open parenthesis. Starting from an
        ' empty Txt, values A and B give "A,B", or "(A,B)" with ShowContainment. A Txt that
        ' already holds "X" becomes "X,A,B". A Nothing Txt compares equal to "" in Visual Basic,
        ' so AndAlso skips EndsWith and no comma is added.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        ODataUtils.ToText(Me.ResportedDisturbanceState1, Txt, False)

        ' The check is repeated rather than assumed, because whether a comma is needed depends on
        ' what the first ToText call appended.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        ODataUtils.ToText(Me.ResportedDisturbanceStateN, Txt, False)

        ' The closing parenthesis is added only when ShowContainment also added the opening one
        ' above.
        If ShowContainment Then Txt += ")"
    End Sub

End Class
#End Region

#Region "Data_Update_Stop"
''' <summary>
''' Event with no payload and Id 23; it follows the same pattern as the other payload-free classes
''' in this file.
''' </summary>
<Serializable>
Friend Class Data_Update_Stop
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Sub New()
        MyBase.New(Id)
    End Sub


    Public Overrides Function GetStudioId() As String
        Return "cf0d7c83-4544-472f-ab79-b5b3ac3f1c19"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Data_Update_Stop"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.OutputMessage
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    Public Const Id As Integer = 23


    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If Not POrigin Is Nothing Then
            ' The conversion here only checks the origin's class; no fields are read from it.
            Dim Orig As Data_Update_Stop = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

End Class
#End Region

#Region "PDI_Connection_Closed"
''' <summary>
''' Event with no payload and Id 24; Copy returns False for every origin.
''' </summary>
<Serializable>
Friend Class PDI_Connection_Closed
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Sub New()
        MyBase.New(Id)
    End Sub


    Public Overrides Function GetStudioId() As String
        Return "d803971d-349b-416b-954b-4a23407817d3"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.PDI_Connection_Closed"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.OutputMessage
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    Public Const Id As Integer = 24


    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If Not POrigin Is Nothing Then
            Dim Orig As PDI_Connection_Closed = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

End Class
#End Region

#Region "EST_Ready_For_Maintenance"
''' <summary>
''' Event with no payload and Id 25; ToText either leaves Txt unchanged or appends "()".
''' </summary>
<Serializable>
Friend Class EST_Ready_For_Maintenance
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Sub New()
        MyBase.New(Id)
    End Sub


    Public Overrides Function GetStudioId() As String
        Return "dd9a0c5d-58f3-4355-8a11-22d041169de2"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.EST_Ready_For_Maintenance"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.OutputMessage
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    Public Const Id As Integer = 25


    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If Not POrigin Is Nothing Then
            Dim Orig As EST_Ready_For_Maintenance = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

End Class
#End Region

#Region "PDI_Connection_Started"
''' <summary>
''' Event with no payload and Id 26; the sender constructor is the only way to attach a sender
''' object to it.
''' </summary>
<Serializable>
Friend Class PDI_Connection_Started
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Sub New()
        MyBase.New(Id)
    End Sub


    Public Overrides Function GetStudioId() As String
        Return "f9c3330c-5b9a-46fc-b4d3-866c48edbe02"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.PDI_Connection_Started"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.OutputMessage
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    Public Const Id As Integer = 26


    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If Not POrigin Is Nothing Then
            Dim Orig As PDI_Connection_Started = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt += "("

        If ShowContainment Then Txt += ")"
    End Sub

End Class
#End Region

#Region "Cd_PDI_Version_Check"
''' <summary>
''' Carries one version string. The payload constructor stores it without a sender. The Sndr
''' constructor leaves the string as Nothing.
''' </summary>
<Serializable>
Friend Class Cd_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable, ITextable

    Sub New(ByVal PDI_Version As String)
        MyBase.New(Id)
        Me.PDI_Version = PDI_Version
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Cd_PDI_Version_Check"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.OutputMessage
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    Public Const Id As Integer = 27

    ''' <summary>
    ''' Declared as a public field, so Copy and ToText read it directly, as other code can.
    ''' </summary>
    Public PDI_Version As String

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Changed As Boolean = False
        If Not POrigin Is Nothing Then
            Dim Orig As Cd_PDI_Version_Check = POrigin
            ' Visual Basic's <> on strings treats Nothing and "" as equal, so copying an empty
            ' version over a Nothing one, or the reverse, reports no change and leaves the field
            ' as it was. Copying "1.0" over "1.1" replaces it and returns True.
            If Me.PDI_Version <> Orig.PDI_Version Then
                Me.PDI_Version = Orig.PDI_Version
                Changed = True
            End If
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt += "("

        ' There is only one value, so a comma is written only when the caller's Txt already holds
        ' text that does not end with "("; for example, a Txt of "X" becomes "X," before the
        ' version is appended.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        ODataUtils.ToText(Me.PDI_Version, Txt, False)

        ' With ShowContainment, an empty Txt ends as "(" followed by the version text and ")".
        If ShowContainment Then Txt += ")"
    End Sub

End Class
#End Region

End Namespace

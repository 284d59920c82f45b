' Defines three serializable internal subsystem event messages on SMEventMessage, each with its
' own fixed Id, a studio identifier, a dotted message name and the ClassFO message kind. An event
' is built either with its payload or with a sender, and the sender form leaves the payload at its
' default. Copy pulls the payload from another instance of the same class and reports whether it
' changed. ToText appends the payload to a shared buffer, so several values chain into one
' comma-separated string.
Imports SMSupport

Namespace Collection_of_signal_events.Internal_subsystem_events
    <Serializable()> Class Cd_Close_PDI
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable


        Public RequestedCloseReason As Simulation_Package.CloseReason

        ''' <summary>
        ''' Passed to the base constructor so the message carries this kind's number; the three
        ''' classes here use 78, 79 and 80.
        ''' </summary>
        Public Const Id As Integer = 78

        Public Sub New(RequestedCloseReason As Simulation_Package.CloseReason)
            MyBase.New(Id)
            Me.RequestedCloseReason = RequestedCloseReason

        End Sub
        Public Overrides Function GetStudioId() As String
            Return "679a6a80-bf6c-4128-8040-66391633d8d1"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Cd_Close_PDI"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.ClassFO
        End Function

        ''' <summary>
        ''' Records the sender but leaves RequestedCloseReason at its type's default, so it must be
        ''' set or copied in afterwards.
        ''' </summary>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub

        ''' <summary>
        ''' A null origin leaves this event untouched and returns False. Any other origin must be a
        ''' Cd_Close_PDI, or CType throws InvalidCastException. Returns True only when the reason
        ''' actually differed.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim Changed As Boolean = False
            If Not POrigin Is Nothing Then
                Dim Origin As Cd_Close_PDI = CType(POrigin, Cd_Close_PDI)
                If Me.RequestedCloseReason <> Origin.RequestedCloseReason Then
                    Me.RequestedCloseReason = Origin.RequestedCloseReason
                    Changed = True
                End If
            End If
            Return Changed
        End Function

        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            ' Adds a comma only after earlier text that does not end in an open bracket. For
            ' example, Txt "" with ShowContainment True becomes "(", then the reason, then ")".
            ' Txt "x" with ShowContainment False becomes "x,", then the reason.
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
            SySimFWK.ODataUtils.ToText(Me.RequestedCloseReason, Txt, False)
            If ShowContainment Then Txt = Txt & ")"
        End Sub
    End Class
End Namespace
Namespace Collection_of_signal_events.Internal_subsystem_events
    <Serializable()> Class Cd_Initialisation_Request
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable


        Public Const Id As Integer = 79

        Public Sub New()
            MyBase.New(Id)


        End Sub
        Public Overrides Function GetStudioId() As String
            Return "ba56b09f-438d-4fc1-ad6d-db3c482e50e6"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Cd_Initialisation_Request"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.ClassFO
        End Function

        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub

        ''' <summary>
        ''' With no payload the result is always False, but a non-null origin of another type still
        ''' fails the cast.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim Changed As Boolean = False
            If Not POrigin Is Nothing Then
                Dim Origin As Cd_Initialisation_Request = CType(POrigin, Cd_Initialisation_Request)
            End If
            Return Changed
        End Function

        ''' <summary>
        ''' Writes no value: with ShowContainment it appends "()", otherwise Txt is unchanged and no
        ''' comma is added.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If ShowContainment Then Txt = Txt & ")"
        End Sub
    End Class
End Namespace
Namespace Collection_of_signal_events.Internal_subsystem_events
    <Serializable()> Class Cd_PDI_Version_Check
        Inherits SMEventMessage
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable


        Public PDI_Version As String

        Public Const Id As Integer = 80

        Public Sub New(PDI_Version As String)
            MyBase.New(Id)
            Me.PDI_Version = PDI_Version

        End Sub
        Public Overrides Function GetStudioId() As String
            Return "9d0b6912-ce1a-4efb-9390-f84b4fd1ce83"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Internal subsystem events.Cd_PDI_Version_Check"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.ClassFO
        End Function

        ''' <summary>
        ''' Leaves PDI_Version as Nothing until it is set or copied in.
        ''' </summary>
        Public Sub New(ByVal Sndr As Object)
            MyBase.New(Id, Sndr)

        End Sub

        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim Changed As Boolean = False
            If Not POrigin Is Nothing Then
                Dim Origin As Cd_PDI_Version_Check = CType(POrigin, Cd_PDI_Version_Check)
                ' VB string comparison treats Nothing and "" as equal, so copying an empty version
                ' onto a Nothing one reports no change and keeps Nothing.
                If Me.PDI_Version <> Origin.PDI_Version Then
                    Me.PDI_Version = Origin.PDI_Version
                    Changed = True
                End If
            End If
            Return Changed
        End Function

        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then Txt = Txt & "("
            If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
            ' Follows the same chaining rule as Cd_Close_PDI.
            SySimFWK.ODataUtils.ToText(Me.PDI_Version, Txt, False)
            If ShowContainment Then Txt = Txt & ")"
        End Sub
    End Class
End Namespace

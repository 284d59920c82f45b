' Defines six serializable internal-subsystem event messages, each a field-less SMEventMessage
' subclass that the simulator framework tells apart by a numeric Id, a fixed studio identifier
' string and a dotted display name. Every constructor passes the class's Id and an optional sender
' to SMEventMessage, so all shared state lives in the base class. The first two classes report
' their kind as Event and the other four as Response. Copy and ToText fulfil the SySimFWK copy and
' text interfaces; with no payload, Copy never reports a change and ToText adds at most an empty
' pair of parentheses.
Imports Generic_Adjacent_System_Simulator
Imports SMSupport


Namespace Global.Generic_Functions.Internal_subsystem_events

<Serializable()> Class Release_for_maintenance : Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    ''' <summary>
    ''' Both constructors hand this Id to the base class; the six classes here use the distinct
    ''' consecutive values 45 to 50.
    ''' </summary>
    Public Const Id = 45
    Public Sub New()
        ' The parameterless form passes Nothing as the sender.
        MyBase.New(Id, Nothing)
    End Sub
    Public Overrides Function GetStudioId() As String
        ' A constant per class, different for each of the six messages.
        Return "409b14af-ca63-4393-ac17-20588d91b1b9"
    End Function
    Public Overrides Function GetMessageName() As String
        ' The text before the dot is the same event group name in all six classes; only the part
        ' after it differs.
        Return "Internal subsystem events.Release for maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        ' Event here, while the four status-report classes below return Response.
        Return SMMessageType.Event
    End Function
    Public Sub New(ByVal Sndr As Object)
        ' Sndr goes to the base constructor as the sender, alongside the same Id.
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Returns whether anything changed. With no fields to take over, the result is False whether
    ''' or not an origin is given.
    ''' </summary>
    Public Overridable Overloads Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            ' The implicit narrowing conversion throws InvalidCastException when the origin is
            ' some other ICopyable type, so Copy only completes for Nothing or an instance of this
            ' class.
            Dim Orig As Release_for_maintenance = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        ' Txt is ByRef, so the caller's string grows in place: with ShowContainment True, "Msg"
        ' becomes "Msg()"; with False it stays "Msg".
        If ShowContainment Then Txt = Txt + "("
        ' Nothing sits between the brackets because the message carries no fields.
        If ShowContainment Then Txt = Txt + ")"
    End Sub
End Class

<Serializable()> Class SCP_connection_established : Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    ''' <summary>
    ''' Follows 45 from the class above.
    ''' </summary>
    Public Const Id = 46
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "4ab3b38e-99e8-4e80-a33f-cdd26cee6a6e"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.SCP connection established"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        ' Event, like the class above.
        Return SMMessageType.Event
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    Public Overridable Overloads Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            ' Same conversion rule as in the class above: another ICopyable type throws, and
            ' Nothing skips the block.
            Dim Orig As SCP_connection_established = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt = Txt + "("
        If ShowContainment Then Txt = Txt + ")"
    End Sub
End Class

<Serializable()> Class Sec_Status_Report_Completed : Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    ''' <summary>
    ''' Ids from here on belong to classes whose kind is Response.
    ''' </summary>
    Public Const Id = 47
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "d5ad6537-c24e-403e-b5fb-3991e5da7201"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Sec_Status_Report_Completed"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        ' Response instead of Event, which sets this and the next three classes apart from the
        ' first two.
        Return SMMessageType.Response
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    Public Overridable Overloads Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            ' Throws InvalidCastException for an origin of another type; Changed stays False
            ' either way.
            Dim Orig As Sec_Status_Report_Completed = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        ' Appends "()" only when ShowContainment is True.
        If ShowContainment Then Txt = Txt + "("
        If ShowContainment Then Txt = Txt + ")"
    End Sub
End Class

<Serializable()> Class Start_Prim_Status_Report : Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Public Const Id = 48
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "027787a1-8a78-4437-b5df-3c8d3a825bf7"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Prim_Status_Report"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        ' Response, like the other status-report messages.
        Return SMMessageType.Response
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    Public Overridable Overloads Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            ' An origin of another type fails this conversion; otherwise nothing is taken from it.
            Dim Orig As Start_Prim_Status_Report = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt = Txt + "("
        If ShowContainment Then Txt = Txt + ")"
    End Sub
End Class

<Serializable()> Class Start_Status_Report : Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Public Const Id = 49
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "47bb0048-88db-4c87-9299-afca6f6388ab"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Start_Status_Report"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        ' Response kind, shared with the status-report classes around it.
        Return SMMessageType.Response
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    Public Overridable Overloads Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            ' Same conversion rule as the sibling classes; the result stays False.
            Dim Orig As Start_Status_Report = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt = Txt + "("
        If ShowContainment Then Txt = Txt + ")"
    End Sub
End Class

<Serializable()> Class Status_Report_Completed : Inherits SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    ''' <summary>
    ''' Last Id in this file.
    ''' </summary>
    Public Const Id = 50
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "a127c479-939f-4cec-bf78-5240468f37b1"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Internal subsystem events.Status_Report_Completed"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        ' Response, matching the other report-completion message.
        Return SMMessageType.Response
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    Public Overridable Overloads Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Changed As Boolean = False
        If POrigin IsNot Nothing Then
            ' Throws for an origin of another type; nothing is read from a matching one.
            Dim Orig As Status_Report_Completed = POrigin
        End If
        Return Changed
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt = Txt + "("
        ' Closes the empty pair opened on the line above, giving "()" in total.
        If ShowContainment Then Txt = Txt + ")"
    End Sub
End Class

End Namespace

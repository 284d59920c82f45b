' Three serializable event messages, each derived from SMEventMessage, pass their numeric Id and
' an optional sender to the base constructor and report a fixed studio identifier, qualified name
' and message kind. Copy pulls state from another instance of the same class and returns whether
' anything changed. ToText appends the fields to a caller-owned string. Two messages carry no
' fields, and the third carries a version string.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package

<Serializable> Class EST_Ready_For_Maintenance
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    ''' <summary>
    ''' Both constructors pass this value to the base constructor, so every instance of this message
    ''' carries 36.
    ''' </summary>
    Public Const Id = 36
    Public Overrides Function GetStudioId() As String
        Return "dd9a0c5d-58f3-4355-8a11-22d041169de2"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.EST_Ready_For_Maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EmptyMessage
    End Function

    Sub New()
        MyBase.New(id, Nothing)
    End Sub
    Sub New(Sndr As Object)
        MyBase.New(id, Sndr)
    End Sub


    ''' <summary>
    ''' With no fields to copy, this returns False for every input. A non-null origin of another
    ''' class fails the implicit conversion at run time.
    ''' </summary>
    Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Nres As Boolean = False

        If POrigin IsNot Nothing Then
            Dim P As EST_Ready_For_Maintenance = POrigin
        End If

        Return Nres
    End Function
    ''' <summary>
    ''' With no fields, the text gains only "()" when ShowContainment is set, and is otherwise left
    ''' unchanged.
    ''' </summary>
    Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("


        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


<Serializable> Class PDI_Connection_Started
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id = 37
    Public Overrides Function GetStudioId() As String
        Return "f9c3330c-5b9a-46fc-b4d3-866c48edbe02"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.PDI_Connection_Started"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EmptyMessage
    End Function

    Sub New()
        MyBase.New(id, Nothing)
    End Sub
    Sub New(Sndr As Object)
        MyBase.New(id, Sndr)
    End Sub


    Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Nres As Boolean = False

        If POrigin IsNot Nothing Then
            Dim P As PDI_Connection_Started = POrigin
        End If

        Return Nres
    End Function
    Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("


        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class


<Serializable> Class Cd_PDI_Version_Check
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id = 38

    Public PDI_Version As String

    ''' <summary>
    ''' A String argument binds to this overload rather than New(Sndr As Object), so the sender
    ''' stays Nothing.
    ''' </summary>
    Sub New(PDI_Version As String)
        MyBase.New(Id, Nothing)
        Me.PDI_Version = PDI_Version

    End Sub

    Public Overrides Function GetStudioId() As String
        Return "ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Cd_PDI_Version_Check"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EmptyMessage
    End Function

    Sub New(Sndr As Object)
        MyBase.New(id, Sndr)
    End Sub


    Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Nres As Boolean = False

        If POrigin IsNot Nothing Then
            Dim P As Cd_PDI_Version_Check = POrigin

            ' Returns True only when the version really differs. Copying "1.1" onto "1.0" sets the
            ' field and returns True, while copying "1.0" onto "1.0" returns False.
            If PDI_Version <> P.PDI_Version Then PDI_Version = P.PDI_Version : Nres = True

        End If

        Return Nres
    End Function
    Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt = Txt & "("
        ' With containment, the field follows the "(" directly. Without it, earlier text such as
        ' "A" first becomes "A," so that consecutive values stay separated.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt = Txt & ","
        ODataUtils.ToText(Me.PDI_Version, Txt, False)
        If ShowContainment Then Txt = Txt & ")"
    End Sub
End Class

End Namespace

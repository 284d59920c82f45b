' Defines a serializable request message that carries one ModeOfFC value and is registered under
' message Id 45. Both constructors hand Id to the SMEventMessage base. Copy moves the value
' between instances, and ToText renders it into a shared text buffer.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
<Serializable()>
Friend Class Cd_FC
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public CommandedModeOfFC As ModeOfFC
    Public Const Id As Integer = 45
    ''' <summary>
    ''' Builds a message with a Nothing sender. The Sndr overload below leaves CommandedModeOfFC at
    ''' its type's default value.
    ''' </summary>
    Public Sub New(CommandedModeOfFC As ModeOfFC)
        MyBase.New(Id, Nothing)
        Me.CommandedModeOfFC = CommandedModeOfFC
    End Sub
    Public Overrides Function GetStudioId() As String
        'IMPORTANT
        'THIS STRING MUST BE OVERRIDDEN FOR EVERY CLASS   
        Return "ec572f37-b79f-4068-be24-d3eb80835a9d"
    End Function
    Public Overrides Function GetMessageName() As String
        'IMPORTANT
        'CAREFULLY WRITE THIS STRING 
        'NEVER COPY FROM OTHER OVERRIDDEN CLASS
        Return "Simulation_Package.Cd_FC"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.REQUEST
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Returns True only when the value actually changed. It returns False for a Nothing origin or
    ''' an equal value, and an origin of any other type makes DirectCast throw InvalidCastException.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim BaseCopied As Boolean
        Dim Origin As Cd_FC

        BaseCopied = False
        If POrigin Is Nothing Then Return BaseCopied
        Origin = DirectCast(POrigin, Cd_FC)

        If CommandedModeOfFC = Origin.CommandedModeOfFC Then
        Else
            CommandedModeOfFC = Origin.CommandedModeOfFC
            BaseCopied = True
        End If


        Return BaseCopied
    End Function

    ''' <summary>
    ''' Appends to Txt. With Txt = "A" and ShowContainment False the result is "A," plus the mode.
    ''' With True it is "A(" plus the mode plus ")", because the trailing "(" suppresses the comma.
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText

        If ShowContainment Then
            Txt = Txt & "("
        End If

        If Txt <> "" Then
            If Not Txt.EndsWith("(") Then
                Txt = Txt & ","
            End If
        End If

        ODataUtils.ToText(CommandedModeOfFC, Txt, False)

        If ShowContainment Then
            Txt = Txt & ")"
        End If

    End Sub
End Class
End Namespace

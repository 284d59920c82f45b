' A serializable signal message with no payload, identified by Id 23, a fixed studio string and a
' qualified name. Copy and ToText have no field to copy or print.
Namespace Generic_Field_Element_System_Simulator_NEW
<Serializable>
Friend Class PDI_Connection_Started
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Sub New()
    MyBase.New(Id, Nothing)

    End Sub

    Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

    End Sub

    'Return GUID identifying this message
    Public Overrides Function GetStudioId() As String
        Return "f9c3330c-5b9a-46fc-b4d3-866c48edbe02"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Generic Field Element System Simulator NEW.PDI_Connection_Started"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.Signal
    End Function

    ''' <summary>
    ''' Res never becomes True, so the result is always False, but a non-Nothing origin of another
    ''' class still makes CType throw.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Res As Boolean : Res = False
        If Not (POrigin Is Nothing) Then
            Dim VOrigin As PDI_Connection_Started
            VOrigin = CType(POrigin, PDI_Connection_Started)
        End If
        Return Res
    End Function


    ''' <summary>
    ''' Writes "()" when ShowContainment is True and otherwise leaves Txt untouched.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt = (Txt + ("("))

        If ShowContainment Then Txt = (Txt + (")"))
    End Sub

    Public Const Id As Integer = 23

End Class
End Namespace

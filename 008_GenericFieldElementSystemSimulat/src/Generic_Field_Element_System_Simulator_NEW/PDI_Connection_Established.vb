' Declares event message 7, which has no payload and is created with or without a sender before
' being sent through the SMEventMessage base as a SendReceiveReply message. The copy and text
' members meet ICopyable and ITextable with the minimum behaviour a field-free class allows.
Imports SySimFWK
Imports SMSupport

Namespace Generic_Field_Element_System_Simulator_NEW

    <Serializable>
    Friend Class PDI_Connection_Established
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

        ''' <summary>
        ''' Unique among these message classes; PDI_Connection_Closed uses 21.
        ''' </summary>
        Public Const Id As Integer = 7

#Region "Message ID from Studio"
        Public Overrides Function GetStudioId() As String
            Return "4cbf9fcc-c130-4977-9da7-78ce482af7e0"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Generic Field Element System Simulator NEW.PDI_Connection_Established"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.SendReceiveReply
        End Function
#End Region

        Sub New()
            MyBase.New(Id)
        End Sub

        ''' <summary>
        ''' Passes the sender object along with the Id to the base constructor.
        ''' </summary>
        Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

#Region "ICopyable"
        ''' <summary>
        ''' Reports no change for any POrigin, Nothing included.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim lResult = False
            If (POrigin IsNot Nothing) Then
                Dim LOrigin = CType(
                    POrigin,
                    PDI_Connection_Established
                    )
            End If
            Return lResult
        End Function
#End Region
#Region "ITextable"
        ''' <summary>
        ''' Produces "()" under containment; otherwise Txt is left unchanged.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If

            If (ShowContainment) Then
                Txt &= ")"
            End If

        End Sub
#End Region

    End Class

End Namespace

' Provides the field-less event message numbered 22, the highest Id among these message classes.
' Callers create it with or without a sender and send it through the framework. Since it carries
' no values, Copy never reports a change and ToText emits at most a pair of parentheses.
Imports SySimFWK
Imports SMSupport

Namespace Generic_Field_Element_System_Simulator_NEW

    <Serializable>
    Friend Class EST_Ready_For_Maintenance
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

        ''' <summary>
        ''' Handed to the base class so the framework can tell this message apart from the other 22
        ''' message kinds here.
        ''' </summary>
        Public Const Id As Integer = 22

#Region "Message ID from Studio"
        Public Overrides Function GetStudioId() As String
            Return "dd9a0c5d-58f3-4355-8a11-22d041169de2"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Generic Field Element System Simulator NEW.EST_Ready_For_Maintenance"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.SendReceiveReply
        End Function
#End Region

        Sub New()
            MyBase.New(Id)
        End Sub

        Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

#Region "ICopyable"
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim lResult = False
            If (POrigin IsNot Nothing) Then
                Dim LOrigin = CType(
                    POrigin,
                    EST_Ready_For_Maintenance
                    )
            End If
            Return lResult
        End Function
#End Region
#Region "ITextable"
        ''' <summary>
        ''' An empty Txt with ShowContainment True becomes "()"; with False it stays empty.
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

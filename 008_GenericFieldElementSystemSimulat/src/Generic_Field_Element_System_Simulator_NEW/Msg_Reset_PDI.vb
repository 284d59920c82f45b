' Defines event message 8, holding one ResetReason field, ReportedResetReason. The typed
' constructor sets it, and the sender constructor leaves it at its default. Copy pulls the value
' from another Msg_Reset_PDI, and ToText appends it to the caller's text.
Imports SySimFWK
Imports SMSupport

Namespace Generic_Field_Element_System_Simulator_NEW

    <Serializable>
    Friend Class Msg_Reset_PDI
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

        Public Const Id As Integer = 8
        Public ReportedResetReason As ResetReason

#Region "Message ID from Studio"
        Public Overrides Function GetStudioId() As String
            Return "59f44418-b2ea-4434-a5dc-da0f853a262b"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Generic Field Element System Simulator NEW.Msg_Reset_PDI"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.SendReceiveReply
        End Function
#End Region

        Sub New(ReportedResetReason As ResetReason)
            MyBase.New(Id)
            Me.ReportedResetReason = ReportedResetReason
        End Sub

        Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

#Region "ICopyable"
        ''' <summary>
        ''' Returns True only if the origin's reason differed and was copied; Nothing or an equal
        ''' value gives False. CType throws InvalidCastException when POrigin is another class.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim lResult = False
            If (POrigin IsNot Nothing) Then
                With CType(POrigin, Msg_Reset_PDI)
                    If (Me.ReportedResetReason <> .ReportedResetReason) Then
                        Me.ReportedResetReason = .ReportedResetReason
                        lResult = True
                    End If

                End With
            End If
            Return lResult

        End Function
#End Region
#Region "ITextable"
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If


            ' Existing text gets a comma first unless it ends in "(". For example, "X" becomes
            ' "X," plus the reason, while containment on an empty Txt gives "(", the reason and
            ' ")".
            If (Txt <> "") AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            ODataUtils.ToText(ReportedResetReason, Txt, False)

            If (ShowContainment) Then
                Txt &= ")"
            End If

        End Sub
#End Region

    End Class

End Namespace

' Defines event message 11 carrying one CloseReason field, RequestedCloseReason. The typed
' constructor sets the reason, and the sender constructor leaves it at its default. Copy takes the
' reason over from another instance, and ToText appends it to the caller's text line.
Imports SySimFWK
Imports SMSupport

Namespace Generic_Field_Element_System_Simulator_NEW

    <Serializable>
    Friend Class Cd_Close_PDI
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

        Public Const Id As Integer = 11
        Public RequestedCloseReason As CloseReason

#Region "Message ID from Studio"
        Public Overrides Function GetStudioId() As String
            Return "8a06f369-7e07-4a25-a713-b731c808b2c4"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Generic Field Element System Simulator NEW.Cd_Close_PDI"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.SendReceiveReply
        End Function
#End Region

        Sub New(RequestedCloseReason As CloseReason)
            MyBase.New(Id)
            Me.RequestedCloseReason = RequestedCloseReason
        End Sub

        Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

#Region "ICopyable"
        ''' <summary>
        ''' Returns True only when the origin's reason differed and was copied. Nothing or an equal
        ''' reason gives False, and a POrigin of another class makes the CType throw
        ''' InvalidCastException.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim lResult = False
            If (POrigin IsNot Nothing) Then
                With CType(POrigin, Cd_Close_PDI)
                    If (Me.RequestedCloseReason <> .RequestedCloseReason) Then
                        Me.RequestedCloseReason = .RequestedCloseReason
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


            ' A comma goes first only if Txt holds text that does not end in "(", so containment
            ' on an empty Txt yields "(", the reason, then ")". A Nothing Txt equals "" under VB
            ' string comparison, so EndsWith is never reached for it.
            If (Txt <> "") AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            ODataUtils.ToText(RequestedCloseReason, Txt, False)

            If (ShowContainment) Then
                Txt &= ")"
            End If

        End Sub
#End Region

    End Class

End Namespace

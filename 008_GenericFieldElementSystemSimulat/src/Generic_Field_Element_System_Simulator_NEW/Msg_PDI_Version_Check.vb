' Defines event message 13, which carries three strings: Result, ChecksumData and PDIVersion. The
' three-argument constructor fills them, while the sender-only constructor leaves all three
' Nothing. Copy synchronises them from another instance, and ToText appends them in declaration
' order, separated by commas.
Imports SySimFWK
Imports SMSupport

Namespace Generic_Field_Element_System_Simulator_NEW

    <Serializable>
    Friend Class Msg_PDI_Version_Check
        Inherits SMEventMessage
        Implements ICopyable
        Implements ITextable

        Public Const Id As Integer = 13
        Public Result As String
        Public ChecksumData As String
        Public PDIVersion As String

#Region "Message ID from Studio"
        Public Overrides Function GetStudioId() As String
            Return "98271aba-44ee-4a93-bb41-b93b4051d9ea"
        End Function

        Public Overrides Function GetMessageName() As String
            Return "Generic Field Element System Simulator NEW.Msg_PDI_Version_Check"
        End Function

        Public Overrides Function GetMessageKind() As SMMessageType
            Return SMMessageType.SendReceiveReply
        End Function
#End Region

        Sub New(Result As String, ChecksumData As String, PDIVersion As String)
            MyBase.New(Id)
            Me.Result = Result
            Me.ChecksumData = ChecksumData
            Me.PDIVersion = PDIVersion
        End Sub

        Sub New(Sndr As Object)
            MyBase.New(Id, Sndr)
        End Sub

#Region "ICopyable"
        ''' <summary>
        ''' Each field is checked and copied separately, and True means at least one changed. For
        ''' example, if only Result differs, say "A" against "B", just Result is assigned and True
        ''' is returned.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim lResult = False
            If (POrigin IsNot Nothing) Then
                With CType(POrigin, Msg_PDI_Version_Check)
                    ' VB string comparison treats Nothing and "" as equal, so copying one over the
                    ' other is not counted as a change and does not assign.
                    If (Me.Result <> .Result) Then
                        Me.Result = .Result
                        lResult = True
                    End If
                    If (Me.ChecksumData <> .ChecksumData) Then
                        Me.ChecksumData = .ChecksumData
                        lResult = True
                    End If
                    If (Me.PDIVersion <> .PDIVersion) Then
                        Me.PDIVersion = .PDIVersion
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


            ' Fields appear in the order Result, ChecksumData, PDIVersion. Before each one a comma
            ' is added unless Txt is empty or ends in "(", so containment on an empty Txt gives
            ' "(", the three values separated by commas, then ")".
            If (Txt <> "") AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            ODataUtils.ToText(Result, Txt, False)


            If (Txt <> "") AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            ODataUtils.ToText(ChecksumData, Txt, False)


            If (Txt <> "") AndAlso Not Txt.EndsWith("(") Then
                Txt &= ","
            End If
            ODataUtils.ToText(PDIVersion, Txt, False)

            If (ShowContainment) Then
                Txt &= ")"
            End If

        End Sub
#End Region

    End Class

End Namespace

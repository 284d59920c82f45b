' Groups five flow parts into one flow specification and applies the copy, text, equality and
' flow-assignment operations to each part in a fixed order. Copy and non-conjugated AssignFlow
' pass each part to its own Copy and report a change if any part reports one. The = operator
' compares the parts pairwise through each part type's operators, and ToText lists them in
' brackets separated by commas. All five part types are Serializable, which serializing this class
' requires.
Imports SySimFWK
Namespace Simulation_Package
<Serializable()>
Public Class SCI_TDS_Subsystem_TDS
    Implements SySimFWK.IFlowSpecification
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable
    ''' <summary>
    ''' Each part is created with the instance and never replaced, so Copy and AssignFlow update
    ''' these objects in place and leave the references unchanged.
    ''' </summary>
    Private P1in As New SCI_TDS_Command_TVPS
    Private P2out As New SCI_TDS_Report_TVPS
    Private P51out As New SCI_TDS_Track_Circuits
    Private P52out As New SCI_TDS_TDP
    Private p1inout As New SCI_GEN

    Public Sub New()
    End Sub

    Overloads Shared Operator <>(ByVal B As SCI_TDS_Subsystem_TDS, ByVal A As SCI_TDS_Subsystem_TDS) As Boolean
        Return Not (A = B)
    End Operator


    ''' <summary>
    ''' Returns True if at least one part's Copy reported a change.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim Modified As Boolean = False

        If POrigin IsNot Nothing Then

            Dim Origin As SCI_TDS_Subsystem_TDS = DirectCast(POrigin, SCI_TDS_Subsystem_TDS)

            ' Each line is a separate If, so all five parts are copied even after an earlier one
            ' reports a change.
            If Me.P1in.Copy(Origin.P1in) = True Then Modified = True
            If Me.P2out.Copy(Origin.P2out) = True Then Modified = True
            If Me.P51out.Copy(Origin.P51out) = True Then Modified = True
            If Me.P52out.Copy(Origin.P52out) = True Then Modified = True
            If Me.p1inout.Copy(Origin.p1inout) = True Then Modified = True

        End If

        Return Modified

    End Function

    ''' <summary>
    ''' Every part is written with containment on; starting from "" with ShowContainment True, the
    ''' result is "((),(),(),(),())", and with ShowContainment False it is "(),(),(),(),()".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt = Txt & "("
        End If

        ' Skipped for the first part when Txt is empty or ends with "(", so no leading comma
        ' appears; before every later part, Txt ends with ")" and a comma is added.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
            Txt = Txt & ","
        End If
        Me.P1in.ToText(Txt, True)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
            Txt = Txt & ","
        End If
        Me.P2out.ToText(Txt, True)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
            Txt = Txt & ","
        End If
        Me.P51out.ToText(Txt, True)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
            Txt = Txt & ","
        End If
        Me.P52out.ToText(Txt, True)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
            Txt = Txt & ","
        End If
        Me.p1inout.ToText(Txt, True)

        If ShowContainment Then
            Txt = Txt & ")"
        End If
    End Sub

    Overloads Shared Operator =(ByVal B As SCI_TDS_Subsystem_TDS, ByVal A As SCI_TDS_Subsystem_TDS) As Boolean
        ' Reading the private fields of A and B is allowed inside the class; a Nothing operand
        ' throws NullReferenceException at this point.
        Dim A1 As SCI_TDS_Command_TVPS = A.P1in
        Dim B1 As SCI_TDS_Command_TVPS = B.P1in
        ' Uses the part type's <> operator, which negates its =; the comparison stops and returns
        ' False at the first pair that differs, and with the part types as written every pair
        ' compares equal.
        If A1 <> B1 Then
            Return False
        End If

        Dim A2 As SCI_TDS_Report_TVPS = A.P2out
        Dim B2 As SCI_TDS_Report_TVPS = B.P2out
        If A2 <> B2 Then
            Return False
        End If

        Dim A3 As SCI_TDS_Track_Circuits = A.P51out
        Dim B3 As SCI_TDS_Track_Circuits = B.P51out
        If A3 <> B3 Then
            Return False
        End If

        Dim A4 As SCI_TDS_TDP = A.P52out
        Dim B4 As SCI_TDS_TDP = B.P52out
        If A4 <> B4 Then
            Return False
        End If

        Dim A5 As SCI_GEN = A.p1inout
        Dim B5 As SCI_GEN = B.p1inout
        If A5 <> B5 Then
            Return False
        End If

        Return True
    End Operator

    ''' <summary>
    ''' Uses the same per-part copying as Copy when Conjugated is False, so it returns True if any
    ''' part changed.
    ''' </summary>
    Public Function AssignFlow(ByVal POrigin As IFlowSpecification,
                               ByVal Conjugated As Boolean) _
               As Boolean Implements IFlowSpecification.AssignFlow

        Dim Modified As Boolean = False

        If POrigin IsNot Nothing Then

            Dim Origin As SCI_TDS_Subsystem_TDS = DirectCast(POrigin, SCI_TDS_Subsystem_TDS)

            ' When Conjugated is True, no part is touched and the result stays False.
            If Conjugated = False Then

                If Me.P1in.Copy(Origin.P1in) = True Then Modified = True
                If Me.P2out.Copy(Origin.P2out) = True Then Modified = True
                If Me.P51out.Copy(Origin.P51out) = True Then Modified = True
                If Me.P52out.Copy(Origin.P52out) = True Then Modified = True
                If Me.p1inout.Copy(Origin.p1inout) = True Then Modified = True
            Else

            End If
        End If

        Return Modified

    End Function

End Class
End Namespace

' Defines a flow specification that groups five parts. Copy, ToText, equality and AssignFlow each
' work through the same five fields in the same order, delegating to each part's own methods. Copy
' and AssignFlow return True when at least one part reports a change. ToText nests each part's
' text inside this type's parentheses, separated by commas. Equality holds only when every part
' compares equal by its own <> operator.
Imports SySimFWK.CoreUtils
Namespace Simulation_Package
  <Serializable()> _
  Public Class SCI_TDS_Subsystem_TDS
    Implements SySimFWK.IFlowSpecification
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable
    ''' <summary>
    ''' Each field is created with its own instance, so a new object never holds Nothing parts; the
    ''' later methods access the parts without null checks.
    ''' </summary>
    Private P1in As New SCI_TDS_Command_TVPS
    Private P2out As New SCI_TDS_Report_TVPS
    Private P51out As New SCI_TDS_Track_Circuits
    Private P52out As New SCI_TDS_TDP
    Private p1inout As New SCI_GEN

    ''' <summary>
    ''' Each part's Copy is its own If statement, so every part is copied even after an earlier one
    ''' reports a change; True means at least one part changed.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As SCI_TDS_Subsystem_TDS = DirectCast(POrigin, SCI_TDS_Subsystem_TDS)
        If Me.P1in.Copy(varOther.P1in) Then varResult = True
        If Me.P2out.Copy(varOther.P2out) Then varResult = True
        If Me.P51out.Copy(varOther.P51out) Then varResult = True
        If Me.P52out.Copy(varOther.P52out) Then varResult = True
        If Me.p1inout.Copy(varOther.p1inout) Then varResult = True
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' Traced from empty Txt with ShowContainment True: "(" gets no comma, then the first four
    ''' parts each write "()" with commas between them, giving "((),(),(),()," before p1inout's text
    ''' and the closing ")".
    ''' </summary>
    Public Overloads Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
      If ShowContainment = True Then
        Txt = Txt & "("c
      End If
      If Txt <> "" Then
        If Txt.EndsWith("(") = False Then Txt = Txt & ","c
      End If
      Me.P1in.ToText(Txt, True)
      If Txt <> "" Then
        If Txt.EndsWith("(") = False Then Txt = Txt & ","c
      End If
      Me.P2out.ToText(Txt, True)
      If Txt <> "" Then
        If Txt.EndsWith("(") = False Then Txt = Txt & ","c
      End If
      Me.P51out.ToText(Txt, True)
      If Txt <> "" Then
        If Txt.EndsWith("(") = False Then Txt = Txt & ","c
      End If
      Me.P52out.ToText(Txt, True)
      If Txt <> "" Then
        If Txt.EndsWith("(") = False Then Txt = Txt & ","c
      End If
      Me.p1inout.ToText(Txt, True)
      If ShowContainment = True Then
        Txt = Txt & ")"c
      End If
    End Sub

    ''' <summary>
    ''' Checks the parts in field order and returns False at the first one whose type's &lt;&gt;
    ''' reports a difference.
    ''' </summary>
    Public Shared Operator = (ByVal B As SCI_TDS_Subsystem_TDS, ByVal A As SCI_TDS_Subsystem_TDS) As Boolean
      If A.P1in <> B.P1in Then
        Return False
      End If
      If A.P2out <> B.P2out Then
        Return False
      End If
      If A.P51out <> B.P51out Then
        Return False
      End If
      If A.P52out <> B.P52out Then
        Return False
      End If
      If A.p1inout <> B.p1inout Then
        Return False
      End If
      Return True
    End Operator

    ''' <summary>
    ''' Defined as the negation of =, so both operators stay consistent.
    ''' </summary>
    Public Shared Operator <> (ByVal B As SCI_TDS_Subsystem_TDS, ByVal A As SCI_TDS_Subsystem_TDS) As Boolean
      Return Not (A = B)
    End Operator


    ''' <summary>
    ''' Parts are copied only when Conjugated is False, with the same change reporting as Copy; when
    ''' Conjugated is True nothing is assigned and the result is False.
    ''' </summary>
    Public Function AssignFlow(POrigin As SySimFWK.IFlowSpecification, Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As SCI_TDS_Subsystem_TDS = DirectCast(POrigin, SCI_TDS_Subsystem_TDS)
        If Conjugated = False Then
          If Me.P1in.Copy(varOther.P1in) Then varResult = True
          If Me.P2out.Copy(varOther.P2out) Then varResult = True
          If Me.P51out.Copy(varOther.P51out) Then varResult = True
          If Me.P52out.Copy(varOther.P52out) Then varResult = True
          If Me.p1inout.Copy(varOther.p1inout) Then varResult = True
        End If
      End If
      Return varResult
    End Function
  End Class
End Namespace

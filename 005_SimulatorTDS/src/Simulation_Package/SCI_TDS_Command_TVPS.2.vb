' Defines a flow specification type with no fields, used as a part of SCI_TDS_Subsystem_TDS. Copy
' and AssignFlow transfer nothing and return False. ToText prints at most "()". Any two instances
' compare equal.
Imports SySimFWK.CoreUtils
Namespace Simulation_Package
  <Serializable()> _
  Public Class SCI_TDS_Command_TVPS
    Implements SySimFWK.IFlowSpecification
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As SCI_TDS_Command_TVPS = DirectCast(POrigin, SCI_TDS_Command_TVPS)
      End If
      Return varResult
    End Function

    Public Overloads Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
      If ShowContainment = True Then
        Txt = Txt & "("c
      End If
      If ShowContainment = True Then
        Txt = Txt & ")"c
      End If
    End Sub

    ''' <summary>
    ''' Returns True for any operands, including Nothing, so the enclosing type's part-by-part
    ''' comparison never finds a difference here.
    ''' </summary>
    Public Shared Operator = (ByVal B As SCI_TDS_Command_TVPS, ByVal A As SCI_TDS_Command_TVPS) As Boolean
      Return True
    End Operator

    ''' <summary>
    ''' Because = is always True, this always returns False.
    ''' </summary>
    Public Shared Operator <> (ByVal B As SCI_TDS_Command_TVPS, ByVal A As SCI_TDS_Command_TVPS) As Boolean
      Return Not (A = B)
    End Operator


    ''' <summary>
    ''' Conjugated is ignored; the cast only rejects an origin of another type, and the result is
    ''' False.
    ''' </summary>
    Public Function AssignFlow(POrigin As SySimFWK.IFlowSpecification, Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As SCI_TDS_Command_TVPS = DirectCast(POrigin, SCI_TDS_Command_TVPS)
      End If
      Return varResult
    End Function
  End Class
End Namespace

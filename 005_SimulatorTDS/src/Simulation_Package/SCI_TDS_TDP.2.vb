' Defines a flow specification type with no fields, held as a part of SCI_TDS_Subsystem_TDS. Copy
' and AssignFlow move no data and return False. ToText emits "()" when asked. Instances are always
' equal.
Imports SySimFWK.CoreUtils
Namespace Simulation_Package
  <Serializable()> _
  Public Class SCI_TDS_TDP
    Implements SySimFWK.IFlowSpecification
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As SCI_TDS_TDP = DirectCast(POrigin, SCI_TDS_TDP)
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
    ''' Returns True unconditionally, including for Nothing operands, so &lt;&gt; below is always
    ''' False.
    ''' </summary>
    Public Shared Operator = (ByVal B As SCI_TDS_TDP, ByVal A As SCI_TDS_TDP) As Boolean
      Return True
    End Operator

    Public Shared Operator <> (ByVal B As SCI_TDS_TDP, ByVal A As SCI_TDS_TDP) As Boolean
      Return Not (A = B)
    End Operator


    ''' <summary>
    ''' Conjugated has no effect; a non-null origin is only type-checked by DirectCast before False
    ''' is returned.
    ''' </summary>
    Public Function AssignFlow(POrigin As SySimFWK.IFlowSpecification, Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As SCI_TDS_TDP = DirectCast(POrigin, SCI_TDS_TDP)
      End If
      Return varResult
    End Function
  End Class
End Namespace

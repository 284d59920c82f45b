' Defines a flow specification type with no fields, used as a part of SCI_TDS_Subsystem_TDS.
' Copying and flow assignment carry nothing and report False. ToText writes only the optional
' "()". Equality holds for every pair.
Imports SySimFWK.CoreUtils
Namespace Simulation_Package
  <Serializable()> _
  Public Class SCI_TDS_Report_TVPS
    Implements SySimFWK.IFlowSpecification
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As SCI_TDS_Report_TVPS = DirectCast(POrigin, SCI_TDS_Report_TVPS)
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
    ''' Always True, whatever the operands, including Nothing.
    ''' </summary>
    Public Shared Operator = (ByVal B As SCI_TDS_Report_TVPS, ByVal A As SCI_TDS_Report_TVPS) As Boolean
      Return True
    End Operator

    ''' <summary>
    ''' Negates =, so this is always False, and the containing type's comparison of this part never
    ''' reports a difference.
    ''' </summary>
    Public Shared Operator <> (ByVal B As SCI_TDS_Report_TVPS, ByVal A As SCI_TDS_Report_TVPS) As Boolean
      Return Not (A = B)
    End Operator


    ''' <summary>
    ''' Whatever the direction in Conjugated, nothing is assigned; DirectCast throws only for an
    ''' origin of another type.
    ''' </summary>
    Public Function AssignFlow(POrigin As SySimFWK.IFlowSpecification, Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As SCI_TDS_Report_TVPS = DirectCast(POrigin, SCI_TDS_Report_TVPS)
      End If
      Return varResult
    End Function
  End Class
End Namespace

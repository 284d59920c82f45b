' Describes a flow type with no data that implements the framework's copy, text, equality and
' flow-assignment contracts. A containing type keeps one as a member; because it holds no fields,
' all instances compare equal and neither Copy nor AssignFlow ever reports a change.
Imports SySimFWK
Namespace Simulation_Package
<Serializable()>
Public Class SCI_TDS_Report_TVPS
    Implements SySimFWK.IFlowSpecification
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Defined as Not (A = B), so it returns False for every pair.
    ''' </summary>
    Overloads Shared Operator <>(ByVal B As SCI_TDS_Report_TVPS, ByVal A As SCI_TDS_Report_TVPS) As Boolean
        Return Not (A = B)
    End Operator


    ''' <summary>
    ''' There are no fields to move, so the method returns False for every argument.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim Modified As Boolean = False

        If POrigin IsNot Nothing Then

            ' Casting a non-null argument of another type throws InvalidCastException.
            Dim Origin As SCI_TDS_Report_TVPS = DirectCast(POrigin, SCI_TDS_Report_TVPS)

        End If

        Return Modified

    End Function

    ''' <summary>
    ''' Writes "()" only when ShowContainment is True; a containing type passes True, so this part
    ''' appears as "()".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt = Txt & "("
        End If

        If ShowContainment Then
            Txt = Txt & ")"
        End If
    End Sub

    ''' <summary>
    ''' Returns True without inspecting either argument, so even two Nothing references compare
    ''' equal.
    ''' </summary>
    Overloads Shared Operator =(ByVal B As SCI_TDS_Report_TVPS, ByVal A As SCI_TDS_Report_TVPS) As Boolean
        Dim Modified As Boolean = True
        Return Modified
    End Operator

    ''' <summary>
    ''' Both branches are empty, so whatever Conjugated is, the result is False; the cast still
    ''' rejects a non-null origin of another type.
    ''' </summary>
    Public Function AssignFlow(ByVal POrigin As IFlowSpecification,
                               ByVal Conjugated As Boolean) _
               As Boolean Implements IFlowSpecification.AssignFlow

        Dim Modified As Boolean = False

        If POrigin IsNot Nothing Then

            Dim Origin As SCI_TDS_Report_TVPS = DirectCast(POrigin, SCI_TDS_Report_TVPS)

            If Conjugated = False Then

            Else

            End If
        End If

        Return Modified

    End Function

End Class
End Namespace

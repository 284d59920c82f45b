' Declares two flow specifications, EST_SCI_GEN and EST_SMI_GEN, that have no fields. Copy and
' AssignFlow only type-check their origin and return False, ToText adds at most "()", and any two
' instances compare equal.
Imports SySimFWK
Namespace Simulation_Package


<Serializable>
Public Class EST_SCI_GEN
    Implements IFlowSpecification
    Implements ICopyable
    Implements ITextable


    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim EST_SCI As EST_SCI_GEN = DirectCast(POrigin, EST_SCI_GEN)
        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

    Public Shared Operator <>(ByVal B As EST_SCI_GEN, ByVal A As EST_SCI_GEN) As Boolean
        Return Not (A = B)
    End Operator

    ''' <summary>
    ''' Returns True for any operands, Nothing included, since nothing is dereferenced. The &lt;&gt;
    ''' operator is defined as its negation, so it is always False.
    ''' </summary>
    Public Shared Operator =(ByVal B As EST_SCI_GEN, ByVal A As EST_SCI_GEN) As Boolean
        Return True
    End Operator
    ''' <summary>
    ''' DirectCast throws InvalidCastException for an IFlowSpecification of another class; otherwise
    ''' the result is False whatever Conjugated holds.
    ''' </summary>
    Public Function AssignFlow(ByVal POrigin As IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim EST_SCI As EST_SCI_GEN = DirectCast(POrigin, EST_SCI_GEN)
        End If
        Return Change
    End Function
End Class


<Serializable>
Public Class EST_SMI_GEN
    Implements IFlowSpecification
    Implements ICopyable
    Implements ITextable


    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim EST_SMI As EST_SMI_GEN = DirectCast(POrigin, EST_SMI_GEN)
        End If
        Return Change
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt = Txt & "("
        End If

        If (ShowContainment) Then
            Txt = Txt & ")"
        End If
    End Sub

    Public Shared Operator <>(ByVal B As EST_SMI_GEN, ByVal A As EST_SMI_GEN) As Boolean
        Return Not (A = B)
    End Operator

    ''' <summary>
    ''' Same constant equality as EST_SCI_GEN: x = Nothing is True, and x &lt;&gt; y is False for
    ''' any x and y.
    ''' </summary>
    Public Shared Operator =(ByVal B As EST_SMI_GEN, ByVal A As EST_SMI_GEN) As Boolean
        Return True
    End Operator
    Public Function AssignFlow(ByVal POrigin As IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
        Dim Change As Boolean = False
        If Not (POrigin Is Nothing) Then
            Dim EST_SMI As EST_SMI_GEN = DirectCast(POrigin, EST_SMI_GEN)
        End If
        Return Change
    End Function
End Class

End Namespace

' Two flow specification types with no data fields. Their equality operators make any two
' instances equal. Copy and AssignFlow only cast the origin to the same type, change nothing, and
' return False. ToText writes "()" when containment is shown and nothing otherwise. EST_SMI_GEN
' repeats EST_SCI_GEN member for member.
Imports SySimFWK

Namespace Simulation_Package

'------SMTYPE EST_SCI_GEN --Interface --Flow
'------Original line: Public Class EST_SCI_GEN
<Serializable> _
Public Class EST_SCI_GEN
    Implements IFlowSpecification, ICopyable, ITextable
    
    
    '''$Studio generated default constructor (needed for object factory registration)
    Public Sub New()
    End Sub
    
    ''' <summary>
    ''' Built on the = operator below, which always returns True, so this always returns False.
    ''' </summary>
    Public Shared Operator <> (ByVal B As EST_SCI_GEN, ByVal A As EST_SCI_GEN) As Boolean
        Return Not (A = B)
    End Operator
    
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Copied As Boolean = False
        If POrigin IsNot Nothing Then
            ' The cast is the only effect; a foreign ICopyable makes it throw, and nothing is
            ' copied because the class holds no fields.
            Dim Origin As EST_SCI_GEN = CType(POrigin, EST_SCI_GEN)
        End If
        Return Copied
    End Function
    
    ''' <summary>
    ''' With ShowContainment True the text gains "()"; with False Txt is returned unchanged.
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
    ''' Neither operand is dereferenced, so this returns True even when one or both are Nothing.
    ''' </summary>
    Public Shared Operator = (ByVal B As EST_SCI_GEN, ByVal A As EST_SCI_GEN) As Boolean
        Return True
    End Operator
    
    ''' <summary>
    ''' Both Conjugated branches are empty, so apart from the cast's possible exception the result
    ''' is always False.
    ''' </summary>
    Public Function AssignFlow(ByVal POrigin As IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
        Dim CopyHappened As Boolean = False
        If POrigin IsNot Nothing Then
            Dim Origin As EST_SCI_GEN = CType(POrigin, EST_SCI_GEN)
            If Not Conjugated Then
            Else
            End If
        End If
        Return CopyHappened
    End Function
    
End Class

'------SMTYPE EST_SMI_GEN --Interface --Flow
'------Original line: Public Class EST_SMI_GEN
<Serializable> _
Public Class EST_SMI_GEN
    Implements IFlowSpecification, ICopyable, ITextable
    
    
    '''$Studio generated default constructor (needed for object factory registration)
    Public Sub New()
    End Sub
    
    ''' <summary>
    ''' Like EST_SCI_GEN, this always returns False because = always returns True.
    ''' </summary>
    Public Shared Operator <> (ByVal B As EST_SMI_GEN, ByVal A As EST_SMI_GEN) As Boolean
        Return Not (A = B)
    End Operator
    
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Copied As Boolean = False
        If POrigin IsNot Nothing Then
            ' The cast is the only effect; nothing is copied and Copy returns False.
            Dim Origin As EST_SMI_GEN = CType(POrigin, EST_SMI_GEN)
        End If
        Return Copied
    End Function
    
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then 
        Txt = Txt & "("
        End If
        If ShowContainment Then 
        Txt = Txt & ")"
        End If
    End Sub
    
    ''' <summary>
    ''' Returns True for any operands, Nothing included.
    ''' </summary>
    Public Shared Operator = (ByVal B As EST_SMI_GEN, ByVal A As EST_SMI_GEN) As Boolean
        Return True
    End Operator
    
    Public Function AssignFlow(ByVal POrigin As IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
        Dim CopyHappened As Boolean = False
        If POrigin IsNot Nothing Then
            Dim Origin As EST_SMI_GEN = CType(POrigin, EST_SMI_GEN)
            ' Both branches are empty, so AssignFlow changes nothing and returns False.
            If Not Conjugated Then
            Else
            End If
        End If
        Return CopyHappened
    End Function
    
End Class

End Namespace

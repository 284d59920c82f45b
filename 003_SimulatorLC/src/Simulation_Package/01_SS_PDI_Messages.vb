' Five serializable flow-specification types that hold no fields, each implementing the SySimFWK
' interfaces for flow assignment, copying and text rendering with the same member shapes. With no
' state, Copy and AssignFlow only check for Nothing and cast the argument to their own class
' before returning False. ToText adds nothing but optional parentheses, and the equality operators
' read no data. Because of the CType casts, a caller must pass an instance of the same class or
' Nothing: an argument of another implementing type raises InvalidCastException instead of
' returning False.
Option Strict On
Option Explicit On


Imports SMSupport


Namespace Simulation_Package

    ''' <summary>
    ''' A flow type with no fields; the other four classes below repeat its members line for line,
    ''' so the notes here describe them as well.
    ''' </summary>
    <Serializable()> Public Class SCI_GEN
        Implements SySimFWK.IFlowSpecification
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable

#Region "Constructors"
        ''' <summary>
        ''' No setup is needed because there is no field to initialise; as the only constructor, it
        ''' means instances are always created without arguments.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Copy_From"
        ''' <summary>
        ''' False on every path, because nothing in the current object can change. A non-Nothing
        ''' origin that is not an SCI_GEN makes the cast throw InvalidCastException rather than
        ''' return False.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim LTgtMsg As SCI_GEN
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, SCI_GEN) ' X

            End If
        End Function
#End Region

#Region "ToString"
        ''' <summary>
        ''' Txt is ByRef and extended in place: with ShowContainment True, Txt = "A" becomes "A()",
        ''' and with False it comes back exactly as passed.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

#Region "=="
        ''' <summary>
        ''' Neither operand is dereferenced, so a comparison involving Nothing on either side also
        ''' yields True.
        ''' </summary>
        Public Shared Operator =(ByVal B As SCI_GEN, ByVal A As SCI_GEN) As Boolean
            Return True ' X
        End Operator
#End Region

#Region "<>"
        ''' <summary>
        ''' VB requires = and &lt;&gt; to be declared as a pair; because this negates =, it yields
        ''' False for any operands.
        ''' </summary>
        Public Shared Operator <>(ByVal B As SCI_GEN, ByVal A As SCI_GEN) As Boolean ' X
            Return Not (A = B) ' X
        End Operator ' X 
#End Region

#Region "AssignFlow"
        ''' <summary>
        ''' The result is False both for Nothing and for an SCI_GEN origin, whatever Conjugated is;
        ''' an origin of another flow type throws InvalidCastException at the cast.
        ''' </summary>
        Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
            Dim LOrigin As SCI_GEN
            AssignFlow = False
            If POrigin IsNot Nothing Then

                LOrigin = CType(POrigin, SCI_GEN) ' X

                If Not Conjugated Then ' X
                Else

                End If

            End If
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Same stateless shape as SCI_GEN: Copy and AssignFlow return False and accept only an
    ''' SCI_IO_1 or Nothing, ToText adds only "()" when ShowContainment is True, and = holds for any
    ''' pair.
    ''' </summary>
    <Serializable()> Public Class SCI_IO_1
        Implements SySimFWK.IFlowSpecification
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region

#Region "Copy_From"
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim LTgtMsg As SCI_IO_1
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, SCI_IO_1) ' X

            End If
        End Function
#End Region

#Region "ToString"
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

#Region "=="
        Public Shared Operator =(ByVal B As SCI_IO_1, ByVal A As SCI_IO_1) As Boolean
            Return True ' X
        End Operator
#End Region

#Region "<>"
        Public Shared Operator <>(ByVal B As SCI_IO_1, ByVal A As SCI_IO_1) As Boolean ' X
            Return Not (A = B) ' X
        End Operator ' X 
#End Region

#Region "AssignFlow"
        ''' <summary>
        ''' The cast targets SCI_IO_1 and not the shared interface, so a flow of a sibling type such
        ''' as SCI_IO_2 is rejected with an exception.
        ''' </summary>
        Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
            Dim LOrigin As SCI_IO_1
            AssignFlow = False
            If POrigin IsNot Nothing Then

                LOrigin = CType(POrigin, SCI_IO_1) ' X

                If Not Conjugated Then ' X
                Else

                End If

            End If
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Mirrors SCI_IO_1 member for member, differing only in the class named by each cast and
    ''' operator signature.
    ''' </summary>
    <Serializable()> Public Class SCI_IO_2
        Implements SySimFWK.IFlowSpecification
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region

#Region "Copy_From"
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim LTgtMsg As SCI_IO_2
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, SCI_IO_2) ' X

            End If
        End Function
#End Region

#Region "ToString"
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

#Region "=="
        Public Shared Operator =(ByVal B As SCI_IO_2, ByVal A As SCI_IO_2) As Boolean
            Return True ' X
        End Operator
#End Region

#Region "<>"
        Public Shared Operator <>(ByVal B As SCI_IO_2, ByVal A As SCI_IO_2) As Boolean ' X
            Return Not (A = B) ' X
        End Operator ' X 
#End Region

#Region "AssignFlow"
        ''' <summary>
        ''' Conjugated does not change the returned False; only the type check done by the cast can
        ''' affect the outcome.
        ''' </summary>
        Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
            Dim LOrigin As SCI_IO_2
            AssignFlow = False
            If POrigin IsNot Nothing Then

                LOrigin = CType(POrigin, SCI_IO_2) ' X

                If Not Conjugated Then ' X
                Else

                End If

            End If
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Another field-free flow type with the SCI_GEN pattern; its Copy and AssignFlow accept only
    ''' SCI_LC_Command origins.
    ''' </summary>
    <Serializable()> Public Class SCI_LC_Command
        Implements SySimFWK.IFlowSpecification
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region

#Region "Copy_From"
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim LTgtMsg As SCI_LC_Command
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, SCI_LC_Command) ' X

            End If
        End Function
#End Region

#Region "ToString"
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

#Region "=="
        Public Shared Operator =(ByVal B As SCI_LC_Command, ByVal A As SCI_LC_Command) As Boolean
            Return True ' X
        End Operator
#End Region

#Region "<>"
        Public Shared Operator <>(ByVal B As SCI_LC_Command, ByVal A As SCI_LC_Command) As Boolean ' X
            Return Not (A = B) ' X
        End Operator ' X 
#End Region

#Region "AssignFlow"
        Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
            Dim LOrigin As SCI_LC_Command
            AssignFlow = False
            If POrigin IsNot Nothing Then

                LOrigin = CType(POrigin, SCI_LC_Command) ' X

                If Not Conjugated Then ' X
                Else

                End If

            End If
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Same pattern again; instances compare equal through = regardless of content, since there is
    ''' no content to compare.
    ''' </summary>
    <Serializable()> Public Class SCI_LC_Report
        Implements SySimFWK.IFlowSpecification
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region

#Region "Copy_From"
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim LTgtMsg As SCI_LC_Report
            Copy = False ' indique si l'objet courant est modifié par la copie
            If POrigin IsNot Nothing Then ' Si rien à copier alors ... rendre la main 
                LTgtMsg = CType(POrigin, SCI_LC_Report) ' X

            End If
        End Function
#End Region

#Region "ToString"
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then Txt = Txt + "("

            If ShowContainment Then Txt = Txt + ")"
        End Sub
#End Region

#Region "=="
        Public Shared Operator =(ByVal B As SCI_LC_Report, ByVal A As SCI_LC_Report) As Boolean
            Return True ' X
        End Operator
#End Region

#Region "<>"
        Public Shared Operator <>(ByVal B As SCI_LC_Report, ByVal A As SCI_LC_Report) As Boolean ' X
            Return Not (A = B) ' X
        End Operator ' X 
#End Region

#Region "AssignFlow"
        ''' <summary>
        ''' Returns False for Nothing or an SCI_LC_Report origin and throws for any other
        ''' IFlowSpecification.
        ''' </summary>
        Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
            Dim LOrigin As SCI_LC_Report
            AssignFlow = False
            If POrigin IsNot Nothing Then

                LOrigin = CType(POrigin, SCI_LC_Report) ' X

                If Not Conjugated Then ' X
                Else

                End If

            End If
        End Function
#End Region
    End Class

End Namespace

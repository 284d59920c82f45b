' Defines three serializable flow types for the simulation framework, none of which carries any
' data of its own. Each type joins the framework through the same three interfaces: flow
' assignment, copying and text rendering. Because there are no fields, the = operator treats any
' two instances of a type as equal, and rendering adds at most an empty pair of parentheses. Copy
' and AssignFlow cast a non-null argument to the concrete type before returning False, so an
' argument of another class raises an InvalidCastException.
Imports SySimFWK

Namespace Simulation_Package


    ''' <summary>
    ''' With no fields, a serialized instance records only its type.
    ''' </summary>
    <Serializable()>
    Public Class Request_Commands
        Implements IFlowSpecification, ICopyable, ITextable

        ''' <summary>
        ''' Defined through =, so the two operators stay consistent: = always returns True, so this
        ''' returns False for any pair, including Nothing operands.
        ''' </summary>
        Public Overloads Shared Operator <>(ByVal B As Request_Commands, ByVal A As Request_Commands) As Boolean

            Return Not (A = B)

        End Operator

        ''' <summary>
        ''' Returns False on every path. A Nothing origin skips the cast, while a non-null origin of
        ''' any other class makes CType throw.
        ''' </summary>
        Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy

            Copy = False

            If POrigin Is Nothing = False Then

                Dim o As Request_Commands = CType(POrigin, Request_Commands)

            End If

        End Function


        ''' <summary>
        ''' Example: with Txt = "X" and ShowContainment True, the two appends give "X()". With
        ''' False, the caller's string is left unchanged.
        ''' </summary>
        Public Overloads Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText

            If ShowContainment = True Then Txt = Txt + ("(")
            If ShowContainment = True Then Txt = Txt + (")")

        End Sub
        ''' <summary>
        ''' Neither operand is dereferenced, so comparing against Nothing returns True without
        ''' throwing.
        ''' </summary>
        Public Shared Operator =(ByVal B As Request_Commands, ByVal A As Request_Commands) As Boolean

            Return True

        End Operator


        ''' <summary>
        ''' Returns False whatever Conjugated is. A non-null origin must still be a
        ''' Request_Commands, or the cast throws.
        ''' </summary>
        Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow

            AssignFlow = False

            If POrigin Is Nothing = False Then

                Dim o As Request_Commands = CType(POrigin, Request_Commands)

                If Conjugated = False Then

                Else

                End If

            End If

        End Function

    End Class

    ''' <summary>
    ''' Has the same structure and results as Request_Commands, but for its own type.
    ''' </summary>
    <Serializable()>
    Public Class Request_Command_Rejected_ILS
        Implements IFlowSpecification, ICopyable, ITextable

        Public Overloads Shared Operator <>(ByVal B As Request_Command_Rejected_ILS, ByVal A As Request_Command_Rejected_ILS) As Boolean

            Return Not (A = B)

        End Operator
        ''' <summary>
        ''' Returns False on every path. The cast rejects origins of the other two flow types.
        ''' </summary>
        Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy

            Copy = False

            If POrigin Is Nothing = False Then

                Dim o As Request_Command_Rejected_ILS = CType(POrigin, Request_Command_Rejected_ILS)

            End If

        End Function


        Public Overloads Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText

            If ShowContainment = True Then Txt = Txt + ("(")
            If ShowContainment = True Then Txt = Txt + (")")

        End Sub
        ''' <summary>
        ''' Returns True for any two operands, Nothing included.
        ''' </summary>
        Public Shared Operator =(ByVal B As Request_Command_Rejected_ILS, ByVal A As Request_Command_Rejected_ILS) As Boolean

            Return True

        End Operator

        ''' <summary>
        ''' Returns False for either value of Conjugated once the cast succeeds.
        ''' </summary>
        Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow

            AssignFlow = False

            If POrigin Is Nothing = False Then

                Dim o As Request_Command_Rejected_ILS = CType(POrigin, Request_Command_Rejected_ILS)

                If Conjugated = False Then

                Else

                End If

            End If

        End Function
    End Class

    ''' <summary>
    ''' Has the same structure as the two classes above: equality always holds, and copy and
    ''' assignment report False.
    ''' </summary>
    <Serializable()>
    Public Class Request_Command_Rejected_Maintainer
        Implements IFlowSpecification, ICopyable, ITextable

        Public Overloads Shared Operator <>(ByVal B As Request_Command_Rejected_Maintainer, ByVal A As Request_Command_Rejected_Maintainer) As Boolean

            Return Not (A = B)

        End Operator

        Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy

            Copy = False

            If POrigin Is Nothing = False Then

                Dim o As Request_Command_Rejected_Maintainer = CType(POrigin, Request_Command_Rejected_Maintainer)

            End If

        End Function


        Public Overloads Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText

            If ShowContainment = True Then Txt = Txt + ("(")
            If ShowContainment = True Then Txt = Txt + (")")

        End Sub
        ''' <summary>
        ''' Returns True for any two operands, so the &lt;&gt; operator above always returns False.
        ''' </summary>
        Public Shared Operator =(ByVal B As Request_Command_Rejected_Maintainer, ByVal A As Request_Command_Rejected_Maintainer) As Boolean

            Return True

        End Operator

        ''' <summary>
        ''' Passing a Request_Commands or Request_Command_Rejected_ILS here throws at the cast
        ''' instead of returning False.
        ''' </summary>
        Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow

            AssignFlow = False

            If POrigin Is Nothing = False Then

                Dim o As Request_Command_Rejected_Maintainer = CType(POrigin, Request_Command_Rejected_Maintainer)

                If Conjugated = False Then

                Else

                End If

            End If

        End Function
    End Class



End Namespace

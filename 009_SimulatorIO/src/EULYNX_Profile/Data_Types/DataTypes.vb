Imports SySimFWK
Imports SySimFWK.Containment

Namespace EULYNX_Profile.Data_Types
    ''' <summary>
    ''' Pulsed output, i.e., when set to true, remains true only one system cycle.
    ''' </summary>
    <Serializable>
    Public Class PulsedOut
        Implements ICopyable
        Implements ITextable

        ''' <summary>
        ''' Counter of pulses.
        ''' </summary>
        Private PulseCount As Integer

        ''' <summary>
        ''' Merges a source into this output by adding pulses rather than replacing them. A
        ''' PulsedOut source adds its whole count. Any other value goes through CBool and adds one
        ''' pulse when it is True. Returns True only if the count changed, so a source with zero
        ''' pulses or a False value reports no change.
        ''' </summary>
        Public Function CopyObject(POrigin As Object) As Boolean
            Dim Res As Boolean = False

            If TypeOf POrigin Is PulsedOut Then
                Dim Cpy As PulsedOut = DirectCast(POrigin, PulsedOut)
                Dim Prev As Integer = PulseCount
                PulseCount += Cpy.PulseCount
                If PulseCount <> Prev Then Res = True

            Else
                Dim Cpy As Boolean = CBool(POrigin)
                If Cpy Then PulseCount += 1 : Res = True

            End If

            Return Res
        End Function

        ''' <summary>
        ''' Establecer como 1 (verdadero) un valor pulsado es simplemente incrementar su contador interno de pulsos.
        ''' </summary>
        ''' <param name="A">bool, intepretado como que se pulsa</param>
        ''' <returns>PulzdSet, contador de pulsos con set</returns>
        Public Shared Widening Operator CType(A As Boolean) As PulsedOut
            ' True gives a new instance with count 1; False gives a new instance with count 0.
            Dim Res As New PulsedOut
            If A Then Res.PulseCount = 1
            Return Res
        End Operator

        ''' <summary>
        ''' Nothing else in this class lowers the count, so pulses stay counted until Reset is
        ''' called.
        ''' </summary>
        Public Sub Reset()
            PulseCount = 0
        End Sub

        ''' <summary>
        ''' NOTA: PErmitida la versti´n operador inversa de la ifgualdad de forma que podamos recibir siempre en la izquierda el más especializado.
        ''' </summary>
        ''' <param name="B"></param>
        ''' <param name="A"></param>
        ''' <returns></returns>
        Public Shared Operator <>(B As PulsedOut, A As PulsedOut) As Boolean
            ' This is defined through = with the operands swapped. Equality compares counts only,
            ' so the operand order does not change the result.
            Return Not (A = B)
        End Operator

#Region " ICopyable Members"
        ''' <summary>
        ''' Unlike CopyObject, this overwrites the count instead of adding to it: copying a source
        ''' with 3 pulses onto an output with 5 leaves 3. A non-null origin that is not a PulsedOut
        ''' makes DirectCast throw InvalidCastException.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin Is Nothing = False Then
                Dim Cpy As PulsedOut = DirectCast(POrigin, PulsedOut)
                If PulseCount <> Cpy.PulseCount Then
                    PulseCount = Cpy.PulseCount : Res = True
                End If
            End If
            Return Res
        End Function

#End Region

#Region " IToText Members "
        ''' <summary>
        ''' Generates the text representing the object.
        ''' </summary>
        ''' <param name="Txt">Text to contain the result.</param>
        ''' <remarks>It is checked that TextTag contains no whites to avoid confusion.</remarks>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            ' The text is the count alone. A comma is added first only when Txt already holds
            ' something and does not end with "(", so the first field inside a parenthesis gets no
            ' leading comma.
            If ShowContainment Then Txt &= "("
            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt &= ","
            ODataUtils.ToText(PulseCount, Txt, False)
            If ShowContainment Then Txt &= ")"
        End Sub
#End Region

        Public Shared Operator =(B As PulsedOut, A As PulsedOut) As Boolean
            ' Equality looks at the pulse count only.
            Return A.PulseCount = B.PulseCount
        End Operator

        Public Function GetPulseCount() As Integer
            Return PulseCount
        End Function

    End Class

    ''' <summary>
    ''' Pulsed input.
    ''' </summary>
    ''' <remarks>A pulsed input can accumulate several pulses that come at the same time in a cycle or also pulses that come when the main task is carring on and will be processed in an event task, must be decremented.
    ''' </remarks>
    <Serializable>
    Public Class PulsedIn
        Implements ICopyable
        Implements ITextable

        ''' <summary>
        ''' Counter of pulses. If greater than zero, then the input is true.
        ''' </summary>
        Private PulseCount As Integer
        ''' <summary>
        ''' Level of the last non-PulsedOut value given to CopyObject. It lets a True that is held
        ''' over several calls count as one pulse.
        ''' </summary>
        Private LastCopyableBooleanOrigin As Boolean
        ''' <summary>
        ''' While this is True, the Boolean conversion reads False whatever the count, but pulses
        ''' keep accumulating.
        ''' </summary>
        Private Masked As Boolean

        ''' <summary>
        ''' A PulsedOut source adds all of its pulses. Other values count rising edges only: the
        ''' sequence False, True, True, False, True adds 2 pulses.
        ''' </summary>
        Public Function CopyObject(POrigin As Object) As Boolean
            Dim Res As Boolean = False

            If TypeOf POrigin Is PulsedOut Then
                Dim Cpy As PulsedOut = DirectCast(POrigin, PulsedOut)
                Dim Prev As Integer = PulseCount
                PulseCount += Cpy.GetPulseCount
                If PulseCount <> Prev Then Res = True

            Else
                Dim Cpy As Boolean = CBool(POrigin)
                If Cpy And LastCopyableBooleanOrigin = False Then PulseCount += 1 : Res = True
                LastCopyableBooleanOrigin = Cpy

            End If

            Return Res
        End Function

        ''' <summary>
        ''' Consumes one pulse and returns True only if pulses remain: count 2 goes to 1 and returns
        ''' True, 1 goes to 0 and returns False. At 0 nothing changes and the result is False.
        ''' </summary>
        Public Function Decrement() As Boolean
            Dim Res As Boolean
            If PulseCount > 0 Then
                PulseCount -= 1
                If PulseCount > 0 Then Res = True
            End If
            Return Res
        End Function

        Public Sub Reset()
            PulseCount = 0
        End Sub

        Public Sub Mask(What As Boolean)
            Masked = What
        End Sub

        ''' <summary>
        ''' Implicit cast operator for the arithmetic as boolean pulsed input and value.
        ''' </summary>
        ''' <param name="A"></param>
        Public Shared Widening Operator CType(A As PulsedIn) As Boolean
            Dim Res As Boolean = False
            If A.Masked = False Then Res = A.PulseCount > 0
            Return Res
        End Operator

        ''' <summary>
        ''' Logical or operator for the boolean output
        ''' </summary>
        ''' <param name="A">A pulsed input</param>
        ''' <param name="B">A pulsed input</param>
        ''' <returns></returns>
        Public Shared Operator Or(A As PulsedIn, B As PulsedIn) As Boolean
            ' Every logical operator goes through the Boolean conversion, so a masked input reads
            ' as False here too.
            Return CType(A, Boolean) Or CType(B, Boolean)
        End Operator

        ''' <summary>
        ''' Logical or operator for the boolean output
        ''' </summary>
        ''' <param name="A">A boolean</param>
        ''' <param name="B">A pulsed input</param>
        ''' <returns></returns>
        Public Shared Operator Or(A As Boolean, B As PulsedIn) As Boolean
            Return A Or CType(B, Boolean)
        End Operator

        ''' <summary>
        ''' Logical or operator for the boolean output
        ''' </summary>
        ''' <param name="A">A pulsed input</param>
        ''' <param name="B">A boolean</param>
        ''' <returns></returns>
        Public Shared Operator Or(A As PulsedIn, B As Boolean) As Boolean
            Return CType(A, Boolean) Or B
        End Operator

        ''' <summary>
        ''' Logical and operator for the boolean output
        ''' </summary>
        ''' <param name="A">A pulsed input</param>
        ''' <param name="B">A pulsed input</param>
        ''' <returns></returns>
        Public Shared Operator And(A As PulsedIn, B As PulsedIn) As Boolean
            Return CType(A, Boolean) And CType(B, Boolean)
        End Operator

        ''' <summary>
        ''' Logical not for the boolean output
        ''' </summary>
        ''' <param name="O"></param>
        ''' <returns></returns>
        Public Shared Operator Not(O As PulsedIn) As Boolean
            Return Not CType(O, Boolean)
        End Operator

        ''' <summary>
        ''' NOTA: PErmitida la versti´n operador inversa de la ifgualdad de forma que podamos recibir siempre en la izquierda el más especializado.
        ''' </summary>
        ''' <param name="B"></param>
        ''' <param name="A"></param>
        ''' <returns></returns>
        Public Shared Operator <>(B As PulsedIn, A As PulsedIn) As Boolean
            ' Defined through = with the operands swapped; = compares all three fields
            ' symmetrically.
            Return Not (A = B)
        End Operator

#Region " ICopyable Members"
        ''' <summary>
        ''' Overwrites the edge memory and the mask as well as the count, so the target then reacts
        ''' to the next Boolean passed to CopyObject exactly as the source would.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim Res As Boolean = False
            If POrigin Is Nothing = False Then
                Dim Cpy As PulsedIn = DirectCast(POrigin, PulsedIn)
                If PulseCount <> Cpy.PulseCount Then
                    PulseCount = Cpy.PulseCount : Res = True
                End If
                If LastCopyableBooleanOrigin <> Cpy.LastCopyableBooleanOrigin Then
                    LastCopyableBooleanOrigin = Cpy.LastCopyableBooleanOrigin : Res = True
                End If
                If Masked <> Cpy.Masked Then
                    Masked = Cpy.Masked : Res = True
                End If
            End If
            Return Res
        End Function

#End Region

#Region " IToText Members "
        ''' <summary>
        ''' Generates the text representing the object.
        ''' </summary>
        ''' <param name="Txt">Text to contain the result.</param>
        ''' <remarks>It is checked that TextTag contains no whites to avoid confusion.</remarks>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            ' Writes three comma-separated fields in a fixed order: count, last Boolean level,
            ' mask.
            If ShowContainment Then Txt &= "("
            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt &= ","
            ODataUtils.ToText(PulseCount, Txt, False)
            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt &= ","
            ODataUtils.ToText(LastCopyableBooleanOrigin, Txt, False)
            If Txt <> "" AndAlso Txt.EndsWith("(") = False Then Txt &= ","
            ODataUtils.ToText(Masked, Txt, False)
            If ShowContainment Then Txt &= ")"
        End Sub
#End Region

        Public Shared Operator =(B As PulsedIn, A As PulsedIn) As Boolean
            ' Equal only when count, last level and mask all match.
            If A.PulseCount <> B.PulseCount Then Return False
            If A.LastCopyableBooleanOrigin <> B.LastCopyableBooleanOrigin Then Return False
            If A.Masked <> B.Masked Then Return False
            Return True
        End Operator

    End Class
End Namespace

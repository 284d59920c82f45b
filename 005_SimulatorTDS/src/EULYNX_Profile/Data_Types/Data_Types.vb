' Two pulse counters for a simulation framework: PulsedOut collects pulses on the sending side,
' and PulsedIn collects them on the receiving side and reads as a Boolean. That Boolean is True
' while unconsumed pulses remain and the input is not masked. Pulses move through CopyObject: a
' PulsedIn given a PulsedOut adds the sender's count, and either class given any other value
' treats it as a Boolean. A receiver consumes pulses one at a time with Decrement, and Reset
' clears the count. Copy replaces all state from another instance of the same class, whereas
' CopyObject adds to it.
Namespace EULYNX_Profile.Data_Types
<System.Serializable()> Public Class PulsedIn
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Private PulseCount As Integer
    ''' <summary>
    ''' Last Boolean seen by CopyObject, used for rising-edge detection, so a value that stays True
    ''' across calls counts only once.
    ''' </summary>
    Private LastCopyableBooleanOrigin As Boolean
    ''' <summary>
    ''' When set, the Boolean conversion reads False whatever the count, while pulses keep
    ''' accumulating.
    ''' </summary>
    Private Masked As Boolean
    Public Sub New()
        MyBase.New()
        ' Bisher Keine relevanten Initialisierungen
    End Sub
    ''' <summary>
    ''' Returns True only if the count changed; for example, count 2 plus a PulsedOut holding 3
    ''' gives 5 and True. With Boolean input, the sequence True, True, False, True adds 2 pulses.
    ''' </summary>
    Public Function CopyObject(POrigin As Object) As Boolean
        Dim Result As Boolean = False
        If TypeOf POrigin Is PulsedOut Then
            Dim POld As Integer = PulseCount
            PulseCount += CType(POrigin, PulsedOut).GetPulseCount
            If PulseCount <> POld Then Result = True
        Else
            Dim JustCopied As Boolean = CBool(POrigin)
            If JustCopied And Not LastCopyableBooleanOrigin Then
                PulseCount += 1
                Result = True
            End If
            LastCopyableBooleanOrigin = JustCopied
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Returns True only if pulses remain afterwards, so with count 1 it consumes the last pulse
    ''' yet returns False; with 0 it does nothing.
    ''' </summary>
    Public Function Decrement() As Boolean
        Dim Result As Boolean = False
        If PulseCount > 0 Then
            PulseCount -= 1
            If PulseCount > 0 Then Result = True
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Leaves the edge memory and mask untouched, so an input still held True does not add a new
    ''' pulse after a reset.
    ''' </summary>
    Public Sub Reset()
        PulseCount = 0
    End Sub
    Public Sub Mask(ByVal What As Boolean)
        Masked = What
    End Sub
    ''' <summary>
    ''' Every logical operator below goes through this conversion, so masking also affects Or, And
    ''' and Not.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal A As PulsedIn) As Boolean
        Dim Result As Boolean = False
        If Not A.Masked Then
            Result = A.PulseCount > 0
        End If
        Return Result
    End Operator
    Public Shared Operator Or(ByVal A As PulsedIn, ByVal B As PulsedIn) As Boolean
        Return CBool(A) Or CBool(B)
    End Operator
    Public Shared Operator Or(ByVal A As Boolean, ByVal B As PulsedIn) As Boolean
        Return A Or CBool(B)
    End Operator
    Public Shared Operator Or(ByVal A As PulsedIn, ByVal B As Boolean) As Boolean
        Return CBool(A) Or B
    End Operator
    Public Shared Operator And(ByVal A As PulsedIn, ByVal B As PulsedIn) As Boolean
        Return CBool(A) And CBool(B)
    End Operator
    Public Shared Operator Not(ByVal O As PulsedIn) As Boolean
        Return Not CBool(O)
    End Operator
    ''' <summary>
    ''' Delegates to =, which compares all three fields, not just the count.
    ''' </summary>
    Public Shared Operator <>(ByVal B As PulsedIn, ByVal A As PulsedIn) As Boolean
        Return Not (A = B)
    End Operator
    ''' <summary>
    ''' Overwrites rather than adds, and returns True if any field differed. A Nothing origin leaves
    ''' the state unchanged and returns False.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            With CType(POrigin, PulsedIn)
                If PulseCount <> .PulseCount Then
                    PulseCount = .PulseCount
                    Result = True
                End If
                If LastCopyableBooleanOrigin <> .LastCopyableBooleanOrigin Then
                    LastCopyableBooleanOrigin = .LastCopyableBooleanOrigin
                    Result = True
                End If
                If Masked <> .Masked Then
                    Masked = .Masked
                    Result = True
                End If
            End With
        End If
        Return Result
    End Function
    ''' <summary>
    ''' With ShowContainment the output is "(count,edge,mask)"; a comma is also inserted when Txt
    ''' already holds text that does not end with "(".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        SySimFWK.ODataUtils.ToText(PulseCount, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        SySimFWK.ODataUtils.ToText(LastCopyableBooleanOrigin, Txt, False)
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        SySimFWK.ODataUtils.ToText(Masked, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
    Public Shared Operator =(ByVal B As PulsedIn, ByVal A As PulsedIn) As Boolean
        If A.PulseCount <> B.PulseCount Then Return False
        If A.LastCopyableBooleanOrigin <> B.LastCopyableBooleanOrigin Then Return False
        If A.Masked <> B.Masked Then Return False
        Return True
    End Operator
End Class
<System.Serializable()> Public Class PulsedOut
    Implements SySimFWK.ICopyable, SySimFWK.ITextable
    Private PulseCount As Integer
    Public Sub New()
        MyBase.New()
        ' Bisher Keine relevanten Initialisierungen
    End Sub
    ''' <summary>
    ''' Unlike PulsedIn there is no edge detection: each truthy non-PulsedOut value adds one pulse,
    ''' so True passed three times adds 3.
    ''' </summary>
    Public Function CopyObject(POrigin As Object) As Boolean
        Dim Result As Boolean = False
        If TypeOf POrigin Is PulsedOut Then
            Dim POld As Integer = PulseCount
            PulseCount += CType(POrigin, PulsedOut).PulseCount
            If PulseCount <> POld Then Result = True
        Else
            If CBool(POrigin) Then
                PulseCount += 1
                Result = True
            End If
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Lets a Boolean be assigned where a PulsedOut is expected: True gives a new instance with one
    ''' pulse, False an empty one.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal A As Boolean) As PulsedOut
        Dim Result As New PulsedOut
        If A Then
            Result.PulseCount = 1
        End If
        Return Result
    End Operator
    Public Sub Reset()
        PulseCount = 0
    End Sub
    Public Shared Operator <>(ByVal B As PulsedOut, ByVal A As PulsedOut) As Boolean
        Return Not (A = B)
    End Operator
    ''' <summary>
    ''' Replaces the count instead of adding to it, and returns True only if the count differed.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Result As Boolean = False
        If Not POrigin Is Nothing Then
            With CType(POrigin, PulsedOut)
                If PulseCount <> .PulseCount Then
                    PulseCount = .PulseCount
                    Result = True
                End If
            End With
        End If
        Return Result
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt &= ","
        SySimFWK.ODataUtils.ToText(PulseCount, Txt, False)
        If ShowContainment Then Txt &= ")"
    End Sub
    Public Shared Operator =(ByVal B As PulsedOut, ByVal A As PulsedOut) As Boolean
        If A.PulseCount <> B.PulseCount Then Return False
        Return True
    End Operator
    ''' <summary>
    ''' Read by PulsedIn.CopyObject to add this sender's count to the receiver.
    ''' </summary>
    Public Function GetPulseCount() As Integer
        Return PulseCount
    End Function
End Class
End Namespace

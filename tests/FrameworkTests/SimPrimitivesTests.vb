' An instance registered with RtsNotifySynchronous is reached from the native side by its id.
Public Class SimPrimitivesTests
    Private Class Target
        Public ReadOnly Seen As New List(Of String)
        Public Code As Integer
        ' In the generated form: typed ByRef arguments, bound by relaxed delegate conversion.
        Private Shared Sub Inject(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As Target)
            pInstance.Seen.Add(TheEvent & "(" & Params.Get(0) & "," & Params.Get(1) & ")")
            RetValue = pInstance.Code
        End Sub
        Public Sub Register()
            SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.Synchronous_Instance_Creation, "guid", 0, SimPrimitives.NullString, AddressOf Inject, Nothing, Nothing)
        End Sub
    End Class

    ' InjectFromC(id, event, param count, params) with native strings; reflection takes an IntPtr
    ' for each pointer parameter.
    Private Shared Function InjectFromC(Id As Integer, Ev As String, ParamArray Params() As String) As Integer
        Dim Strs = {Ev}.Concat(Params).Select(Function(S) Marshal.StringToHGlobalAnsi(S)).ToList()
        Dim Arr = Marshal.AllocHGlobal(IntPtr.Size * Math.Max(1, Params.Length))
        Try
            For I = 0 To Params.Length - 1
                Marshal.WriteIntPtr(Arr, I * IntPtr.Size, Strs(I + 1))
            Next
            Return GetType(SimPrimitives).GetMethod("InjectFromC").Invoke(Nothing, {Id, Strs(0), Params.Length, Arr})
        Finally
            Strs.ForEach(AddressOf Marshal.FreeHGlobal)
            Marshal.FreeHGlobal(Arr)
        End Try
    End Function

    <Fact>
    Public Sub RegisteredInstancesAreReachedByIdsFromOne()
        Dim A As New Target With {.Code = 11}, B As New Target With {.Code = 22}
        A.Register()
        B.Register()
        Assert.Equal(11, InjectFromC(1, "EvA", "p1", "p2"))
        Assert.Equal(22, InjectFromC(2, "EvB", "q1", "q2"))
        Assert.Equal({"EvA(p1,p2)"}, A.Seen)
        Assert.Equal({"EvB(q1,q2)"}, B.Seen)
    End Sub

    <Fact>
    Public Sub UnknownIdReturnsZero()
        Assert.Equal(0, InjectFromC(987654, "Ev"))
    End Sub
End Class

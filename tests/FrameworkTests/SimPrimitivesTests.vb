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
        Private Shared Sub GetAttribute(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, BufLen As Integer, ByRef pInstance As Target)
            Value = Name & "=" & pInstance.Code
            RetValue = 1
        End Sub
        Public Sub Register()
            SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.Synchronous_Instance_Creation, "guid", 0, SimPrimitives.NullString, AddressOf Inject, AddressOf GetAttribute, Nothing)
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
        ' An attribute's value is copied into the native buffer, cut to its length.
        Dim Name = Marshal.StringToHGlobalAnsi("Code"), Buf = Marshal.StringToHGlobalAnsi("old text")
        Try
            Assert.Equal(1, GetType(SimPrimitives).GetMethod("GetAttributeFromC").Invoke(Nothing, {2, Name, Buf, 7}))
            Assert.Equal("Code=2", Marshal.PtrToStringAnsi(Buf))
        Finally
            Marshal.FreeHGlobal(Name)
            Marshal.FreeHGlobal(Buf)
        End Try
    End Sub

    <Fact>
    Public Sub UnknownIdReturnsZero()
        Assert.Equal(0, InjectFromC(987654, "Ev"))
    End Sub
End Class

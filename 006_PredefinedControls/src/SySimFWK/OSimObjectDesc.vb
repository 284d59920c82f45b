' Describes one simulation object by its user type, framework type, core name, studio id and
' static instance count, and can hold nested descriptions of the same kind, forming a tree.
' Instantiate builds an instance of the user type by reflection; the other members are plain
' accessors, with the nested list rejecting Nothing and repeated entries.
Namespace SySimFWK
Public Class OSimObjectDesc
    Private UserType As System.Type
    Private FwkType As System.Type
    Private SimCoreName As String
    Private StudioId As String
    Private StaticInstanceCount As Integer
    Private NestedDesc As List(Of OSimObjectDesc) = New List(Of OSimObjectDesc)
    '
    Public Sub New(ByVal UT As System.Type, ByVal FT As System.Type, ByVal N As String, ByVal StId As String, ByVal StInstCnt As Integer)
        UserType = UT
        FwkType = FT
        SimCoreName = N
        StudioId = StId
        StaticInstanceCount = StInstCnt
    End Sub
    '
    Public Function Instantiate() As Object
        Dim Result As Object = Nothing
        Dim NullTypes As Type() = {}
        ' GetConstructor with an empty type array finds only a public parameterless instance
        ' constructor; when the user type has none, Result stays Nothing and the caller gets
        ' Nothing rather than an exception.
        Dim FoundCtor As System.Reflection.ConstructorInfo = UserType.GetConstructor(NullTypes)
        If FoundCtor IsNot Nothing Then
            Dim ParamValues As Object() = {}
            Result = FoundCtor.Invoke(ParamValues)
        End If
        Return Result
    End Function
    '
    Public Function GetUserType() As System.Type
        Return UserType
    End Function
    Public Function GetFwkType() As System.Type
        Return FwkType
    End Function
    '
    Public Function GetSimCoreName() As String
        Return SimCoreName
    End Function
    '
    Public Function GetStudioId() As String
        Return StudioId
    End Function
    Public Function GetStaticInstanceCount() As Integer
        Return StaticInstanceCount
    End Function
    '
    'NestedDesc Collection
    Public Function GetNestedDesc() As List(Of OSimObjectDesc)
        Return NestedDesc
    End Function
    Public Function GetNestedDesc(ByVal P As Integer) As OSimObjectDesc
        Dim Result As OSimObjectDesc = Nothing
        Try
            ' An index outside 0 to Count-1 throws inside the list, and the empty Catch turns that
            ' into a Nothing result.
            Result = NestedDesc.Item(P)
        Catch
        End Try
        Return Result
    End Function
    Public Sub AddNestedDesc(ByVal P As OSimObjectDesc)
        If P IsNot Nothing AndAlso Not NestedDesc.Contains(P) Then NestedDesc.Add(P)
    End Sub
    Public Sub SetNestedDesc(ByVal P As OSimObjectDesc)
        AddNestedDesc(P)
    End Sub
    '
End Class
End Namespace

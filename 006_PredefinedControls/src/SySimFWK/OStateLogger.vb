' Collects the states that simulation cores report entering during a step, grouped per core by
' studio id, and writes them to the Excel logger as state-change rows. LogState fills the buffer
' as states are entered, Flush emits the rows, and Clear empties the buffer; the master's step
' calls Flush and then Clear, so each step's rows hold only that step's states.
Imports ExcelCommon
Namespace SySimFWK
Public Class OStateLogger
    Private SimMaster As OSimMaster
    ''' <summary>
    ''' Keyed by the core's studio id, so cores sharing a studio id share one shell; the sorted
    ''' order decides the order in which cells are added within each row.
    ''' </summary>
    Private Core As SortedList(Of String, OCoreShell) = New SortedList(Of String, OCoreShell)
    Public Sub New(ByVal M As OSimMaster)
        SimMaster = M
    End Sub
    '
    Public Sub LogState(ByVal PId As String, ByVal PName As String, ByVal PCore As OSimDeviceCore)
        ' The first state a core reports after a Clear creates its shell; later states from the
        ' same core append to it.
        Dim CoreShell As OCoreShell = GetCore(OCoreShell.Id(PCore))
        If CoreShell Is Nothing Then
            CoreShell = New OCoreShell(PCore)
            AddCore(CoreShell)
        End If
        CoreShell.AddEnteredState(New OEnteredState(PId, PName))
    End Sub
    Public Sub Flush(ByVal Logger As LogSubSystem.OExcelLogger)
        ' When logging is off nothing is written, and the following Clear in the step drops the
        ' collected states.
        If Logger.IsLogging Then
            'Find out the max number of states in a column
            Dim N As Integer = 0
            ' N is the longest per-core state list; for example core A with 3 states and core B
            ' with 1 give N = 3, so three rows are written, with A filling all three and B only
            ' the first.
            For Each OCS As OCoreShell In GetCore().Values
                Dim LN As Integer = OCS.GetEnteredState.Count
                If LN > N Then N = LN
            Next
            'Print so many rows...
            For I As Integer = 0 To (N - 1)
                Dim R As New LogSubSystem.OLogRow()
                R.SetText("")
                R.SetRowType(OExcelBase.ERowType.StateChange)
                R.SetRowTime(SimMaster.GetSimTime)
                Logger.OpenRow(R)
                For Each OCS As OCoreShell In GetCore().Values
                    If I < OCS.GetEnteredState.Count Then
                        Dim OPS As OEnteredState = OCS.GetEnteredState(I)
                        'A new cell for this state...
                        Dim C As New LogSubSystem.OLogCell()
                        C.SetColumnEntityId(OCS.Id)
                        C.SetPortText(OPS.GetName)
                        C.SetPortId(OPS.GetId)
                        C.SetDirection(LogSubSystem.OLogCell.EDirection.None)
                        Logger.AddCell(C)
                    End If
                Next
                Logger.CloseRow()
            Next
        Else
            'No logging, no storing...
        End If
    End Sub
    Public Sub Clear()
        Core.Clear()
    End Sub
    '
    Public Class OEnteredState
        Private Id As String
        Private Name As String
        Public Sub New(ByVal PId As String, ByVal PName As String)
            Id = PId
            Name = PName
        End Sub
        Public Function GetId() As String
            Return Id
        End Function
        Public Function GetName() As String
            Return Name
        End Function
    End Class
    Public Class OCoreShell
        Private Core As OSimDeviceCore
        Private EnteredState As List(Of OEnteredState) = New List(Of OEnteredState)
        Public Sub New(ByVal PCore As OSimDeviceCore)
            Core = PCore
        End Sub
        Public Function Id() As String
            Return Id(Core)
        End Function
        Public Shared Function Id(ByVal Core As OSimDeviceCore) As String
            Return Core.GetStudioId
        End Function
        Public Function GetCore() As OSimDeviceCore
            Return Core
        End Function
        Public Function GetEnteredState() As List(Of OEnteredState)
            Return EnteredState
        End Function
        Public Function GetEnteredState(ByVal P As Integer) As OEnteredState
            Dim Result As OEnteredState = Nothing
            Try
                Result = EnteredState.Item(P)
            Catch
            End Try
            Return Result
        End Function
        Public Sub AddEnteredState(ByVal P As OEnteredState)
            ' OEnteredState defines no Equals, so Contains compares references; two LogState calls
            ' with the same id and name still add two entries.
            If P IsNot Nothing AndAlso Not EnteredState.Contains(P) Then EnteredState.Add(P)
        End Sub
        Public Sub SetEnteredState(ByVal P As OEnteredState)
            AddEnteredState(P)
        End Sub

    End Class
    '
    Private Function GetCore() As SortedList(Of String, OCoreShell)
        Return Core
    End Function
    Private Function GetCore(ByVal P As String) As OCoreShell
        Dim Result As OCoreShell = Nothing
        Try
            Result = Core.Item(P)
        Catch
        End Try
        Return Result
    End Function
    Private Sub AddCore(ByVal P As OCoreShell)
        If P IsNot Nothing Then
            ' SortedList.Add throws on a duplicate key; LogState avoids that by looking the id up
            ' before adding.
            Core.Add(P.Id, P)
        End If
    End Sub
    Public Sub SetCore(ByVal P As OCoreShell)
        'Wrapper version visible from outside
        AddCore(P)
    End Sub
    '
End Class
End Namespace

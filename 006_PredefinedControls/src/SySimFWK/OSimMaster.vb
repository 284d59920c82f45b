Imports ObriNix
Namespace SySimFWK
''' <summary>
''' Drives the simulation. It polls a start gate until every core reports ready, then runs a
''' fixed-step timer that reads inputs, advances time and writes outputs on all cores.
''' </summary>
Public Class OSimMaster
    Inherits OSimMasterBase
    Protected WithEvents TheForm As System.Windows.Forms.Form   'GUI Component [protected to support OSimMasterWithUI]
    '
    ' --- Basic Simulation related properties and methods
    ' --- Simulation Time
    Private SimTime As TimeSpan
    ' --- GUI Code
    Private Name As String
    Private Tmr As System.Windows.Forms.Timer   'This is the event based asynch timer
    Protected SimulinkServer As MRemoteSimServer  'The Simulink Server
    ' --- Simulation Step!
    Private InStep As Boolean
    ''' <summary>
    ''' Created already owned by the constructing thread. It is handed out through GetTWMutex.
    ''' </summary>
    Private TWMutex As New System.Threading.Mutex(True)
    ''' <summary>
    ''' Keyed by core Id, so every phase visits cores in ascending Id order. Adding a second core
    ''' with the same Id throws.
    ''' </summary>
    Private SimCores As SortedList(Of Integer, OSimDeviceCore) = New SortedList(Of Integer, OSimDeviceCore)
    Private SimObjs As List(Of OSimObjectDesc) = New List(Of OSimObjectDesc)
    Private StateLogger As OStateLogger
    ''' <summary>
    ''' Keyed by FullName. Cores sharing a full name land in one group.
    ''' </summary>
    Private CoreNamedGroups As SortedList(Of String, OSimCoreNameGroup) = New SortedList(Of String, OSimCoreNameGroup)
    '
    Public Sub New(ByVal F As System.Windows.Forms.Form)
        TheForm = F
        StateLogger = New OStateLogger(Me)
        SimulinkServer = MRemoteSimServer.GetInstance
        ' A server start failure only shows a message; construction still completes.
        RunSimulinkSrv()
    End Sub
    '
    Public Sub AddSimCores(ByVal SD As OISimDevice)
        ' The core goes into the Id map first. If its Id is already present, Add throws before the
        ' name group and the logger are set.
        Dim SC As OSimDeviceCore = SD.GetSimCore()
        'Add core joined to the simulated device
        AddSimCores(SC)
        'Add named core (for user visibility)
        AddNamedSimCores(SC)
        'Set logger interface (if any)
        SC.SetLogger(Logger)
    End Sub
    Public Overridable Sub Bind()
        For Each SC As OSimDeviceCore In GetAllNamedSimCores()
            SC.Bind(ErrorList)
        Next
    End Sub
    ''' <summary>
    ''' The start gate only begins when Check and Bind left no errors. Warnings alone do not block
    ''' it.
    ''' </summary>
    Public Sub EDoFormShown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TheForm.Shown
        'Cores Start Gate Logic
        '1) Not ready, errors cleared
        SetReadyStatus(False)
        SetErroredStatus()
        '2) If ErrorList IS EMPTY then START IDENTIFYING SIMCORES STATUS (ready = true => show STEP)
        If Not ErrorList.HasErrors Then 'Notice that warnings are produced but not yet logged...
            StartGatePing()
        End If
    End Sub
    '
    Public Sub DoRun()
        EnterRunOrSuspend(False)
    End Sub
    ''' <summary>
    ''' From halt this starts a run already paused. Otherwise it toggles the timer and the Suspended
    ''' flag together.
    ''' </summary>
    Public Sub DoSuspend()
        'Set arguments according to new status
        If GetHalted() Then
            'Enter Run AND SUSPEND!
            EnterRunOrSuspend(True)
        Else
            If Not GetSuspended() Then
                Tmr.Stop()
                SetSuspendStatus(True)
            Else
                SetTimerInterval()
                Tmr.Start()
                SetSuspendStatus(False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' While running, the first press only pauses; each later press performs exactly one step.
    ''' </summary>
    Public Sub DoStep()
        If Not GetSuspended() Then
            DoSuspend()
        Else
            SimStep()
        End If
    End Sub
    ''' <summary>
    ''' Order matters: cores end, the timer stops, the halt flag clears runtime errors, and the
    ''' server restarts. The start gate then runs again, so cores must report ready before the next
    ''' run.
    ''' </summary>
    Public Sub DoHalt()
        DoSimulationEnd()
        If Not GetSuspended() Then DoSuspend()
        SetHaltStatus(True)
        SimulinkServer.HaltServer()
        'Rerun the server
        RunSimulinkSrv()
        'Restart gate
        StartGatePing()
    End Sub
    Public Sub DoLog()
        Try
            ' The first enable opens the log with one column per named core, control bars
            ' excluded. Later presses only toggle suspension of the already open log.
            If Not Logger.IsLogging Then
                If Not Logger.GetIsOpen Then
                    'Add the column definitions
                    For Each SC As OSimDeviceCore In GetAllNamedSimCores()
                        'Is it a visible SySim object?
                        Dim SCT As Type = SC.GetSimDev.GetType()
                        If SCT IsNot GetType(PredefinedControls.SySimControlBar) AndAlso Not SCT.IsSubclassOf(GetType(PredefinedControls.SySimControlBar)) Then
                            Dim C As New LogSubSystem.OLogColumn()
                            C.SetEntityId(SC.GetStudioId())
                            C.SetEntityText(SC.GetName())
                            Logger.AddColumn(C)
                        End If
                    Next
                    Logger.Open(GetSimTime)
                End If
                Logger.Suspend(False)
            Else
                Logger.Suspend(True)
            End If
        Catch ex As Exception
            MsgBox("Troubles in managing Microsoft Excel - Is Excel installed?", MsgBoxStyle.Exclamation, "Error")
        End Try
        ReflectStatus()
    End Sub
    Public Sub DoShowErrors()
        Dim TheErrorForm As New ErrorForm
        Dim ErrStr As String
        ' Outside a run, gate errors are listed above check errors. During a run, only runtime
        ' entries are shown.
        If Not IsRunningOrSuspended() Then
            ErrStr = GateAndCheckErrors()
        Else
            ErrStr = RunTimeErrorList.Format(500)
        End If
        TheErrorForm.ErrorText.Text = ErrStr
        TheErrorForm.ErrorText.SelectionStart = 0
        TheErrorForm.ErrorText.SelectionLength = 0
        TheErrorForm.ShowDialog()
        TheErrorForm.Dispose()
    End Sub
    '
    Public Sub EnterRunOrSuspend(ByVal AndSuspend As Boolean)
        ' From halt: cores start, the clock resets to zero, and a fresh step timer is built and
        ' started unless suspending. The halt flag is then cleared. The first step runs without
        ' advancing time, so the first outputs are at 0.000 s.
        If GetHalted() Then
            'Possible only when halted - otherwise just run or suspend!
            'Entering the Ready and Run state
            '1) Halt, Suspend and Ready are cleared 
            'Notice that Suspended is actually still true, since it is still suspended from the Halt (this isn't immediate as after the Halt...)
            'PERFORM THE SIMULATION START! - i.e., Simulation Gate is open when entering Ready status
            DoSimulationStart()
            '2) Starting the clock from the Sim. Gate is open status
            SimTime = TimeSpan.Zero
            ' Replaces the gate-polling timer, which SimStartGate stopped when the gate passed.
            Tmr = New System.Windows.Forms.Timer
            SetTimerInterval()
            AddHandler Tmr.Tick, AddressOf TimedSimStep
            If Not AndSuspend Then Tmr.Start()
            '3) Arming and possibly running
            SetHaltStatus(False)
            SetSuspendStatus(AndSuspend)
            '4 PERFORM THE SIMULATION FIRST STEP!
            SimStep(False)
        Else
            ' Not halted and paused: resume. Already running: nothing happens.
            If GetSuspended() Then DoSuspend()
        End If
    End Sub
    '
    Public Function GetAllNamedSimCores() As List(Of OSimDeviceCore)
        ' Order follows group FullName, then core Id within each group.
        Dim Result As New List(Of OSimDeviceCore)
        For Each NG As OSimCoreNameGroup In GetCoreNamedGroups().Values
            NG.FillCoreList(Result)
        Next
        Return Result
    End Function
    Public Function GetOneSimCoreNamed(ByVal FullName As String) As OSimDeviceCore
        Dim Result As OSimDeviceCore = Nothing
        Dim NG As OSimCoreNameGroup = GetCoreNamedGroups(FullName)
        ' Nothing when no group carries that name.
        If NG IsNot Nothing Then Result = NG.GetFirstCore()
        Return Result
    End Function
    Public Function GetAllSimCoreNamed(ByVal FullName As String) As List(Of OSimDeviceCore)
        Dim Result As New List(Of OSimDeviceCore)
        Dim NG As OSimCoreNameGroup = GetCoreNamedGroups(FullName)
        If NG IsNot Nothing Then NG.FillCoreList(Result)
        Return Result
    End Function
    '
    Public Sub DebugPrintAllInstances()
        For Each SC As OSimDeviceCore In GetAllNamedSimCores()
            SC.SetPrintedByDebugPrint(False)
        Next
    End Sub
    Public Sub DebugPrintDeltaInstances()
        For Each SC As OSimDeviceCore In GetAllNamedSimCores()
            If Not SC.GetPrintedByDebugPrint() Then SC.SetPrintedByDebugPrint(True)
        Next
    End Sub
    '
    Protected Sub SimStep(Optional ByVal WithTimeAdvance As Boolean = True)
        ' A call arriving while a step is still in progress is ignored rather than queued.
        If Not InStep Then
            InStep = True
            '
            If WithTimeAdvance Then AdvanceTime()
            '
            TheControlBar.OCTime.Text = Format(SimTime.TotalMilliseconds() / 1000, "0.000")
            '
            'All SimCores must be locked - Notice that this mantains also the read/write order...
            '1) Copy all inputs in the input buffers (and clear them in SIMTIME24)
            Dim CoreList As New List(Of OSimDeviceCore)
            ' The cores are snapshotted first. All reads finish before any core advances, and all
            ' advances finish before any writes, so no core sees another core's output from the
            ' same step.
            For Each SC As OSimDeviceCore In SimCores.Values
                CoreList.Add(SC)
            Next
            For Each SC As OSimDeviceCore In CoreList
                SC.ReadInputs()
            Next
            '2) Advance the time of all SimCores
            For Each SC As OSimDeviceCore In CoreList
                SC.AdvanceTo(SimTime)
            Next
            '3) Copy output buffers in the outputs
            For Each SC As OSimDeviceCore In CoreList
                SC.WriteOutputs()
            Next
            '4) Perform the output...
            StateLogger.Flush(Logger)
            ' Entered states are flushed once per step and then dropped. Each row therefore holds
            ' only states entered since the previous step.
            StateLogger.Clear()
            '5) Let the other threads executed...
            SynchOtherThreads()
            '
            InStep = False
        End If
    End Sub
    Protected Sub TimedSimStep()
        SetTimerInterval()   'a step or slowdown set during the run applies from this tick on
        SimStep(True)
    End Sub
    Protected Sub AdvanceTime()
        ' Example: with StepTimeMs 100, after 25 timed steps SimTime is 2.5 s and the bar shows
        ' "2.500".
        SimTime += TimeSpan.FromMilliseconds(StepTimeMs)
    End Sub
    '
    Protected Sub SimStartGate()
        '0) Clear the current run level status from displayal
        SetReadyStatus(False)
        ' Every core is asked even after one fails, so the gate list gathers all reasons. The list
        ' is rebuilt on each poll.
        Dim SimGateOK As Boolean = True
        SimGateErrorList.Clear()
        '1) Every SimCore asks to it's WrapperPlug whether it is ready to start and the error list is reported...
        For Each SC As OSimDeviceCore In GetSimCores().Values
            If Not SC.ReadyToStart(SimGateErrorList) Then SimGateOK = False
        Next
        SetErroredStatus()
        ' Only a full pass sets Ready and stops the polling; otherwise the timer keeps retrying.
        If SimGateOK Then
            SetReadyStatus(True)
            '2) Switches off autopinging if succeded...
            Tmr.Stop()
        End If
    End Sub
    ''' <summary>
    ''' Depth first, each parent before its children. Ctrl itself is not added.
    ''' </summary>
    Protected Shared Sub GetControlsOf(ByVal Ctrl As System.Windows.Forms.Control, ByVal Result As List(Of System.Windows.Forms.Control))
        For Each CC As System.Windows.Forms.Control In Ctrl.Controls
            Result.Add(CC)
            GetControlsOf(CC, Result)
        Next
    End Sub
    '
    Protected Sub StartGatePing()
        ' Polls every 100 ms until all cores are ready. The direct call below avoids waiting for
        ' the first tick.
        Tmr = New System.Windows.Forms.Timer()
        Tmr.Interval = 100
        AddHandler Tmr.Tick, AddressOf SimStartGate
        Tmr.Start()
        'Checks immediately right now...
        SimStartGate()
    End Sub

    Protected Sub RunSimulinkSrv()
        ' Failure is only reported; the caller carries on.
        If Not SimulinkServer.RunServer Then MsgBox("Dravetra SySim: Unable to run the Simulink Broker")
    End Sub
    '
    Protected Overridable Sub SynchOtherThreads()
    End Sub
    '
    Protected Overridable Sub DoSimulationStart()
        'The Prestart is handled at core level - Here the SimulationStart is handled at device level..
        Dim CoreList As New List(Of OSimDeviceCore)
        For Each SC As OSimDeviceCore In SimCores.Values
            CoreList.Add(SC)
        Next
        For Each SC As OSimDeviceCore In CoreList
            SC.SimulationStart()
        Next
    End Sub
    Protected Overridable Sub DoSimulationEnd()
        For Each SC As OSimDeviceCore In SimCores.Values
            SC.SimulationEnd()
        Next
    End Sub
    ''' <summary>
    ''' Sets both the timer interval and the clock increment, so an override changes both together.
    ''' </summary>
    Protected Overridable Function StepTimeMs() As Integer
        Return TheControlBar.GetStepMs()   '0.1 seconds unless set on the control bar's menu
    End Function
    ''' <summary>
    ''' Realtime runs one step per step time; the control bar's slowdown factor stretches that.
    ''' </summary>
    Private Sub SetTimerInterval()
        Tmr.Interval = Math.Max(1, CInt(StepTimeMs() * TheControlBar.GetSlowDown()))
    End Sub
    '
    Private Sub AddNamedSimCores(ByVal Core As OSimDeviceCore)
        ' The first core with a given full name creates the group; later ones join it.
        Dim NG As OSimCoreNameGroup = GetCoreNamedGroups(Core.FullName)
        If NG Is Nothing Then
            NG = New OSimCoreNameGroup(Core)
            AddCoreNamedGroups(NG)
        Else
            NG.AddCore(Core)
        End If
    End Sub
    '
    '
    Public Function GetSimTime() As TimeSpan
        Return SimTime
    End Function
    Public Function GetTheForm() As System.Windows.Forms.Form
        Return TheForm
    End Function
    '
    Public Function GetName() As String
        Return Name
    End Function
    Protected Sub SetName(ByVal P As String)
        Name = P
    End Sub
    Public Function GetSimulinkServer() As MRemoteSimServer
        Return SimulinkServer
    End Function
    Public Function GetTWMutex() As System.Threading.Mutex
        Return TWMutex
    End Function
    '
    'SimCores Collection
    Private Function GetSimCores() As SortedList(Of Integer, OSimDeviceCore)
        Return SimCores
    End Function
    ''' <summary>
    ''' Returns Nothing for an unknown Id; the exception is swallowed.
    ''' </summary>
    Private Function GetSimCores(ByVal P As Integer) As OSimDeviceCore
        Dim Result As OSimDeviceCore = Nothing
        Try
            Result = SimCores.Item(P)
        Catch
        End Try
        Return Result
    End Function
    Private Sub AddSimCores(ByVal P As OSimDeviceCore)
        If P IsNot Nothing Then
            SimCores.Add(P.GetId, P)
        End If
    End Sub
    Public Sub SetSimCores(ByVal P As OSimDeviceCore)
        'Wrapper version visible from outside
        AddSimCores(P)
    End Sub
    '
    'SimObjs Collection
    Public Function GetSimObjs() As List(Of OSimObjectDesc)
        Return SimObjs
    End Function
    Public Function GetSimObjs(ByVal P As Integer) As OSimObjectDesc
        Dim Result As OSimObjectDesc = Nothing
        Try
            Result = SimObjs.Item(P)
        Catch
        End Try
        Return Result
    End Function
    Protected Sub AddSimObjs(ByVal P As OSimObjectDesc)
        ' Nothing and an already listed descriptor are ignored.
        If P IsNot Nothing AndAlso Not SimObjs.Contains(P) Then SimObjs.Add(P)
    End Sub
    Public Sub SetSimObjs(ByVal P As OSimObjectDesc)
        AddSimObjs(P)
    End Sub
    '
    Public Function GetStateLogger() As OStateLogger
        Return StateLogger
    End Function
    '
    'CoreNamedGroups Collection
    Private Function GetCoreNamedGroups() As SortedList(Of String, OSimCoreNameGroup)
        Return CoreNamedGroups
    End Function
    Private Function GetCoreNamedGroups(ByVal P As String) As OSimCoreNameGroup
        Dim Result As OSimCoreNameGroup = Nothing
        Try
            Result = CoreNamedGroups.Item(P)
        Catch
        End Try
        Return Result
    End Function
    Private Sub AddCoreNamedGroups(ByVal P As OSimCoreNameGroup)
        If P IsNot Nothing Then
            'Set Back Reference (nested elements)
            P.SetSimMaster(Me)
            ' A second group with the same full name would throw. AddNamedSimCores looks the name
            ' up first.
            CoreNamedGroups.Add(P.GetFullName(), P)
        End If
    End Sub
    Public Sub SetCoreNamedGroups(ByVal P As OSimCoreNameGroup)
        AddCoreNamedGroups(P)
    End Sub
    '
    Private Factory As OSimClassFactory = New OSimClassFactory()
    Public Function GetFactory() As OSimClassFactory
        Return Factory
    End Function
    '
    Public Overridable Sub Check()
        For Each C As OSimDeviceCore In GetSimCores().Values
            ' Entries are appended; the list is not cleared here, so repeated calls accumulate.
            C.Check(ErrorList)
        Next
    End Sub
    '
    Public Overridable Sub Build()
        'Introduce Simulation Objects contained in the SimMaster Design
    End Sub
    Public Overridable Sub Configure()
        'Configure (virtually) Connections among them
    End Sub
    '
    Public Class OSimCoreNameGroup
        ''' <summary>
        ''' Groups the cores sharing one FullName, ordered by Id.
        ''' </summary>
        Private FullName As String
        Private SimMaster As OSimMaster
        Private SimCores As SortedList(Of Integer, OSimDeviceCore) = New SortedList(Of Integer, OSimDeviceCore)
        '
        Public Sub New(ByVal FirstCore As OSimDeviceCore)
            MyBase.New()
            FullName = FirstCore.FullName()
            AddSimCores(FirstCore)
        End Sub
        '
        Public Sub AddCore(ByVal Core As OSimDeviceCore)
            AddSimCores(Core)
        End Sub
        Public Sub FillCoreList(ByVal L As List(Of OSimDeviceCore))
            For Each SC As OSimDeviceCore In GetSimCores().Values
                L.Add(SC)
            Next
        End Sub
        Public Function GetFirstCore() As OSimDeviceCore
            Dim Result As OSimDeviceCore = Nothing
            ' Returns the lowest-Id core, or Nothing when the group is empty.
            If SimCores.Count > 0 Then Result = SimCores.Values(0)
            Return Result
        End Function
        Public Function GetFullName() As String
            Return FullName
        End Function
        Public Function GetSimMaster() As OSimMaster
            Return SimMaster
        End Function
        Public Sub SetSimMaster(ByVal P As OSimMaster)
            ' Nothing is ignored; any existing back reference is kept.
            If P IsNot Nothing Then SimMaster = P
        End Sub
        'SimCores Collection
        Private Function GetSimCores() As SortedList(Of Integer, OSimDeviceCore)
            Return SimCores
        End Function
        Private Function GetSimCores(ByVal P As Integer) As OSimDeviceCore
            Dim Result As OSimDeviceCore = Nothing
            Try
                Result = SimCores.Item(P)
            Catch
            End Try
            Return Result
        End Function
        Private Sub AddSimCores(ByVal P As OSimDeviceCore)
            If P IsNot Nothing Then
                'Set Back Reference (nested elements)
                P.SetNameGroup(Me)
                SimCores.Add(P.GetId, P)
            End If
        End Sub
        Public Sub SetSimCores(ByVal P As OSimDeviceCore)
            AddSimCores(P)
        End Sub
        '
    End Class
    '
End Class
End Namespace

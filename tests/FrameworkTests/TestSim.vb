' A small test simulator in the shape of the parts' forms and SimMasters: a control bar and two
' devices "Src" and "Dst" whose cores bind "Out" to the other's "In" by core name.

' The framework's forms and timers are not thread-safe; one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class TestCore
    Inherits OSimDeviceCore
    Public BindTo As String

    Public Sub New(D As OISimDevice, N As String)
        MyBase.New(D, N)
    End Sub

    ' As the generated cores do: unbind, then bind by name against the master's cores.
    Public Overrides Sub Bind(E As OErrorList)
        UnBind()
        If BindTo Is Nothing Then Return
        For Each Other In GetSimMaster().GetAllSimCoreNamed(BindTo)
            BindPort(Other, "Out", "In", E)
        Next
    End Sub
End Class

Public Class TestQueue
    Inherits SMQueue
    Public Overrides Sub DispatchOne(Target As SMQueued, Msg As SMMessage)
    End Sub
End Class

Public Class TestMsg
    Inherits SMEventMessage
    Private ReadOnly Id As String, Kind As SMMessageType

    Public Sub New(Id As String, Kind As SMMessageType)
        MyBase.New(0)
        Me.Id = Id
        Me.Kind = Kind
    End Sub
    Public Overrides Function GetStudioId() As String
        Return Id
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Msg " & Id
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
        Return Kind
    End Function
End Class

' A device that owns its ports as a message queue owner, as the generated state machines do.
Public Class TestDevice
    Inherits Control
    Implements OISimDevice, SMQueued

    Public Ready As Boolean = True
    Public SendValue As Integer
    Public Received As Integer
    Public EnterOnAdvance As String
    Public ReadOnly Queue As New TestQueue
    Public ReadOnly OutP As OOutputPort(Of Integer)
    Public ReadOnly InP As OInputPort(Of Integer)
    Private ReadOnly Trace As List(Of String)
    Private WithEvents Core As TestCore

    Public Sub New(N As String, BindTo As String, T As List(Of String))
        Name = N
        Trace = T
        Core = New TestCore(Me, N) With {.BindTo = BindTo}
        Core.SetStudioId("id-" & N)
        OutP = New OOutputPort(Of Integer)("Out", Core, Me)
        InP = New OInputPort(Of Integer)("In", Core, Me)
    End Sub

    Public Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        Return Core
    End Function
    Public Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return Queue
    End Function

    Private Sub OnReady(ByRef Rejections As Integer, E As OErrorList) Handles Core.OnReadyToStart
        If Not Ready Then
            Rejections += 1
            E.AddErrors(New OError(Name & " not ready"))
        End If
    End Sub
    Private Sub OnRead(Ph As OPhase) Handles Core.OnReadInputs
        If Ph = OPhase.Pre Then Trace.Add("Read " & Name)
    End Sub
    Private Sub OnAdvance(Tm As TimeSpan) Handles Core.OnAdvanceTo
        Trace.Add("Advance " & Name)
        If EnterOnAdvance IsNot Nothing Then Core.EnterState("st-" & EnterOnAdvance, EnterOnAdvance)
        Received = InP.GetLatchedValue()
        OutP.SetValue(SendValue)
    End Sub
    Private Sub OnWrite(Ph As OPhase) Handles Core.OnWriteOutputs
        If Ph = OPhase.Pre Then Trace.Add("Write " & Name)
    End Sub
End Class

Public Class TestSimMaster
    Inherits OSimMaster

    Public Sub New(F As Form)
        MyBase.New(F)
        SetName("TestSim")
    End Sub

    Public Overrides Sub Build()
        Dim L As New List(Of Control)
        GetControlsOf(TheForm, L)
        For Each C In L
            If TypeOf C Is OISimDevice Then AddSimCores(DirectCast(C, OISimDevice))
        Next
    End Sub

    Public Sub CompleteBuild()
        TheControlBar = GetOneSimCoreNamed("SySimControlBar").GetSimDev
        AddHandler TheControlBar.OCRun.Click, Sub() DoRun()
        AddHandler TheControlBar.OCExit.Click, Sub() DoHalt()
        AddHandler TheControlBar.OCPause.Click, Sub() DoSuspend()
        AddHandler TheControlBar.OCStep.Click, Sub() DoStep()
        AddHandler TheControlBar.OCLog.Click, Sub() DoLog()
        AddHandler TheControlBar.OCErrors.Click, Sub() DoShowErrors()
    End Sub

    Public Function Log() As LogSubSystem.OExcelLogger
        Return Logger
    End Function
    Public Sub PollGate()
        SimStartGate()
    End Sub
End Class

Public Class TestSimForm
    Inherits Form

    Public ReadOnly Trace As New List(Of String)
    Public ReadOnly Bar As New PredefinedControls.SySimControlBar
    Public ReadOnly Src, Dst As TestDevice
    Public ReadOnly Master As TestSimMaster
    Private WasShown As Boolean

    Public Sub New(Optional DstBindsBack As Boolean = True)
        Src = New TestDevice("Src", "Dst", Trace)
        Dst = New TestDevice("Dst", If(DstBindsBack, "Src", Nothing), Trace)
        Controls.AddRange({Bar, Src, Dst})
        Master = New TestSimMaster(Me)
        Master.Build()
        Master.CompleteBuild()
        Master.Bind()
        Master.Check()
    End Sub

    ' Shows the form; its Shown event runs the start gate.
    Public Sub StartGate()
        Show()
        Application.DoEvents()
        WasShown = True
    End Sub

    ' Leaves no timer behind: a halted, ready master has stopped both of its timers.
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso WasShown Then
            Src.Ready = True
            Dst.Ready = True
            If Not Master.GetHalted Then Master.DoHalt()
            If Not Master.GetReady Then Master.PollGate()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class

' Closes every modal dialog that opens while it runs, keeping them for the test to read.
Public Class ModalWatch
    Implements IDisposable
    Public ReadOnly Closed As New List(Of Form)
    Private WithEvents Tmr As New Timer With {.Interval = 50}

    Public Sub New()
        Tmr.Start()
    End Sub
    Private Sub Tick() Handles Tmr.Tick
        For Each F In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
            Closed.Add(F)
            F.Close()
        Next
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Tmr.Dispose()
    End Sub
End Class

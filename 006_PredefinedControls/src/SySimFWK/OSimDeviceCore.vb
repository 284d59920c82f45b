' Wraps one simulated device with its named input, output and input/output ports and a sequential
' id, and drives those ports through the simulation lifecycle. Each lifecycle method calls the
' matching port operation on every port of the relevant kinds and raises an event for the device
' code, in some cases once before (Pre) and once after (Post) the port work. BindPort and
' BindIOPort connect this core's ports to ports of another core, and they record an error when the
' port kinds do not match. Simulation time and state logging come from the master that the name
' group supplies, so SetNameGroup must have been called before GetSimMaster, GetSimTime or
' EnterState.
Imports System.Reflection
Imports LogSubSystem

Namespace SySimFWK
    Public Class OSimDeviceCore
        ''' <summary>
        ''' Shared by all instances: each constructor increments it before taking it, so ids start
        ''' at 1 and are never repeated within the process.
        ''' </summary>
        Private Shared MaxId As Integer = 0

        Private Id As Integer
        Private Name As String
        Private StudioId As String
        Private CreatedByFactory As Boolean = False
        Private PrintedByDebugPrint As Boolean = False

        Private SimDev As OISimDevice
        ''' <summary>
        ''' SortedList keys are port names, so every loop over the ports runs in sorted name order,
        ''' and Add rejects a second port of the same kind with the same name.
        ''' </summary>
        Private InPorts As New SortedList(Of String, OInputPortBase)
        Private OutPorts As New SortedList(Of String, OOutputPortBase)
        Private ChildCores As New List(Of OSimDeviceCore)
        ''' <summary>
        ''' Read by FullName to prefix the parent's name; it is never assigned in this class, so it
        ''' stays Nothing unless set elsewhere.
        ''' </summary>
        Private ParentCore As OSimDeviceCore
        Private Logger As OExcelLogger

        Private InOutPorts As New SortedList(Of String, OInputOutputPortBase)
        ''' <summary>
        ''' The only route to the OSimMaster; until SetNameGroup supplies it, GetSimMaster fails
        ''' with a null reference.
        ''' </summary>
        Private NameGroup As OSimMaster.OSimCoreNameGroup

        Public Sub New(D As OISimDevice, N As String)
            MaxId += 1
            Id = MaxId
            SimDev = D
            Name = N
        End Sub

        ''' <summary>
        ''' A handler vetoes the start by incrementing Rejections, which is passed ByRef, and can
        ''' add its reasons to ErrList; ReadyToStart returns True only when no handler incremented
        ''' it.
        ''' </summary>
        Public Event OnReadyToStart(ByRef Rejections As Integer, ErrList As OErrorList)
        Public Function ReadyToStart(ErrList As OErrorList) As Boolean
            Dim Rejections As Integer = 0
            RaiseEvent OnReadyToStart(Rejections, ErrList)
            Return (Rejections = 0)
        End Function
        Public Event OnSimulationStart()
        ''' <summary>
        ''' Ports are started first (inputs, then in/out, then outputs), so handlers of
        ''' OnSimulationStart find every port already started.
        ''' </summary>
        Public Sub SimulationStart()
            For Each p In InPorts.Values
                p.SimStart()
            Next
            For Each p In InOutPorts.Values
                p.SimStart()
            Next
            For Each p In OutPorts.Values
                p.SimStart()
            Next
            RaiseEvent OnSimulationStart()
        End Sub
        Public Event OnReadInputs(Ph As OPhase)
        ''' <summary>
        ''' Pre handlers run before the input and in/out ports latch their values, and Post handlers
        ''' run after, once the latched values are available.
        ''' </summary>
        Public Sub ReadInputs()
            RaiseEvent OnReadInputs(OPhase.Pre)
            For Each p In InPorts.Values
                p.Latch()
            Next
            For Each p In InOutPorts.Values
                p.Latch()
            Next
            RaiseEvent OnReadInputs(OPhase.Post)
        End Sub
        Public Event OnAdvanceTo(Tm As TimeSpan)
        ''' <summary>
        ''' Output ports are cleared before the handlers compute the step up to Tm, and input ports
        ''' are cleared only afterwards, so handlers still see the values latched by ReadInputs.
        ''' In/out ports are not reset here.
        ''' </summary>
        Public Sub AdvanceTo(Tm As TimeSpan)
            For Each p In OutPorts.Values
                p.Reset()
            Next
            RaiseEvent OnAdvanceTo(Tm)
            For Each p In InPorts.Values
                p.Reset()
            Next
        End Sub
        Public Event OnWriteOutputs(Ph As OPhase)
        ''' <summary>
        ''' Output and in/out ports publish between the Pre and Post events, so Pre handlers can
        ''' still set values that will go out in this step.
        ''' </summary>
        Public Sub WriteOutputs()
            RaiseEvent OnWriteOutputs(OPhase.Pre)
            For Each p In OutPorts.Values
                p.Publish()
            Next
            For Each p In InOutPorts.Values
                p.Publish()
            Next
            RaiseEvent OnWriteOutputs(OPhase.Post)
        End Sub
        Public Event OnSimulationEnd()
        Public Sub SimulationEnd()
            RaiseEvent OnSimulationEnd()
        End Sub

        ''' <summary>
        ''' A connection is made only when LocalPortName is an output port here and DstPortName is
        ''' an input port on Dst. If the destination is an output or in/out port, an LError naming
        ''' both ports is added. If either name is unknown, nothing happens and no error is
        ''' recorded.
        ''' </summary>
        Public Sub BindPort(Dst As OSimDeviceCore, LocalPortName As String, DstPortName As String, E As OErrorList)
            Dim OutPort As OOutputPortBase = GetOutPorts(LocalPortName)
            If Not OutPort Is Nothing Then
                Dim InPort As OInputPortBase = Dst.GetInPorts(DstPortName)
                If Not InPort Is Nothing Then
                    OutPort.SetSubscribers(InPort)
                Else
                    Dim Out2Port As OOutputPortBase = Dst.GetOutPorts(DstPortName)
                    If Not Out2Port Is Nothing Then
                        Dim Err = New OError("Output port connected to output port", OError.ELevel.LError)
                        Err.AddErroredPorts(OutPort)
                        Err.AddErroredPorts(Out2Port)
                        E.AddErrors(Err)
                    Else
                        Dim IOPort As OInputOutputPortBase = Dst.GetInOutPorts(DstPortName)
                        If Not IOPort Is Nothing Then
                            Dim Err = New OError("Output port connected to input/output port", OError.ELevel.LError)
                            Err.AddErroredPorts(OutPort)
                            Err.AddErroredPorts(IOPort)
                            E.AddErrors(Err)
                        End If
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' An in/out port pairs with another in/out port as a peer, or feeds a destination input
        ''' port as a subscriber. An output port at the destination is reported as an LError, and
        ''' unknown names are ignored without an error.
        ''' </summary>
        Public Sub BindIOPort(Dst As OSimDeviceCore, LocalPortName As String, DstPortName As String, E As OErrorList)
            Dim IOPort As OInputOutputPortBase = GetInOutPorts(LocalPortName)
            If Not IOPort Is Nothing Then
                Dim DstIOPort As OInputOutputPortBase = Dst.GetInOutPorts(DstPortName)
                If Not DstIOPort Is Nothing Then
                    IOPort.SetPeers(DstIOPort)
                Else
                    Dim DstInPort As OInputPortBase = Dst.GetInPorts(DstPortName)
                    If Not DstInPort Is Nothing Then
                        IOPort.AddSubscribers(DstInPort)
                    Else
                        Dim DstOutPort As OOutputPortBase = Dst.GetOutPorts(DstPortName)
                        If Not DstOutPort Is Nothing Then
                            Dim Err = New OError("Input/output port connected to output port (should be I/O)", OError.ELevel.LError)
                            Err.AddErroredPorts(IOPort)
                            Err.AddErroredPorts(DstOutPort)
                            E.AddErrors(Err)
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Recurses up the parent chain, joining names with dots. For example, parent "Plant" and
        ''' child "Pump" give "Plant.Pump", and FullNameAndId with Id 3 gives "Plant.Pump(3)".
        ''' </summary>
        Public Function FullName() As String
            Dim L As String = Name

            If Not ParentCore Is Nothing Then
                L = ParentCore.FullName() + "." + L
            End If

            Return L
        End Function
        Public Function FullNameAndId() As String
            Return FullName() + "(" + Id.ToString + ")"
        End Function

        Public Function GetSimTime() As TimeSpan
            Return GetSimMaster().GetSimTime()
        End Function
        Public Function Description() As String
            Return "Part '" + GetName() + "'"
        End Function

        ''' <summary>
        ''' Only output and in/out ports are unbound, because the binding methods store their
        ''' connections on those port kinds and not on input ports.
        ''' </summary>
        Public Sub UnBind()
            For Each p In OutPorts.Values
                p.UnBind()
            Next
            For Each p In InOutPorts.Values
                p.UnBind()
            Next
        End Sub

        Public Sub EnterState(Id As String, FullName As String)
            GetSimMaster().GetStateLogger().LogState(Id, FullName, Me)
        End Sub
        'sets an external device's field
        Public Sub SetDeviceMember(MemberName As String, DeviceType As Type, MemberValue As Object)
            SetDeviceMember(MemberName, SimDev, DeviceType, MemberValue)
        End Sub
        ''' <summary>
        ''' Walks DeviceType and each of its base types. At every level a field that matches the
        ''' name, ignoring case and of any visibility, static or instance, is set, so same-named
        ''' fields at several levels all receive the value. When no field matches, the call does
        ''' nothing.
        ''' </summary>
        Public Shared Sub SetDeviceMember(MemberName As String, Device As Object, DeviceType As Type, MemberValue As Object)
            Dim T As Type = DeviceType
            While Not T Is Nothing
                Dim Fld As FieldInfo
                Fld = T.GetField(MemberName, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
                If Not Fld Is Nothing Then
                    Fld.SetValue(Device, MemberValue)
                End If
                T = T.BaseType
            End While
        End Sub

        Public Function GetSimMaster() As OSimMaster
            Return NameGroup.GetSimMaster
        End Function
        ''' <summary>
        ''' Raises only the event; unlike SimulationStart, it does not call SimStart on any port.
        ''' </summary>
        Public Sub DynamicSimulationStart()
            RaiseEvent OnSimulationStart()
        End Sub
        Public Function GetId() As Integer
            Return Id
        End Function
        Public Function GetName() As String
            Return Name
        End Function
        Public Function GetStudioId() As String
            Return StudioId
        End Function
        Public Sub SetStudioId(P As String)
            StudioId = P
        End Sub
        Public Function GetCreatedByFactory() As Boolean
            Return CreatedByFactory
        End Function
        Public Sub SetCreatedByFactory(P As Boolean)
            CreatedByFactory = P
        End Sub
        Public Function GetPrintedByDebugPrint() As Boolean
            Return PrintedByDebugPrint
        End Function
        Public Sub SetPrintedByDebugPrint(P As Boolean)
            PrintedByDebugPrint = P
        End Sub
        Public Function GetSimDev() As OISimDevice
            Return SimDev
        End Function
        Public Function GetInPorts() As SortedList(Of String, OInputPortBase)
            Return InPorts
        End Function
        ''' <summary>
        ''' A missing name makes the indexer throw, and the exception is swallowed so the method
        ''' returns Nothing; BindPort and BindIOPort rely on this to probe each port kind in turn.
        ''' </summary>
        Public Function GetInPorts(P As String) As OInputPortBase
            Dim InPort As OInputPortBase = Nothing
            Try
                InPort = InPorts(P)
            Catch
            End Try
            Return InPort
        End Function
        ''' <summary>
        ''' The port is told its owning core before it is inserted under its own name. A duplicate
        ''' name then throws from Add, but SetSimDev has already been applied. Nothing is ignored.
        ''' </summary>
        Public Sub AddInPorts(P As OInputPortBase)
            If Not P Is Nothing Then
                P.SetSimDev(Me)
                InPorts.Add(P.GetName(), P)
            End If
        End Sub
        ''' <summary>
        ''' Same as AddInPorts; this is an alias kept for setter-style callers.
        ''' </summary>
        Public Sub SetInPorts(P As OInputPortBase)
            AddInPorts(P)
        End Sub
        Public Function GetOutPorts() As SortedList(Of String, OOutputPortBase)
            Return OutPorts
        End Function
        Public Function GetOutPorts(P As String) As OOutputPortBase
            Dim OutPort As OOutputPortBase = Nothing
            Try
                OutPort = OutPorts(P)
            Catch
            End Try
            Return OutPort
        End Function
        Public Sub AddOutPorts(P As OOutputPortBase)
            If Not P Is Nothing Then
                P.SetSimDev(Me)
                OutPorts.Add(P.GetName(), P)
            End If
        End Sub
        Public Sub SetOutPorts(P As OOutputPortBase)
            AddOutPorts(P)
        End Sub

        Public Function GetLogger() As OExcelLogger
            Return Logger
        End Function
        ''' <summary>
        ''' Passing Nothing keeps the current logger instead of clearing it.
        ''' </summary>
        Public Sub SetLogger(P As OExcelLogger)
            If Not P Is Nothing Then
                Logger = P
            End If
        End Sub
        Public Function GetInOutPorts() As SortedList(Of String, OInputOutputPortBase)
            Return InOutPorts
        End Function
        Public Function GetInOutPorts(P As String) As OInputOutputPortBase
            Dim InOutPort As OInputOutputPortBase = Nothing
            Try
                InOutPort = InOutPorts(P)
            Catch
            End Try
            Return InOutPort
        End Function
        Public Sub AddInOutPorts(P As OInputOutputPortBase)
            If Not P Is Nothing Then
                P.SetSimDev(Me)
                InOutPorts.Add(P.GetName(), P)
            End If
        End Sub
        Public Sub SetInOutPorts(P As OInputOutputPortBase)
            AddInOutPorts(P)
        End Sub
        ''' <summary>
        ''' Nothing is ignored here too, so once set, the name group cannot be cleared through this
        ''' method.
        ''' </summary>
        Public Sub SetNameGroup(P As OSimMaster.OSimCoreNameGroup)
            If Not P Is Nothing Then
                NameGroup = P
            End If
        End Sub

        ''' <summary>
        ''' Each port checks itself into the shared list (outputs, then inputs, then in/out);
        ''' derived classes can override this to add device-level checks.
        ''' </summary>
        Public Overridable Sub Check(ErrList As OErrorList)
            For Each P In GetOutPorts().Values
                P.Check(ErrList)
            Next
            For Each P In GetInPorts().Values
                P.Check(ErrList)
            Next
            For Each P In GetInOutPorts().Values
                P.Check(ErrList)
            Next
        End Sub
        ''' <summary>
        ''' Empty hook that derived classes override to make their bindings, typically with BindPort
        ''' or BindIOPort.
        ''' </summary>
        Public Overridable Sub Bind(E As OErrorList)

        End Sub

    End Class
End Namespace

' Defines the port types through which simulated devices exchange typed data values and queued
' event messages. Output ports collect a value or messages during a cycle, and Publish pushes them
' into every connected input or peer port through TransferValue and TransferEvents. Each receiving
' port then runs Latch, which moves inbound messages into its owner's queue and snapshots the
' transferred value so the device reads a stable copy. Set counts travel with each transfer, so a
' receiver can tell whether the sender set anything that cycle. SimStart clears per-run state,
' Check reports wiring problems into an OErrorList, and rows go to the Excel logger when logging
' is on.
Imports System.Reflection
Imports LogSubSystem

Namespace SySimFWK
    ''' <summary>
    ''' Base for ports that receive data from output ports. Each publisher driving the port is
    ''' recorded so Check and ListConnections can inspect the wiring, and concrete subclasses decide
    ''' in TransferValue how an incoming value is stored.
    ''' </summary>
    Public MustInherit Class OInputPortBase
        Inherits OPortBase

        ''' <summary>
        ''' Set by TransferValue in subclasses to whether the last transfer actually changed the
        ''' stored value; cleared by SimStart.
        ''' </summary>
        Protected ValueChanged As Boolean
        ''' <summary>
        ''' Assigned only through SetSimDev; Description and GetSimDev read it.
        ''' </summary>
        Protected SimDev As OSimDeviceCore
        ''' <summary>
        ''' Output ports driving this input. AddPublisher refuses Nothing and duplicates, so each
        ''' driver appears once.
        ''' </summary>
        Private Publisher As New List(Of OPortBase)
        '******These things need to be reset each cycle
        Friend MustOverride Function TransferValue(ByVal V As Object, ByVal SC As Integer) As Boolean
        '*****************************

        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal Owner As Object)
            MyBase.New(N, Owner)
            ' Registers the port with its core device as soon as it is constructed.
            Core.SetInPorts(Me)
        End Sub
        Public Overridable Sub Check(ByVal ErrList As OErrorList) 'invoked from LH command
            Dim connum As Integer
            Dim err As OError
            Dim OutPort As OOutputPortBase

            ' Exactly one driver is expected. Zero or several drivers each produce a warning
            ' rather than an error, so OErrorList.HasErrors stays False for these cases.
            connum = Publisher.Count
            If connum = 0 Then
                err = New OError("No driving output ports connected", OError.ELevel.LWarning)
                err.AddErroredPorts(Me)
                ErrList.AddErrors(err)
            ElseIf connum > 1 Then
                err = New OError("Multiple driving output ports connected", OError.ELevel.LWarning)
                err.AddErroredPorts(Me)
                ' The warning lists this input first and then every driving output port.
                For Each p In Publisher
                    OutPort = p
                    err.SetErroredPorts(OutPort)
                Next
                ErrList.AddErrors(err)
            End If
            Return
        End Sub

        Public Overrides Function Description() As String
            Return "Input port '" + GetName() + "' on part '" + SimDev.GetName + "'"
        End Function
        Public Overrides Function GetSimDev() As OSimDeviceCore
            Return SimDev
        End Function

        Public Overrides Sub SimStart()
            ValueChanged = False
        End Sub
        Public Overridable Sub Reset()
            Return
        End Sub
        Public Overrides Function ListConnections() As String
            Dim rts As String = "Connections for port " + FullName() + ControlChars.NewLine
            ' Each publisher is shown with an incoming arrow.
            For Each p As OPortBase In GetPublisher()
                rts += "  <-" + p.FullName() + ControlChars.NewLine
            Next
            Return rts
        End Function
        '*************************************************************************************
        '************************** GETTERS AND SETTERS***************************************
        '*************************************************************************************
        Public Function GetValueChanged() As Boolean
            Return ValueChanged
        End Function
        Public Sub SetSimDev(ByVal P As OSimDeviceCore)
            ' Nothing is ignored, so this setter never clears an existing device.
            If P IsNot Nothing Then SimDev = P
        End Sub
        '*************CompositeObject**************
        Public Function GetPublisher() As List(Of OPortBase)
            Return Publisher
        End Function
        Public Function GetPublisher(ByVal P As Integer) As OPortBase
            Dim rt As OPortBase = Nothing
            ' An out-of-range index is swallowed and yields Nothing instead of throwing.
            Try
                rt = Publisher(P)
            Catch
            End Try
            Return rt
        End Function
        Public Sub AddPublisher(ByVal P As OPortBase)
            ' Ignores Nothing and a port already present, so wiring the same pair twice keeps one
            ' entry and Check sees no false duplicate.
            If P IsNot Nothing Then If Not Publisher.Contains(P) Then Publisher.Add(P)
            Return
        End Sub
        Public Sub SetPublisher(ByVal P As OPortBase)
            AddPublisher(P)
        End Sub
        Public Sub RemovePublisher(ByVal P As OPortBase)
            If P IsNot Nothing Then If Publisher.Contains(P) Then Publisher.Remove(P)
            Return
        End Sub
        '##################################################################################

        '***************QUEUED INTERFACE*******************
        Friend Overridable Sub Latch() 'for port-shipped queued components transferring packets to the internal queues
            ' Hands the messages received since the last latch to the owner's queue when the owner
            ' is an SMQueued. The inbound carrier is then emptied in every case, so no message is
            ' delivered twice.
            Dim qc As SMSupport.SMQueued
            qc = GetPortOwner()
            If qc IsNot Nothing Then
                qc.GetQueue.AddMsgs(GetInBoundMsgCarrier)
            End If
            GetInBoundMsgCarrier.ClearMsgs()
        End Sub
        '##################################################################################

    End Class
    ''' <summary>
    ''' Base for ports that send event messages. SendEvent stamps messages and collects them in the
    ''' outgoing carrier, and DoEventLog, OriginCell and DestinationCell build log rows that
    ''' describe where each message goes.
    ''' </summary>
    Public MustInherit Class OOutputEventPort
        Inherits OPortBase

        ''' <summary>
        ''' Selects the row type for allowed messages in DoEventLog: PrimaryTrigger when True,
        ''' SystemResponse otherwise. Only subclasses can set it.
        ''' </summary>
        Private IsPrimaryTrigger As Boolean = False
        Public Sub New(ByVal N As String, ByVal O As Object)
            MyBase.New(N, O)
        End Sub
        '***************QUEUED INTERFACE*******************'
        Public Sub SendEvent(ByVal Ev As SMSupport.SMEventMessage)
            ' Nothing is ignored. Otherwise the owner of this port is recorded as sender before
            ' the message joins the outgoing carrier, which a later Publish delivers and clears.
            If Ev IsNot Nothing Then
                Ev.SetSender(GetPortOwner())
                GetMsgCarrier.AddMsgs(Ev)
            End If
            Return
        End Sub


        ''' <summary>
        ''' Logs the carrier's messages as seen by one receiving port. With logging on, a message
        ''' the receiver allows gets a row with an origin cell, plus a destination cell when the
        ''' receiver is on another device. A message the receiver rejects gets a single row marked
        ''' as not receivable.
        ''' </summary>
        Protected Sub DoEventLog(ByVal ForPort As OPortBase, Carrier As SMSupport.SMMessageCarrier)
            Dim excelLogger As OExcelLogger = GetSimDev.GetLogger
            If excelLogger.IsLogging Then
                For Each msg As SMSupport.SMMessage In Carrier.GetMsgs
                    If ForPort.IsAllowedInputMessage(msg) Then
                        Dim log As New OLogRow()
                        log.SetRowTime(GetSimDev.GetSimTime())
                        log.SetText(msg.GetMessageName)
                        log.SetEntityId(msg.GetStudioId)
                        log.SetParams(msg)
                        ' IIf evaluates both branches and returns Object; both are enum constants,
                        ' so this only picks the row type.
                        log.SetRowType(IIf(GetIsPrimaryTrigger, ExcelCommon.OExcelBase.ERowType.PrimaryTrigger, ExcelCommon.OExcelBase.ERowType.SystemResponse))
                        excelLogger.OpenRow(log)
                        'Column 1  --> CLOG
                        Dim cell As OLogCell = OriginCell(ForPort)
                        excelLogger.AddCell(cell)
                        'Column 2 --> RLOG: the owning SimDevice of the destination port
                        cell = DestinationCell(ForPort)
                        If cell IsNot Nothing Then excelLogger.AddCell(cell)
                        'Close ROW
                        excelLogger.CloseRow()
                    Else
                        Dim log As New OLogRow
                        log.SetRowTime(GetSimDev.GetSimTime)
                        log.SetText(msg.GetMessageName + ": CANNOT BE RECEIVED")
                        log.SetEntityId(msg.GetStudioId)
                        log.SetParams(msg)
                        log.SetRowType(ExcelCommon.OExcelBase.ERowType.Other)
                        excelLogger.OpenRow(log)
                        'Close ROW
                        excelLogger.CloseRow()
                    End If
                Next
            End If
            'Non permitted messages: add a run time log
            For Each msg As SMSupport.SMMessage In Carrier.GetMsgs
                If Not (ForPort.IsAllowedInputMessage(msg)) Then
                    GetSimDev.GetSimMaster.DoRunTimeLog(msg.GetMessageName() + " cannot be received by port " + ForPort.GetName, OError.ELevel.LError)
                End If
            Next
            Return
        End Sub

        ''' <summary>
        ''' Describes this sending port as the first log column. The direction is Internal when
        ''' sender and receiver belong to the same device object, compared by reference, and Send
        ''' otherwise.
        ''' </summary>
        Protected Function OriginCell(ByVal ForPort As OPortBase) As OLogCell
            Dim cell As New OLogCell()
            cell.SetPortId(GetStudioId())
            cell.SetColumnEntityId(GetSimDev.GetStudioId())
            cell.SetPortText(GetName())
            If ForPort.GetSimDev Is GetSimDev() Then
                cell.SetDirection(OLogCell.EDirection.Internal)
            Else
                cell.SetDirection(OLogCell.EDirection.Send)
            End If
            Return cell
        End Function

        ''' <summary>
        ''' Returns Nothing when the receiver is on the same device, because the origin cell already
        ''' marks that case Internal; callers add the cell only when it exists.
        ''' </summary>
        Protected Function DestinationCell(ByVal ForPort As OPortBase) As OLogCell
            Dim cell As OLogCell = Nothing
            If ForPort.GetSimDev IsNot GetSimDev() Then
                cell = New OLogCell
                cell.SetPortId(ForPort.GetStudioId)
                cell.SetColumnEntityId(ForPort.GetSimDev.GetStudioId)
                cell.SetPortText(ForPort.GetName)
                cell.SetDirection(OLogCell.EDirection.Receive)
            End If
            Return cell
        End Function


        '*************************************************************************************
        '************************** GETTERS AND SETTERS***************************************
        '*************************************************************************************
        Public Function GetIsPrimaryTrigger() As Boolean
            Return IsPrimaryTrigger
        End Function
        Protected Sub SetIsPrimaryTrigger(ByVal P As Boolean)
            IsPrimaryTrigger = P
            Return
        End Sub


    End Class
    ''' <summary>
    ''' Typed input port holding the last transferred value. At construction TData is probed by
    ''' reflection for optional copy, decrement, reset and mask methods and a parameterless
    ''' constructor. Each operation does nothing, or falls back, when its method is absent.
    ''' </summary>
    Public Class OInputPort(Of TData)
        Inherits OInputPortBase
        '******This part needs to be reset at each cycle
        Protected Value As TData                 'data to be transferred from an output port
        ''' <summary>
        ''' Snapshot of Value taken by Latch, and the object that Decrement, Reset and Mask act on.
        ''' </summary>
        Protected LatchedValue As TData
        ''' <summary>
        ''' True from SimStart until a latch first sees a nonzero set count; HasValue relies on it.
        ''' </summary>
        Protected ValueNeverSet As Boolean
        ''' <summary>
        ''' Set count received with the last transfer, meaning how many times the publisher set its
        ''' value before publishing.
        ''' </summary>
        Protected SetCount As Integer
        ''' <summary>
        ''' SetCount as of the last Latch; HasNewValue is True when it is above zero.
        ''' </summary>
        Protected LatchedSetCount As Integer
        ''' <summary>
        ''' One-shot override returned by the next GetLatchedValue call, together with
        ''' HasForcedValue.
        ''' </summary>
        Protected ForcedValue As TData
        Protected HasForcedValue As Boolean
        '*********stuff needed to move transferred data************
        Private CopyMethod As MethodInfo
        Private DecrementMethod As MethodInfo
        Private ResetMethod As MethodInfo
        Private MaskMethod As MethodInfo
        Private NewCTor As ConstructorInfo

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal Owner As Object)
            MyBase.New(N, Core, Owner)

            ' Prefers a public copy method of TData that takes an Object. When none exists, it
            ' falls back to the copy method declared on an ICopyable interface that TData
            ' implements, looked up by the interface's name.
            CopyMethod = GetType(TData).GetMethod(CopyObjectMethodName, {GetType(Object)})
            If CopyMethod Is Nothing Then
                Dim copyIntf = GetType(TData).GetInterface(GetType(ICopyable).Name)
                If copyIntf IsNot Nothing Then
                    CopyMethod = copyIntf.GetMethod(CopyMethodName, BindingFlags.Instance Or BindingFlags.Public)
                End If
            End If
            ' Each lookup asks for an exact parameter list, so a method with the same name but
            ' other parameters is not found and the matching operation becomes a no-op.
            DecrementMethod = GetType(TData).GetMethod(DecrementMethodName, {})
            ResetMethod = GetType(TData).GetMethod(ResetMethodName, {})
            MaskMethod = GetType(TData).GetMethod(MaskMethodName, {GetType(Boolean)})
            ' Nothing when TData has no public parameterless constructor; NewData then returns the
            ' default of TData.
            NewCTor = GetType(TData).GetConstructor({})
        End Sub

        Public Function GetLatchedValue() As TData
            ' Precedence is forced value, then latched value, then a fresh instance. The forced
            ' value is consumed on read, so a second call returns the latched value again.
            If HasForcedValue Then
                HasForcedValue = False
                Return ForcedValue
            ElseIf LatchedValue IsNot Nothing Then
                Return LatchedValue
            Else
                Return NewData()
            End If
        End Function
        '##################################################################################

        '***************QUEUED INTERFACE*******************
        Friend Overrides Sub Latch() 'for port-shipped queued components transferring packets to the internal queues
            ' Base Latch moves the inbound messages first. The value and its set count are then
            ' snapshotted together, so HasNewValue and GetLatchedValue describe the same transfer.
            MyBase.Latch()
            LatchedValue = Value
            LatchedSetCount = SetCount
            ' ValueNeverSet only goes from True to False here; a later cycle with no set does not
            ' restore it before SimStart.
            If HasNewValue() Then ValueNeverSet = False
        End Sub
        '##################################################################################
        Public Overrides Function GetDataType() As System.Type
            Return GetType(TData)
        End Function
        ''' <summary>
        ''' Called by the publishing port once per publication. The stored object is created on
        ''' first use. With a copy method the incoming value is copied into it and the method's
        ''' return is the change flag; otherwise the stored value is replaced only when the
        ''' late-bound &lt;&gt; reports a difference.
        ''' </summary>
        Friend Overrides Function TransferValue(ByVal V As Object, ByVal SC As Integer) As Boolean
            Dim changed = False
            If Value Is Nothing Then
                Value = NewData()
            End If
            If CopyMethod IsNot Nothing Then
                changed = CopyMethod.Invoke(Value, {V})
            ElseIf Value <> V Then
                Value = V
                changed = True
            End If
            ValueChanged = changed
            ' The sender's count is stored even when nothing changed. For example, a publisher
            ' that called SetValue twice passes 2, the next Latch makes LatchedSetCount 2 and
            ' HasNewValue True. A cycle with no SetValue passes 0, and HasNewValue turns False
            ' after the following Latch.
            SetCount = SC
            Return changed
        End Function
        Public Function HasValue() As Boolean
            Dim rt As Boolean
            ' Value types cannot be Nothing, so only the never-set flag decides; reference types
            ' also need a stored object. This reads Value, not the latched snapshot.
            If GetType(TData).IsValueType Then
                rt = Not ValueNeverSet
            Else
                rt = (Value IsNot Nothing) And Not ValueNeverSet
            End If
            Return rt
        End Function
        Protected Function NewData() As TData
            Dim rt As TData
            If NewCTor IsNot Nothing Then
                rt = NewCTor.Invoke({})
            End If
            Return rt
        End Function

        Public Overrides Sub SimStart()
            MyBase.SimStart()
            ' Clears the value, the snapshot and the counts before a run, so nothing from a
            ' previous run is reported as new.
            Value = Nothing
            SetCount = 0
            LatchedValue = Nothing
            LatchedSetCount = 0
            ValueNeverSet = True
        End Sub
        Public Function HasNewValue() As Boolean
            Return LatchedSetCount > 0
        End Function
        Public Function Decrement() As Boolean
            ' Returns the reflected method's result, or False when TData has no such method or
            ' nothing has been latched yet.
            Dim done As Boolean = False
            If DecrementMethod IsNot Nothing AndAlso LatchedValue IsNot Nothing Then
                done = DecrementMethod.Invoke(LatchedValue, {})
            End If
            Return done
        End Function
        Public Overrides Sub Reset()
            ' Acts on the latched snapshot, not on Value, and only when TData has a parameterless
            ' reset method.
            If ResetMethod IsNot Nothing AndAlso LatchedValue IsNot Nothing Then
                ResetMethod.Invoke(LatchedValue, {})
            End If
        End Sub
        Public Overridable Sub Mask(ByVal What As Boolean)
            ' Passes the flag to the reflected mask method of the latched snapshot; a no-op
            ' without that method or snapshot.
            If MaskMethod IsNot Nothing AndAlso LatchedValue IsNot Nothing Then
                MaskMethod.Invoke(LatchedValue, {What})
            End If
        End Sub
        Public Sub ForceValue(ByVal V As TData)
            ' The forced value wins over the latched one only for the next GetLatchedValue call.
            ForcedValue = V
            HasForcedValue = True
        End Sub
    End Class
    ''' <summary>
    ''' Typed output port. SetValue accumulates the value and a count of sets during a cycle;
    ''' Publish sends the value, or a forced one, with that count to every subscriber and then
    ''' zeroes the count.
    ''' </summary>
    Public Class OOutputPort(Of TData)
        Inherits OOutputPortBase
        '******This part needs to be reset at each cycle
        Private Value As TData
        ''' <summary>
        ''' Number of SetValue calls since the last Publish; subscribers receive it as their set
        ''' count.
        ''' </summary>
        Private SetCount As Integer
        '********************************************************

        '**************To screen value before it goes out*********
        Private CopyMethod As Reflection.MethodInfo
        Private ResetMethod As Reflection.MethodInfo
        Private ForcedValue As TData
        Private HasForcedValue As Boolean
        '********************************************************
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal Owner As Object)
            MyBase.New(N, Core, Owner)

            ' Same copy-method lookup as OInputPort; the sending side needs no decrement or mask
            ' support.
            CopyMethod = GetType(TData).GetMethod(CopyObjectMethodName, {GetType(Object)})
            If CopyMethod Is Nothing Then
                Dim copyIntf = GetType(TData).GetInterface(GetType(ICopyable).Name)
                If copyIntf IsNot Nothing Then
                    CopyMethod = copyIntf.GetMethod(CopyMethodName, BindingFlags.Instance Or BindingFlags.Public)
                End If
            End If
            ResetMethod = GetType(TData).GetMethod(ResetMethodName, {})

        End Sub
        '##################################################################################


        Friend Overrides Sub Publish() 'invoked after publication
            ' The base publication runs before the value transfer.
            MyBase.Publish()
            '***************QUEUED INTERFACE*******************
            Dim v As TData = IIf(HasForcedValue, ForcedValue, Value)
            For Each sub1 As OInputPortBase In Subscribers
                ' Only subscribers that report a real change get a log row, so republishing an
                ' unchanged value adds nothing to the log.
                If sub1.TransferValue(v, SetCount) Then
                    'The aim of the DoLog is just to have the value assignment in the log 
                    DoLog(sub1, v)
                End If
            Next
            ' A forced value lasts one publication. The count restarts at zero, so the next cycle
            ' reports 0 unless SetValue is called again.
            HasForcedValue = False
            SetCount = 0
        End Sub
        Public Overrides Function GetDataType() As System.Type
            Return GetType(TData)
        End Function
        Public Overrides Sub SimStart()
            MyBase.SimStart()
            Value = Nothing
            SetCount = 0
        End Sub
        Public Sub SetValue(ByVal D As TData)
            ' The first value is stored as given. Later values are copied into that same object
            ' when a copy method exists and replace it otherwise. Every call adds one to the set
            ' count, even when the value did not change.
            If Value Is Nothing Then
                Value = D
            ElseIf CopyMethod IsNot Nothing Then
                CopyMethod.Invoke(Value, {D})
            Else
                Value = D
            End If
            SetCount += 1
        End Sub
        Public Overrides Sub Reset()
            If ResetMethod IsNot Nothing AndAlso Value IsNot Nothing Then
                ResetMethod.Invoke(Value, {})
            End If
        End Sub
        Public Function GetOutputValue() As TData
            ' Does not consume the forced value; only Publish clears it.
            If HasForcedValue Then
                Return ForcedValue
            Else
                Return Value
            End If
        End Function
        Public Sub ForceValue(ByVal V As TData)
            ForcedValue = V
            HasForcedValue = True
        End Sub
        Private Sub DoLog(ByVal ForPort As OPortBase, ByVal Datum As TData)
            ' Writes one SystemFlow row per changed subscriber, with the value as parameters, an
            ' origin column for this port and a destination column only when the subscriber is on
            ' another device.
            Dim excelLogger As OExcelLogger = SimDev.GetLogger
            If excelLogger.IsLogging Then
                Dim log As New OLogRow()

                log.SetRowTime(SimDev.GetSimTime())
                log.SetText(GetName())
                log.SetRowType(ExcelCommon.OExcelBase.ERowType.SystemFlow)
                log.SetParams(Datum)
                excelLogger.OpenRow(log)

                'Column 1  --> Outport
                Dim cell As OLogCell = OriginCell(ForPort)
                excelLogger.AddCell(cell)

                'Column 2 -->  Destination
                cell = DestinationCell(ForPort)
                If cell IsNot Nothing Then excelLogger.AddCell(cell)
                'Close ROW
                excelLogger.CloseRow()
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Bidirectional typed port for flow specifications. Received values are kept per sender in
    ''' Value and snapshotted into LatchedValue by Latch, while the device's own outgoing value is
    ''' UserValue. Publish merges outgoing and received flows according to conjugation and pushes
    ''' the result to peers and subscribers.
    ''' </summary>
    Public Class OInputOutputPort(Of TData As {IFlowSpecification, New})
        Inherits OInputOutputPortBase
        '******This part needs to be reset at each cycle
        Protected Value As OPortValueSet(Of TData)
        ''' <summary>
        ''' Snapshot of Value taken by Latch; GetLatchedValue and GetLatchedValues read only this.
        ''' </summary>
        Protected LatchedValue As OPortValueSet(Of TData)
        ''' <summary>
        ''' Value set by this side through SetValue; sent on Publish and returned by GetOutputValue.
        ''' </summary>
        Protected UserValue As TData
        Private LatchedSetCount As Integer
        ''' <summary>
        ''' SetValue calls since the last Publish, sent as the set count.
        ''' </summary>
        Private OutputSetCount As Integer
        ''' <summary>
        ''' Set count received with the last TransferValue; moved into LatchedSetCount at Latch.
        ''' </summary>
        Private TransferredSetCount As Integer
        '*************************************************
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal Owner As Object)
            MyBase.New(N, Core, Owner)
            Value = New OPortValueSet(Of TData)
            LatchedValue = New OPortValueSet(Of TData)
        End Sub
        Public Function GetLatchedValue() As TData
            ' Returns the first sender's entry, or a new empty TData when nothing has been
            ' received, so callers never get Nothing.
            Dim rt As TData = LatchedValue.GetFirst
            If rt Is Nothing Then
                rt = New TData
            End If
            Return rt
        End Function
        Public Function GetLatchedValues() As List(Of TData)
            Return LatchedValue.MakeList
        End Function
        '##################################################################################

        '***************QUEUED INTERFACE*******************
        Friend Overrides Sub Latch() 'for port-shipped queued components transferring packets to the internal queues
            MyBase.Latch()
            ' Copies the whole per-sender set, so each sender's flow survives into the snapshot.
            LatchedValue.CopyFrom(Value)
            LatchedSetCount = TransferredSetCount
        End Sub
        '##################################################################################
        Public Overrides Function GetDataType() As System.Type
            Return GetType(TData)
        End Function
        Public Sub SetValue(ByVal V As TData)
            ' Only the latest value is kept, but every call is counted.
            UserValue = V
            OutputSetCount += 1
        End Sub
        Public Function HasValue() As Boolean
            ' Reads the live set, not the snapshot, so it can be True before Latch runs.
            Return (Value.GetFirst IsNot Nothing)
        End Function
        Friend Overrides Sub Publish() 'invoked after publisher so that the receiving port can transfer the data
            MyBase.Publish()
            'Publish the message: the peer port transfer the value and return a flag signaling the flag has "really" changed
            Dim data As New TData
            ' With exactly one peer, the direction selected by Not GetConjugated() comes from
            ' UserValue and the direction selected by GetConjugated() echoes what that peer last
            ' sent. For a non-conjugated port, the True part comes from UserValue and the False
            ' part from the peer. With no peer or several peers, both directions come from
            ' UserValue.
            If Peers.Count = 1 Then
                'Since peers is verified implicitly to have just one port enables to use either the Conjugated or not to select the value
                data.AssignFlow(UserValue, Not GetConjugated())
                data.AssignFlow(Value.GetFirst, GetConjugated())
            Else
                data.AssignFlow(UserValue, Not GetConjugated())
                data.AssignFlow(UserValue, GetConjugated())
            End If
            For Each P As OInputOutputPortBase In Peers
                ' Peers get Me as sender, so each stores the data in its slot for this port; every
                ' real change is logged.
                If P.TransferValue(data, OutputSetCount, Me) Then DoLog(P, data)
            Next
            For Each P As OInputPortBase In Subscribers
                ' Subscribers are plain input ports and receive the same data and count.
                If P.TransferValue(data, OutputSetCount) Then DoLog(P, data)
            Next
            ' The count restarts, so the next publication reports 0 unless SetValue runs again.
            OutputSetCount = 0
        End Sub
        ''' <summary>
        ''' Stores incoming data in the slot for its sender, creating the slot on first contact, and
        ''' applies both flow directions. The change flag is True if either assignment reports a
        ''' change, and the set count is kept either way.
        ''' </summary>
        Friend Overrides Function TransferValue(ByVal V As Object, ByVal SC As Integer, ByVal Sender As OPortBase) As Boolean
            Dim changed As Boolean = False
            Dim TargetData As TData = Value.GetCreateFor(Sender)
            '*********************************************************************************************************************
            ' the use of the conjugated property enables:
            '   - reuse of Activity for Subsystems
            '   - dynamic binding
            '   If Conjugated all the changed values of offered interfaces in the received data are copied to the transferred
            '   data. If not conjugated all the changed
            ' values of NON-offered interfaces are copied to the transferred data
            '*********************************************************************************************************************
            'IF CONJUGATED: enable the transfer of offered interfaces values
            If TargetData.AssignFlow(V, GetConjugated()) Then changed = True
            'IF NON CONJUGATED: transfer the NON offered interface values
            If TargetData.AssignFlow(V, Not GetConjugated()) Then changed = True

            ValueChanged = changed
            TransferredSetCount = SC
            Return changed
        End Function

        Public Overrides Sub SimStart()
            MyBase.SimStart()
            ' Clears all per-sender entries, the outgoing value and every count, so a new run
            ' starts with nothing received or pending.
            Value.Clear()
            LatchedValue.Clear()
            UserValue = Nothing
            TransferredSetCount = 0
            OutputSetCount = 0
            LatchedSetCount = 0
        End Sub
        Public Function HasNewValue() As Boolean
            Return LatchedSetCount > 0
        End Function
        Public Function GetOutputValue() As TData
            Return UserValue
        End Function
        Public Sub ForceValue(ByVal V As TData)
        End Sub
        Private Sub DoLog(ByVal ForPort As OPortBase, ByVal Datum As TData)
            Dim excelLogger As OExcelLogger = SimDev.GetLogger
            If excelLogger.IsLogging Then
                Dim log As New OLogRow()
                log.SetRowTime(SimDev.GetSimTime())
                log.SetText(GetName)
                log.SetRowType(ExcelCommon.OExcelBase.ERowType.SystemFlow)
                log.SetParams(Datum)
                excelLogger.OpenRow(log)

                'Column 1  --> Outport
                Dim cell As OLogCell = OriginCell(ForPort)
                excelLogger.AddCell(cell)

                'Column 2 -->  Destination
                cell = DestinationCell(ForPort)
                If cell IsNot Nothing Then excelLogger.AddCell(cell)
                'Close ROW
                excelLogger.CloseRow()
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Adds no behaviour of its own to OInputOutputPort; only its type differs.
    ''' </summary>
    Public Class OInputOutputDataAndMessagePort(Of TData As {IFlowSpecification, New})
        Inherits OInputOutputPort(Of TData)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal Owner As Object)
            MyBase.New(N, Core, Owner)
        End Sub

    End Class

    ''' <summary>
    ''' Bidirectional port for message carriers. Incoming carriers are appended message by message
    ''' to this port's own outgoing carrier.
    ''' </summary>
    Public MustInherit Class OInputOutputStandardPort
        Inherits OInputOutputPortBase

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal Owner As Object)
            MyBase.New(N, Core, Owner)
        End Sub

        Public Overrides Function GetDataType() As System.Type
            Return GetType(SMSupport.SMMessageCarrier)
        End Function
        Friend Overrides Function TransferValue(ByVal V As Object, ByVal SC As Integer, ByVal Sender As OPortBase) As Boolean
            ' V is converted to a message carrier and each of its messages appended. True is
            ' returned every time, so a caller that logs on change always logs this transfer.
            Dim carrier As SMSupport.SMMessageCarrier = V
            For Each m As SMSupport.SMMessage In carrier.GetMsgs
                GetMsgCarrier.AddMsgs(m)
            Next
            Return True
        End Function

    End Class
    ''' <summary>
    ''' Input port for message carriers, using the same append-and-report-True transfer into this
    ''' port's message carrier.
    ''' </summary>
    Public MustInherit Class OInputStandardPort
        Inherits OInputPortBase

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal Owner As Object)
            MyBase.New(N, Core, Owner)
        End Sub


        Friend Overrides Function TransferValue(ByVal V As Object, ByVal SC As Integer) As Boolean
            Dim carrier As SMSupport.SMMessageCarrier = V
            For Each m As SMSupport.SMMessage In carrier.GetMsgs
                GetMsgCarrier.AddMsgs(m)
            Next
            Return True
        End Function
        Public Overrides Function GetDataType() As System.Type
            Return GetType(SMSupport.SMMessageCarrier)
        End Function
    End Class
    ''' <summary>
    ''' Common base for bidirectional ports. It keeps peer links and conjugation flags, checks the
    ''' wiring, publishes outgoing event messages to peers and subscribers, and latches incoming
    ''' messages into the owner's queue.
    ''' </summary>
    Public MustInherit Class OInputOutputPortBase
        Inherits OOutputEventPort

        ''' <summary>
        ''' Conjugation is checked only when both ports of a pair have this set.
        ''' </summary>
        Private NeedsConjugatedCheck As Boolean = False
        ''' <summary>
        ''' Passed to AssignFlow in the typed subclass to decide which flow direction is taken from
        ''' which source.
        ''' </summary>
        Private Conjugated As Boolean = False
        '********************Need to be reset each cycle
        Protected ValueChanged As Boolean
        Protected SimDev As OSimDeviceCore
        ''' <summary>
        ''' Other bidirectional ports linked to this one; AddPeers refuses Nothing and duplicates.
        ''' </summary>
        Protected Peers As List(Of OInputOutputPortBase) = New List(Of OInputOutputPortBase)
        Friend MustOverride Function TransferValue(ByVal V As Object, ByVal SC As Integer, ByVal Sender As OPortBase) As Boolean
        '****************************************************
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal Owner As Object)
            MyBase.New(N, Owner)
            Core.SetInOutPorts(Me)
        End Sub

        Public Overridable Sub Check(ByVal ErrList As OErrorList) 'invoked from LH
            Dim connum As Integer
            Dim err As OError

            ' Having no peer is only a warning. A pair where both ports request the conjugation
            ' check and neither is conjugated is reported, while both being conjugated is
            ' accepted. Port types are then checked against every peer and every subscriber.
            connum = Peers.Count
            If connum = 0 Then
                err = New OError("No other I/O port connected", OError.ELevel.LWarning)
                err.AddErroredPorts(Me)
                ErrList.AddErrors(err)
            End If
            For Each p As OInputOutputPortBase In Peers
                If (GetNeedsConjugatedCheck() And p.GetNeedsConjugatedCheck()) Then
                    If (Not Conjugated) And (Not p.Conjugated) Then
                        err = New OError()
                        err.SetErroredPorts(Me)
                        err.SetErroredPorts(p)
                        err.Reason = "Input/output ports connected together: one should be conjugated (none is)"
                        ErrList.AddErrors(err)
                    ElseIf Conjugated And p.Conjugated Then
                        'Actually not an error: more than one conjugated in the connection is not verified
                    End If
                End If
            Next
            For Each p As OInputOutputPortBase In Peers
                CheckPortTypes(p, Me, ErrList)
            Next
            For Each p As OInputPortBase In Subscribers
                CheckPortTypes(p, Me, ErrList)
            Next
            Return
        End Sub
        Public Overrides Function Description() As String
            Return "Input/Output port '" + GetName() + "' on part '" + SimDev.GetName + "'"
        End Function
        Public Sub UnBind()
            'Remove links from the event ports
            For Each sub1 As OInputPortBase In Subscribers
                sub1.RemovePublisher(Me)
            Next
            'remove links to peers
            Subscribers.Clear()
            Peers.Clear()
        End Sub
        Public Overrides Function GetSimDev() As OSimDeviceCore
            Return SimDev
        End Function
        Friend Overridable Sub Publish() 'invoked after publication
            ' Each peer and subscriber is logged and then given the same outgoing carrier. The
            ' carrier is cleared only after all receivers have been served, so every receiver sees
            ' the full set of messages and none is sent again next cycle.
            For Each i In Peers
                DoEventLog(i, GetMsgCarrier)
                i.TransferEvents(GetMsgCarrier())
            Next
            For Each sub1 In Subscribers
                DoEventLog(sub1, GetMsgCarrier)
                sub1.TransferEvents(GetMsgCarrier)
            Next
            GetMsgCarrier.ClearMsgs()
        End Sub

        Public Overrides Sub SimStart()
            ValueChanged = False
        End Sub
        Public Overrides Function ListConnections() As String
            Dim rts As String = "Connections for port " + FullName() + ControlChars.NewLine
            For Each p As OPortBase In GetSubscribers()
                rts += "  ->" + p.FullName() + ControlChars.NewLine
            Next
            For Each p As OPortBase In GetPeers
                rts += " <->" + p.FullName() + ControlChars.NewLine
            Next
            Return rts
        End Function
        Public Overrides Function GetConnectedOwnerList() As List(Of Object)
            Dim OO As Object
            Dim rt As New List(Of Object)

            ' Only the owners of peers are listed, skipping peers without one; subscribers are not
            ' included.
            For Each p In GetPeers()
                OO = p.GetPortOwner
                If OO IsNot Nothing Then rt.Add(OO)
            Next
            Return rt
        End Function
        Public Function GetNeedsConjugatedCheck() As Boolean
            Return NeedsConjugatedCheck
        End Function
        Protected Sub SetNeedsConjugatedCheck(ByVal P As Boolean)
            NeedsConjugatedCheck = P
        End Sub
        Public Function GetConjugated() As Boolean
            Return Conjugated
        End Function
        Protected Sub SetConjugated(ByVal P As Boolean)
            Conjugated = P
        End Sub
        Public Function GetValueChanged() As Boolean
            Return ValueChanged
        End Function
        Public Sub SetSimDev(ByVal P As OSimDeviceCore)
            If P IsNot Nothing Then SimDev = P
        End Sub
        '*************CompositeObject**************
        Public Function GetPeers() As List(Of OInputOutputPortBase)
            Return Peers
        End Function
        Public Function GetPeers(ByVal P As Integer) As OInputOutputPortBase
            Dim rt As OInputOutputPortBase = Nothing
            Try
                ' An out-of-range index yields Nothing instead of throwing.
                rt = Peers(P)
            Catch
                'Do nothing: impeding exceptions
            End Try
            Return rt
        End Function
        Protected Sub AddPeers(ByVal P As OInputOutputPortBase)
            If P IsNot Nothing Then
                If Not Peers.Contains(P) Then
                    Peers.Add(P)
                End If
            End If
            Return
        End Sub
        Public Sub SetPeers(ByVal P As OInputOutputPortBase)
            AddPeers(P)
        End Sub

        '***************QUEUED INTERFACE*******************
        'Queued interface
        'Transfers
        Friend Overridable Sub Latch() 'for port-shipped queued components transferring packets to the internal queues
            Dim q As SMSupport.SMQueued

            ' Same hand-off as OInputPortBase.Latch: the inbound messages go to an SMQueued
            ' owner's queue, and the inbound carrier is cleared in every case.
            q = GetPortOwner()
            If q IsNot Nothing Then
                q.GetQueue.AddMsgs(GetInBoundMsgCarrier)
            End If
            GetInBoundMsgCarrier.ClearMsgs()
        End Sub
        '##################################################################################


    End Class

End Namespace

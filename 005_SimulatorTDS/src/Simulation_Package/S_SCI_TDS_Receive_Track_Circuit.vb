' Receives track-circuit occupancy reports and republishes them as text and boolean values on
' output ports, plus a pulse output. Reports reach the class through its queue: SMQueueStep runs
' the initial completion loop once, then dispatches every queued message. DispatchOne passes each
' message to RtsMsg_TVPS_Occupancy_Status, which takes the RtsBusy semaphore and calls the
' state-specific handler to write the outputs. SMQueueStep then records the time and runs
' RunChangeEvents. RunChangeEvents clears the OperatedStates record shared with SenseTrigger and
' the exit handler, and drains the input port.
Option Explicit On
Imports System
Imports SyITF
Imports SySimFWK
Imports SystemTrace
Imports SMSupport
Imports TimingSet
Imports Ops
Imports Objects
Imports SimSupport

Namespace Simulation_Package


Partial Public Class S_SCI_TDS_Receive_Track_Circuit
    Inherits SMSupport.SMQueued
    'Scalar variable declarations

    Public Enum RtsS_SCI_TDS_Receive_Track_Circuit_States

        ''' <summary>
        ''' This is the only working state, and the message handler acts only while the machine is
        ''' in it.
        ''' </summary>
        RtsS_SCI_TDS_Receive_Track_Circuit_States_REPOPRTING_OCCUPANCY_STATUS

        'No active state
        RtsS_SCI_TDS_Receive_Track_Circuit_States_NotIn_S_SCI_TDS_Receive_Track_Circuit
    End Enum
    ''' <summary>
    ''' Holds the active state, and the message handler tests it before reacting.
    ''' </summary>
    Private RtsCurrent_S_SCI_TDS_Receive_Track_Circuit As S_SCI_TDS_Receive_Track_Circuit.RtsS_SCI_TDS_Receive_Track_Circuit_States
    ''' <summary>
    ''' Semaphore held for the whole handling of one incoming message, including the completion loop
    ''' that follows it.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore
    Private Const TickDivider As Single = 0.05
    Private CurrentTime As Time
    ''' <summary>
    ''' Holds state identifiers, each ending in "|", for states already operated in the current
    ''' change-event round. The exit handler adds to it, SenseTrigger reads it and RunChangeEvents
    ''' empties it.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' Stays False until the first SMQueueStep has run the initial completion loop, so that loop
    ''' runs once only.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Set by DispatchOne from the message being dispatched, before the handler is called.
    ''' </summary>
    Protected Sender As Object

    Private TheQueue As New S_SCI_TDS_Receive_Track_CircuitSMQueue


    ' Class gate communication variables
    Private WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' The only input port, decremented and masked in the RunChangeEvents loop.
    ''' </summary>
    Protected P51in As OInputPort(Of SCI_TDS_Track_Circuits)
    ''' <summary>
    ''' Each handled report writes this as False, whatever ability value the report carries.
    ''' </summary>
    Protected d66out_Ability_To_Be_Forced_To_Clear As OOutputPort(Of Boolean)
    Protected d66out_TVPS_Occupancy_Status As OOutputPort(Of String)
    Protected d66out_POM_Status As OOutputPort(Of String)
    Protected d66out_Disturbance_Status As OOutputPort(Of String)

    ''' <summary>
    ''' Set True on every handled report, whichever branch matched.
    ''' </summary>
    Protected t66out_TVPS_Occupancy_Status As OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)


    'Initiate Message In handler
    Public Sub RtsMsg_TVPS_Occupancy_Status(ReportedOccupancyStatus As OccupancyStatus, ReportedAbilityToBeForcedToClear As AbilityToBeForcedToClear, ReportedPOM_Status As POM_Status, FillingLevel As Integer, ReportedDisturbanceStatus As DisturbanceStatus, ReportedChangeTrigger As ChangeTrigger)
        Dim RetValue As Boolean = False
        ' The lock makes the handler and the completion loop one unit with respect to RtsBusy.
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsMsg_TVPS_Occupancy_Status_In_S_SCI_TDS_Receive_Track_Circuit(RetValue, ReportedOccupancyStatus, ReportedAbilityToBeForcedToClear, ReportedPOM_Status, FillingLevel, ReportedDisturbanceStatus, ReportedChangeTrigger)
        ' Forced to True whatever the handler returned, so RtsRunToCompletion runs at least once
        ' and repeats until it reports False.
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Reacts only in REPOPRTING_OCCUPANCY_STATUS, and the outputs depend only on the reported
    ''' occupancy and POM status. Nine branches cover Disturbed, Occupied and Vacant, each with POM
    ''' NotApplicable, NOK or OK. The conditions exclude each other, so at most one matches, and it
    ''' exits straight after writing. For example, Occupied with OK writes "TVPS is in state
    ''' occupied", "OK" and "Not Applicable" for disturbance. Only the Disturbed branches report
    ''' "Technical" disturbance.
    ''' </summary>
    Private Sub RtsMsg_TVPS_Occupancy_Status_In_S_SCI_TDS_Receive_Track_Circuit(ByRef RetValue As Boolean, ReportedOccupancyStatus As OccupancyStatus, ReportedAbilityToBeForcedToClear As AbilityToBeForcedToClear, ReportedPOM_Status As POM_Status, FillingLevel As Integer, ReportedDisturbanceStatus As DisturbanceStatus, ReportedChangeTrigger As ChangeTrigger)
        'Receive message TVPS_Occupancy_Status in state REPOPRTING_OCCUPANCY_STATUS
        If RtsCurrent_S_SCI_TDS_Receive_Track_Circuit = RtsS_SCI_TDS_Receive_Track_Circuit_States.RtsS_SCI_TDS_Receive_Track_Circuit_States_REPOPRTING_OCCUPANCY_STATUS Then
            If ((ReportedOccupancyStatus = OccupancyStatus.Disturbed) And (ReportedPOM_Status = POM_Status.NotApplicable)) Then
                ' Tells the simulation framework that this transition fired, passing the
                ' transition's identifier.
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Transition, "61c4872c-0266-449b-be73-0ae6efc3449f", 0, SimPrimitives.NullString)
                d66out_Ability_To_Be_Forced_To_Clear.SetValue( False )
                d66out_TVPS_Occupancy_Status.SetValue( "TVPS is in state disturbed" )
                d66out_POM_Status.SetValue( "Not Applicable" )
                d66out_Disturbance_Status.SetValue( "Technical" )
                ' Each branch pulses this port after setting the other outputs, so every value is
                ' in place when the pulse is seen.
                t66out_TVPS_Occupancy_Status.SetValue( True )
                RetValue = True
                Exit Sub
            End If
            If ((ReportedOccupancyStatus = OccupancyStatus.Occupied) And (ReportedPOM_Status = POM_Status.NotApplicable)) Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Transition, "72d2e125-f535-4f08-9794-ac5d75f2e334", 0, SimPrimitives.NullString)
                d66out_Ability_To_Be_Forced_To_Clear.SetValue( False )
                d66out_TVPS_Occupancy_Status.SetValue( "TVPS is in state occupied" )
                d66out_POM_Status.SetValue( "Not Applicable" )
                d66out_Disturbance_Status.SetValue( "Not Applicable" )
                t66out_TVPS_Occupancy_Status.SetValue( True )
                RetValue = True
                Exit Sub
            End If
            If ((ReportedOccupancyStatus = OccupancyStatus.Vacant) And (ReportedPOM_Status = POM_Status.NotApplicable)) Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Transition, "d5488f25-ef60-49c1-9da6-6167b71d21e5", 0, SimPrimitives.NullString)
                d66out_Ability_To_Be_Forced_To_Clear.SetValue( False )
                d66out_TVPS_Occupancy_Status.SetValue( "TVPS is in state vacant" )
                d66out_POM_Status.SetValue( "Not Applicable" )
                d66out_Disturbance_Status.SetValue( "Not Applicable" )
                t66out_TVPS_Occupancy_Status.SetValue( True )
                RetValue = True
                Exit Sub
            End If
            If ((ReportedOccupancyStatus = OccupancyStatus.Disturbed) And (ReportedPOM_Status = POM_Status.NOK)) Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Transition, "e7d74e22-28fb-49c0-8586-5cd0608187f8", 0, SimPrimitives.NullString)
                d66out_Ability_To_Be_Forced_To_Clear.SetValue( False )
                d66out_TVPS_Occupancy_Status.SetValue( "TVPS is in state disturbed" )
                d66out_POM_Status.SetValue( "NOK" )
                d66out_Disturbance_Status.SetValue( "Technical" )
                t66out_TVPS_Occupancy_Status.SetValue( True )
                RetValue = True
                Exit Sub
            End If
            If ((ReportedOccupancyStatus = OccupancyStatus.Disturbed) And (ReportedPOM_Status = POM_Status.OK)) Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Transition, "009e6e53-5e7b-4cb4-ab7b-9598b73e79ec", 0, SimPrimitives.NullString)
                d66out_Ability_To_Be_Forced_To_Clear.SetValue( False )
                d66out_TVPS_Occupancy_Status.SetValue( "TVPS is in state disturbed" )
                d66out_POM_Status.SetValue( "OK" )
                d66out_Disturbance_Status.SetValue( "Technical" )
                t66out_TVPS_Occupancy_Status.SetValue( True )
                RetValue = True
                Exit Sub
            End If
            If ((ReportedOccupancyStatus = OccupancyStatus.Occupied) And (ReportedPOM_Status = POM_Status.NOK)) Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Transition, "0be2b31f-4ad5-4ffc-9709-94b653648940", 0, SimPrimitives.NullString)
                d66out_Ability_To_Be_Forced_To_Clear.SetValue( False )
                d66out_TVPS_Occupancy_Status.SetValue( "TVPS is in state occupied" )
                d66out_POM_Status.SetValue( "NOK" )
                d66out_Disturbance_Status.SetValue( "Not Applicable" )
                t66out_TVPS_Occupancy_Status.SetValue( True )
                RetValue = True
                Exit Sub
            End If
            If ((ReportedOccupancyStatus = OccupancyStatus.Occupied) And (ReportedPOM_Status = POM_Status.OK)) Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Transition, "9f2ef181-c27b-4a8e-8b74-cdcd3950256f", 0, SimPrimitives.NullString)
                d66out_Ability_To_Be_Forced_To_Clear.SetValue( False )
                d66out_TVPS_Occupancy_Status.SetValue( "TVPS is in state occupied" )
                d66out_POM_Status.SetValue( "OK" )
                d66out_Disturbance_Status.SetValue( "Not Applicable" )
                t66out_TVPS_Occupancy_Status.SetValue( True )
                RetValue = True
                Exit Sub
            End If
            If ((ReportedOccupancyStatus = OccupancyStatus.Vacant) And (ReportedPOM_Status = POM_Status.NOK)) Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Transition, "a89bc8f5-a562-46f5-beac-37e538007aa7", 0, SimPrimitives.NullString)
                d66out_Ability_To_Be_Forced_To_Clear.SetValue( False )
                d66out_TVPS_Occupancy_Status.SetValue( "TVPS is in state vacant" )
                d66out_POM_Status.SetValue( "NOK" )
                d66out_Disturbance_Status.SetValue( "Not Applicable" )
                t66out_TVPS_Occupancy_Status.SetValue( True )
                RetValue = True
                Exit Sub
            End If
            If ((ReportedOccupancyStatus = OccupancyStatus.Vacant) And (ReportedPOM_Status = POM_Status.OK)) Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Transition, "a6335902-2cdc-408e-9c1a-49fbc4e1e8e0", 0, SimPrimitives.NullString)
                d66out_Ability_To_Be_Forced_To_Clear.SetValue( False )
                d66out_TVPS_Occupancy_Status.SetValue( "TVPS is in state vacant" )
                d66out_POM_Status.SetValue( "OK" )
                d66out_Disturbance_Status.SetValue( "Not Applicable" )
                t66out_TVPS_Occupancy_Status.SetValue( True )
                RetValue = True
                Exit Sub
            End If
        End If
        ' Reached when the machine is not in the reporting state, or no branch matched the pair.
        ' Nothing is written and False tells the caller nothing was consumed.
        RetValue = False
        Exit Sub
    End Sub

    'Exit handlers for states and state machines
    
    'Exit Handler for Compound States with Concurrent Child States:
    'REPOPRTING_OCCUPANCY_STATUS
    Private Sub RtsExitSSOf_REPOPRTING_OCCUPANCY_STATUS()
        ' Adds this state's marker only once per round, so OperatedStates cannot grow with
        ' duplicates between clears.
        If Not (OperatedStates.Contains("d4b405c7-ee62-4777-a358-5f7f86f28b84|")) Then OperatedStates &= "d4b405c7-ee62-4777-a358-5f7f86f28b84|"
    End Sub
    
    'Public step method
    Public Sub SMStep(NewCurrentTime As Time, ByRef TTL As Duration)
        ' The time-to-live is fixed, whatever the time. The step only records the new time.
        TTL = 10000
        CurrentTime = NewCurrentTime
    End Sub
    ''' <summary>
    ''' Order matters: one-time start, then the queued messages, then the time step, then change
    ''' events that see the state left by those messages.
    ''' </summary>
    Public Sub SMQueueStep(CurrentTime As Time, ByRef TTL As Duration)
        Dim Retvalue As Boolean
        ' The first call runs the completion loop until it reports False before any message is
        ' dispatched.
        If Not SMStarted Then
            Retvalue = True
            While Retvalue
                RtsRunToCompletion(Retvalue)
            End While
            SMStarted = True
        End If
        ' Dispatch the queue
        GetQueue.DispatchAllExisting(Me)
        ' Do an automatic step
        SMStep(CurrentTime, TTL)
        ' Run the change events
        RunChangeEvents()
    End Sub
    ''' <summary>
    ''' Starts a new change-event round. Clearing OperatedStates lets SenseTrigger fire again for
    ''' states marked in the last round. RtsRunToCompletion is called once, with its second argument
    ''' True.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetValue As Boolean = False
        OperatedStates = ""
        RtsRunToCompletion(RetValue, True)
        ' Repeats while P51in.Decrement reports True. Each pass masks the port with True and then
        ' False.
        While DecrementInPorts() : MaskInPorts(True) : MaskInPorts(False) : End While
    End Sub

    ''' <summary>
    ''' Returns True only if the change event is active, ThisState plus "|" is not yet in
    ''' OperatedStates, and the expression holds. For example, (True, True, "X") gives True while
    ''' "X|" is absent, and False after the exit handler has added it.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ThisState As String) As Boolean
        Dim RetVal As Boolean = False
        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState & "|") Then
                If ExprValue Then
                    RetVal = True
                End If
            End If
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Rising-edge detector: (True, False) gives True, while (True, True), (False, False) and
    ''' (False, True) give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim RetVal As Boolean = False
        If ExprValue And Not LastExprValue Then
            RetVal = True
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' With P51in as the only port, the result is exactly P51in.Decrement.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim RetVal As Boolean = False
        RetVal = RetVal Or P51in.Decrement
        Return RetVal
    End Function
    Public Sub MaskInPorts(What As Boolean)
        P51in.Mask(What)
    End Sub

    ''' <summary>
    ''' Queue type that turns generic messages back into calls on the target instance.
    ''' </summary>
    Protected Class S_SCI_TDS_Receive_Track_CircuitSMQueue
        Inherits SMSupport.SMQueue
        Public Overrides Sub DispatchOne(Target As SMQueued, Msg As SMMessage)
            Dim Instance As S_SCI_TDS_Receive_Track_Circuit = CType(Target, S_SCI_TDS_Receive_Track_Circuit)
            Instance.Sender = Msg.GetSender
            ' Only message id 31 is handled, and messages with any other id are dropped with no
            ' effect.
            Select Case Msg.GetId
                Case 31
                    ' Converts the generic message to Msg_TVPS_Occupancy_Status to read its
                    ' fields.
                    Dim IMsg As Msg_TVPS_Occupancy_Status = Msg
                    Instance.RtsMsg_TVPS_Occupancy_Status(IMsg.ReportedOccupancyStatus, IMsg.ReportedAbilityToBeForcedToClear, IMsg.ReportedPOM_Status, IMsg.FillingLevel, IMsg.ReportedDisturbanceStatus, IMsg.ReportedChangeTrigger)
            End Select
        End Sub
    End Class
    ''' <summary>
    ''' SMQueueStep dispatches through this method, so an override can replace TheQueue with another
    ''' queue.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue
        Return TheQueue
    End Function

    Public Class TypeConverter : Inherits TypeConverterBase : End Class

End Class
End Namespace

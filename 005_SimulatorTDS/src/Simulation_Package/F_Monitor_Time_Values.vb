' Simulates a two-level state machine that drives a Boolean monitoring output from input ports
' carrying two configured durations, a critical-failure flag, a textual state value and three
' pulsed inputs. The outer level moves between waiting, monitoring, technical-disturbance and
' fallback states. Inside the monitoring state, an inner level runs either an inhibition timer or
' a notification timer, and the output is raised while either timer state is active. Each
' SMQueueStep call runs the initial default transition once, dispatches queued messages, advances
' the timers through SMStep and then runs RunChangeEvents. RunChangeEvents turns rising input
' edges into change flags that RtsRunToCompletion consumes. OperatedStates is shared by every
' enter, exit and trigger routine and limits each state to one transition per change-event run.
Option Strict Off
Option Explicit On

Imports SMSupport
Imports SySimFWK
Imports SMSupport.RtsBase
Imports SimSupport
Imports SimSupport.SimPrimitives

Namespace Simulation_Package
''' <summary>
''' Implements SMQueued so a scheduler can hand the instance its message queue. All machine state,
''' edge memory and timers live in instance fields, so each instance runs as an independent machine.
''' </summary>
<System.ComponentModel.ToolBoxItem(False)> Public Class F_Monitor_Time_Values
    Implements SMSupport.SMQueued
    
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' States of the inner machine nested in MONITOR_TIME_VALUES. The NotIn member means the outer
    ''' machine is elsewhere, and in that case no inner transition check in RtsRunToCompletion can
    ''' match.
    ''' </summary>
    Enum RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States
        RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NO_MONITORING
        RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME
        RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_NOTIFICATION_OF_AVAILABILITY
        RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NotIn_MONITOR_TIME_VALUES
    End Enum
    
    ''' <summary>
    ''' States of the outer machine. NotIn_F_Monitor_Time_Values is the value SMGInitialize sets,
    ''' and it makes the next RtsRunToCompletion take the untriggered default transition into
    ''' WAITING_FOR_FINISH_BOOTING.
    ''' </summary>
    Enum RtsF_Monitor_Time_Values_States
        RtsF_Monitor_Time_Values_States_FALLBACK_MODE
        RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES
        RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE
        RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING
        RtsF_Monitor_Time_Values_States_NotIn_F_Monitor_Time_Values
    End Enum
    
    ''' <summary>
    ''' Current outer state. It is read by RtsRunToCompletion and the timer handlers, and written by
    ''' the outer RtsEnter_ routines, SMGInitialize and RtsSetAttributeValue.
    ''' </summary>
    Dim RtsCurrent_F_Monitor_Time_Values As RtsF_Monitor_Time_Values_States
    
    ''' <summary>
    ''' Current inner state. RtsExitSSOf_MONITOR_TIME_VALUES resets it to NotIn whenever the outer
    ''' monitoring state is left, so an inner state never outlives its parent.
    ''' </summary>
    Dim RtsCurrent_MONITOR_TIME_VALUES As RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States
    
    ''' <summary>
    ''' Started on entry to MONITOR_INHIBITION_TIME with the D29 port value as its duration, and
    ''' stopped on exit from that state. SMStep polls it and calls the inhibition callback once it
    ''' has elapsed.
    ''' </summary>
    Dim RtsAttMONITOR_INHIBITION_TIME_Timer1 As RtsTimer
    
    ''' <summary>
    ''' Started on entry to MONITOR_NOTIFICATION_OF_AVAILABILITY with the D28 port value as its
    ''' duration, and stopped on exit. SMStep polls it after the inhibition timer.
    ''' </summary>
    Dim RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1 As RtsTimer
    
    ''' <summary>
    ''' Semaphore held while SMGInitialize sets the initial states and around each timer-driven
    ''' run-to-completion loop.
    ''' </summary>
    Dim RtsBusy As RtsSemaphore
    
    ''' <summary>
    ''' Shared adapter that SMStep calls with Me when the inhibition timer has elapsed. It forwards
    ''' to the instance handler, which takes RtsBusy and moves the machine.
    ''' </summary>
    Private Shared Sub RtsMONITOR_INHIBITION_TIME_Timer1_CallBack(ByRef pInstance As F_Monitor_Time_Values)
        pInstance.RtsMONITOR_INHIBITION_TIME_Timer1()
    End Sub
    
    Private Shared Sub RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1_CallBack(ByRef pInstance As F_Monitor_Time_Values)
        pInstance.RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1()
    End Sub
    
    ''' <summary>
    ''' Each ChgFlgLastN holds the value that expression N had at the end of the previous
    ''' RunChangeEvents run. ChgFlgN is set only when that expression goes from False to True. Each
    ''' of the twelve pairs guards exactly one transition in RtsRunToCompletion.
    ''' </summary>
    Private ChgFlgLast5 As Boolean
    
    ''' <summary>
    ''' Set by a rising d16 value. It moves NO_MONITORING to MONITOR_NOTIFICATION_OF_AVAILABILITY,
    ''' but only while the D28 value is nonzero.
    ''' </summary>
    Private ChgFlg5 As Boolean
    
    Private ChgFlgLast10 As Boolean
    
    ''' <summary>
    ''' Set when the textual state input becomes "FALLBACK_MODE". It moves TECHNICAL_DISTURBANCE to
    ''' FALLBACK_MODE.
    ''' </summary>
    Private ChgFlg10 As Boolean
    
    Private ChgFlgLast2 As Boolean
    
    ''' <summary>
    ''' Set by a rising D32 value. It moves MONITOR_TIME_VALUES to TECHNICAL_DISTURBANCE.
    ''' </summary>
    Private ChgFlg2 As Boolean
    
    Private ChgFlgLast12 As Boolean
    
    ''' <summary>
    ''' Set when the textual state input becomes "INITIALISING". It leaves
    ''' WAITING_FOR_FINISH_BOOTING, and the current D32 value picks the target.
    ''' </summary>
    Private ChgFlg12 As Boolean
    
    Private ChgFlgLast3 As Boolean
    
    ''' <summary>
    ''' Set when the textual state input becomes "BOOTING" or "NO_OPERATING_VOLTAGE", and it moves
    ''' MONITOR_TIME_VALUES to WAITING_FOR_FINISH_BOOTING. A change from "BOOTING" directly to
    ''' "NO_OPERATING_VOLTAGE" keeps the expression True, so it gives no edge.
    ''' </summary>
    Private ChgFlg3 As Boolean
    
    Private ChgFlgLast4 As Boolean
    
    ''' <summary>
    ''' Same expression as flag 10 but guards a different transition: MONITOR_TIME_VALUES to
    ''' FALLBACK_MODE. Separate flags let the replay loop in RunChangeEvents fire each transition
    ''' alone.
    ''' </summary>
    Private ChgFlg4 As Boolean
    
    Private ChgFlgLast7 As Boolean
    
    ''' <summary>
    ''' Set by a rising d16 value. It moves MONITOR_INHIBITION_TIME to
    ''' MONITOR_NOTIFICATION_OF_AVAILABILITY.
    ''' </summary>
    Private ChgFlg7 As Boolean
    
    Private ChgFlgLast9 As Boolean
    
    ''' <summary>
    ''' Set by a rising OR of the three pulsed inputs. It moves MONITOR_NOTIFICATION_OF_AVAILABILITY
    ''' back to MONITOR_INHIBITION_TIME.
    ''' </summary>
    Private ChgFlg9 As Boolean
    
    Private ChgFlgLast6 As Boolean
    
    ''' <summary>
    ''' Set by a rising OR of the three pulsed inputs. It moves NO_MONITORING to
    ''' MONITOR_INHIBITION_TIME when d16 is False and the D29 value is nonzero.
    ''' </summary>
    Private ChgFlg6 As Boolean
    
    Private ChgFlgLast11 As Boolean
    
    ''' <summary>
    ''' Built from Not D32, so it is set when D32 falls from True to False. It moves
    ''' TECHNICAL_DISTURBANCE back into MONITOR_TIME_VALUES.
    ''' </summary>
    Private ChgFlg11 As Boolean
    
    Private ChgFlgLast8 As Boolean
    
    ''' <summary>
    ''' Set by a rising OR of the three pulsed inputs. It re-enters MONITOR_INHIBITION_TIME while
    ''' d16 is False, which restarts the inhibition timer.
    ''' </summary>
    Private ChgFlg8 As Boolean
    
    Private ChgFlgLast1 As Boolean
    
    ''' <summary>
    ''' Set when the textual state input becomes "BOOTING". It moves FALLBACK_MODE to
    ''' WAITING_FOR_FINISH_BOOTING.
    ''' </summary>
    Private ChgFlg1 As Boolean
    
    ''' <summary>
    ''' Tries the transitions in a fixed order, inner ones before outer ones, and performs at most
    ''' one per call. RetValue is True when a transition fired and False when none did. With
    ''' ChangeEventsActive False, every SenseTrigger returns False, so only the default transition
    ''' out of NotIn can fire. The start-up loop and the timer handlers rely on that.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        ' State id handed to SenseTrigger. A transition out of this state is refused once the id
        ' appears in OperatedStates.
        Dim ThisState As String = Nothing
        ' Inner checks can only match while inside MONITOR_TIME_VALUES, because leaving it resets
        ' the inner state to NotIn.
        If (RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NO_MONITORING) Then
            ThisState = "edec4e9b-1f55-41c0-bacf-ea2347d3891c"
            ' A D28 value of 0 blocks this path, so a rising d16 then leaves the machine in
            ' NO_MONITORING. And does not short-circuit, so SenseTrigger is evaluated even when
            ' the port test fails, but it only reads state.
            If (((D28in_Con_t_Delay_Of_Notification_Of_Availability.GetLatchedValue <> 0) _
                        And SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState))) Then
                        
                        ' Exit comes before entry. The exit puts the source id in OperatedStates,
                        ' and the target entry starts its timer and adds its own id. Neither state
                        ' can fire again until RunChangeEvents clears the string.
                        RtsExit_NO_MONITORING()
                        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "5b12eabe-ad99-446c-b27f-3b691db2e664", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                        ' The output goes True on leaving NO_MONITORING. It returns to False on
                        ' timer expiry or when MONITOR_TIME_VALUES is exited.
                        d14out_Monitoring_Time.SetValue(true)
                        RtsEnter_MONITOR_NOTIFICATION_OF_AVAILABILITY()
                        RetValue = True
                        Exit Sub
            End If 
           
        End If
        If (RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NO_MONITORING) Then
            ThisState = "edec4e9b-1f55-41c0-bacf-ea2347d3891c"
            ' Needs three conditions at once: d16 False, D29 nonzero and a rising pulsed OR.
            ' Example: with d16 False and D29 = 5, one pulsed input going True enters
            ' MONITOR_INHIBITION_TIME with a timer of 5. With D29 = 0 the machine stays in
            ' NO_MONITORING.
            If (((Not(d16in_Last_Wheel_Out.GetLatchedValue) _
                        And ((D29in_Con_t_Inhibition_Time.GetLatchedValue <> 0) _
                        And SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState))))) Then
                        
                        RtsExit_NO_MONITORING()
                        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "08c44c4d-44f0-4bb3-b22a-3cc30518de12", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                        d14out_Monitoring_Time.SetValue(true)
                        RtsEnter_MONITOR_INHIBITION_TIME()
                        RetValue = True
                        Exit Sub
            End If 
           
        End If
        If (RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME) Then
            ThisState = "9d02f327-e36a-400f-ae75-782988a23148"
            ' A rising d16 during inhibition hands over to the notification timer. The exit stops
            ' the inhibition timer first, so the two timers are not both started by this path.
            If (SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState)) Then
                RtsExit_MONITOR_INHIBITION_TIME()
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "2181ebea-5194-4953-bd8a-5a2ff70ae66f", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                RtsEnter_MONITOR_NOTIFICATION_OF_AVAILABILITY()
                RetValue = True
                Exit Sub
            End If 
           
        End If
        If (RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME) Then
            ThisState = "9d02f327-e36a-400f-ae75-782988a23148"
            ' Self-transition: the exit stops the inhibition timer, and the entry restarts it from
            ' CurrentTime with the current D29 value, so each new pulse while d16 is False extends
            ' inhibition. Example: with D29 = 5 and entry at time 0, a pulse at time 3 moves
            ' expiry from 5 to 8.
            If ((Not(d16in_Last_Wheel_Out.GetLatchedValue) _
                        And SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState))) Then
                        
                        RtsExit_MONITOR_INHIBITION_TIME()
                        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "b62ec22a-dc37-47f1-8e34-a4475ec5d43f", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                        RtsEnter_MONITOR_INHIBITION_TIME()
                        RetValue = True
                        Exit Sub
            End If 
           
        End If
        If (RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_NOTIFICATION_OF_AVAILABILITY) Then
            ThisState = "ea751c8f-b208-480a-9fa3-b68a9d6ecd50"
            ' A pulse during notification returns to inhibition and starts that timer afresh. The
            ' output is not touched, so it stays True.
            If (SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState)) Then
                RtsExit_MONITOR_NOTIFICATION_OF_AVAILABILITY()
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "5896c445-fba8-4d8b-b4e3-2fb16912f9af", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                RtsEnter_MONITOR_INHIBITION_TIME()
                RetValue = True
                Exit Sub
            End If 
           
        End If
        ' Outer checks are reached only when no inner transition fired in this call. Inner
        ' transitions never add the MONITOR_TIME_VALUES id to OperatedStates, so a later call in
        ' the same run can still take the machine out of monitoring.
        If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_FALLBACK_MODE) Then
            ThisState = "641fc76e-7b28-4463-81cb-9d089b3b4539"
            If (SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState)) Then
                RtsExit_FALLBACK_MODE()
                SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "058963e9-4247-4a75-ba5b-740515c3ea9d", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                RtsEnter_WAITING_FOR_FINISH_BOOTING()
                RetValue = True
                Exit Sub
            End If 
           
        End If
        ' Initial pseudo-state, taken without any trigger, even when change events are inactive.
        ' It sets RetValue True without Exit Sub and relies on the Else to skip every other outer
        ' check.
        If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_NotIn_F_Monitor_Time_Values) Then
            ThisState = "f9670a59-c0b1-4c2a-b458-988d6769c76a"
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultEntered, "f9670a59-c0b1-4c2a-b458-988d6769c76a", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultExited, "f9670a59-c0b1-4c2a-b458-988d6769c76a", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "a6e2a5a9-fed7-4e6e-b9e9-705f63cbd001", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
            RtsEnter_WAITING_FOR_FINISH_BOOTING()
            RetValue = True
        Else 
            If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES) Then
                ThisState = "752181d3-73c8-42a4-bdb4-5feca5fb52b8"
                ' Each of the three transitions out of MONITOR_TIME_VALUES first exits the active
                ' inner state, stopping its timer, and then drives the output False.
                If (SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState)) Then
                    RtsExit_MONITOR_TIME_VALUES()
                    SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "33d82c53-8d2a-4ee1-ab5e-6e7638615d8e", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                    RtsEnter_TECHNICAL_DISTURBANCE()
                    RetValue = True
                    Exit Sub
                End If 
               
            End If
            If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES) Then
                ThisState = "752181d3-73c8-42a4-bdb4-5feca5fb52b8"
                ' Checked after the critical-failure branch. Once any transition leaves
                ' MONITOR_TIME_VALUES, the new state's id is already in OperatedStates, so at most
                ' one of these three fires in a run.
                If (SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState)) Then
                    RtsExit_MONITOR_TIME_VALUES()
                    SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "d7e3d7c2-577d-42e8-b2e9-423f4b08322b", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                    RtsEnter_WAITING_FOR_FINISH_BOOTING()
                    RetValue = True
                    Exit Sub
                End If 
               
            End If
            If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES) Then
                ThisState = "752181d3-73c8-42a4-bdb4-5feca5fb52b8"
                If (SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState)) Then
                    RtsExit_MONITOR_TIME_VALUES()
                    SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "09902a35-b783-4e8b-b9b6-89a6b7b5d082", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                    RtsEnter_FALLBACK_MODE()
                    RetValue = True
                    Exit Sub
                End If 
               
            End If
            ' Arriving here adds this state's id to OperatedStates, so a machine that has just
            ' entered TECHNICAL_DISTURBANCE cannot leave it in the same run.
            If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE) Then
                ThisState = "981bd2bd-d4ed-4efe-a444-5e69bcc0923c"
                If (SenseTrigger(ChgFlg10, ChangeEventsActive, ThisState)) Then
                    RtsExit_TECHNICAL_DISTURBANCE()
                    SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "fd0fa81e-28ca-4064-83ea-e2ccf44c3543", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                    RtsEnter_FALLBACK_MODE()
                    RetValue = True
                    Exit Sub
                End If 
               
            End If
            If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE) Then
                ThisState = "981bd2bd-d4ed-4efe-a444-5e69bcc0923c"
                If (SenseTrigger(ChgFlg11, ChangeEventsActive, ThisState)) Then
                    RtsExit_TECHNICAL_DISTURBANCE()
                    SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "b6318684-7931-4ec9-8fbc-96ca1028dc1d", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                    ' Uses the default route rather than RtsEnter_MONITOR_TIME_VALUES, so the
                    ' inner machine restarts in NO_MONITORING instead of staying NotIn.
                    RtsDefault_MONITOR_TIME_VALUES()
                    RetValue = True
                    Exit Sub
                End If 
               
            End If
            If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING) Then
                ThisState = "f36b0177-d1ca-416c-9941-f4e97f505bec"
                ' Order matters here, because the next branch has the same trigger without the D32
                ' test and so fires only when this one did not. Example: with the state input
                ' becoming "INITIALISING" and D32 True, the machine goes to TECHNICAL_DISTURBANCE.
                ' With D32 False, it goes to MONITOR_TIME_VALUES and then NO_MONITORING.
                If ((SenseTrigger(ChgFlg12, ChangeEventsActive, ThisState) _
                            And (D32in_Critical_Failure_TVPS.GetLatchedValue))) Then
                            
                            RtsExit_WAITING_FOR_FINISH_BOOTING()
                            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "93583025-7016-48f4-99c8-232925a45759", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "dc1fefb4-3f37-4fc2-b02f-cb8910e7e54a", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                            RtsEnter_TECHNICAL_DISTURBANCE()
                            RetValue = True
                            Exit Sub
                End If 
               
            End If
            If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING) Then
                ThisState = "f36b0177-d1ca-416c-9941-f4e97f505bec"
                If (SenseTrigger(ChgFlg12, ChangeEventsActive, ThisState)) Then
                    RtsExit_WAITING_FOR_FINISH_BOOTING()
                    SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "93583025-7016-48f4-99c8-232925a45759", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                    SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "ce78c3df-5876-43ed-a86d-5c87d8c4bdbd", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
                    RtsDefault_MONITOR_TIME_VALUES()
                    RetValue = True
                    Exit Sub
                End If 
               
            End If
            ' No transition applied, and callers stop looping on False.
            RetValue = False
        End If
    End Sub
    
    ''' <summary>
    ''' Must run before SMQueueStep. It creates the semaphore and both timers that SMStep and the
    ''' timer handlers use, and sets both levels to NotIn so the first run-to-completion takes the
    ''' default transition. The synchronous notification hands over RtsInjectEvent,
    ''' RtsGetAttributeValue and RtsSetAttributeValue as callbacks.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimSupport.SimPrimitives.SimInitialize()
        CurrentTime = New Time
        SimSupport.SimPrimitives.RtsNotifySynchronous(Me, NotifyEnum.GlobalInitialization, "9377e9f1-1eba-4a32-b4ee-e1c47be4416c", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        RtsCreateSemaphore(RtsBusy)
        ' The state fields are assigned with RtsBusy held, in the same way as in the timer
        ' handlers that also change state.
        RtsLock(RtsBusy)
        RtsCreateTimer(RtsAttMONITOR_INHIBITION_TIME_Timer1)
        RtsCreateTimer(RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1)
        RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_NotIn_F_Monitor_Time_Values
        RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NotIn_MONITOR_TIME_VALUES
        RtsUnlock(RtsBusy)
    End Sub
    
    ''' <summary>
    ''' Only unregisters this instance from the notification layer. Timers and state fields are left
    ''' as they are.
    ''' </summary>
    Public Sub SMGTerminate()
        SimSupport.SimPrimitives.RtsUnregister(Me)
    End Sub
    
    ''' <summary>
    ''' List of state ids that entered or exited during the current change-event run, each ending in
    ''' a pipe, for example "id1|id2|". SenseTrigger refuses transitions from any listed state.
    ''' RunChangeEvents empties the list before each group of runs.
    ''' </summary>
    Dim OperatedStates As String = ""
    
    ''' <summary>
    ''' False until SMQueueStep has run the start-up loop once. After that it stays True, so the
    ''' untriggered default transition is only attempted on the first step.
    ''' </summary>
    Private SMStarted As Boolean
    
    ''' <summary>
    ''' Sender of the message being dispatched. The queue's DispatchOne writes it before selecting
    ''' on the message id.
    ''' </summary>
    Protected Sender As Object
    
    ''' <summary>
    ''' Every RtsEnter_ routine follows the same order: add its id to OperatedStates once, notify
    ''' entry, report the id and name to SimCore, and only then update the state field. The
    ''' inner-state versions also start their timer.
    ''' </summary>
    Private Sub RtsEnter_FALLBACK_MODE()
        If Not (OperatedStates.Contains("641fc76e-7b28-4463-81cb-9d089b3b4539|")) Then
            OperatedStates = OperatedStates + "641fc76e-7b28-4463-81cb-9d089b3b4539|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultEntered, "641fc76e-7b28-4463-81cb-9d089b3b4539", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("641fc76e-7b28-4463-81cb-9d089b3b4539", "FALLBACK_MODE")
        RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_FALLBACK_MODE
    End Sub
    
    ''' <summary>
    ''' Enters only the outer state. Callers that need the inner machine running use
    ''' RtsDefault_MONITOR_TIME_VALUES, which follows this with NO_MONITORING.
    ''' </summary>
    Private Sub RtsEnter_MONITOR_TIME_VALUES()
        If Not (OperatedStates.Contains("752181d3-73c8-42a4-bdb4-5feca5fb52b8|")) Then
            OperatedStates = OperatedStates + "752181d3-73c8-42a4-bdb4-5feca5fb52b8|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultEntered, "752181d3-73c8-42a4-bdb4-5feca5fb52b8", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("752181d3-73c8-42a4-bdb4-5feca5fb52b8", "MONITOR_TIME_VALUES")
        RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES
    End Sub
    
    Private Sub RtsEnter_TECHNICAL_DISTURBANCE()
        If Not (OperatedStates.Contains("981bd2bd-d4ed-4efe-a444-5e69bcc0923c|")) Then
            OperatedStates = OperatedStates + "981bd2bd-d4ed-4efe-a444-5e69bcc0923c|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultEntered, "981bd2bd-d4ed-4efe-a444-5e69bcc0923c", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("981bd2bd-d4ed-4efe-a444-5e69bcc0923c", "TECHNICAL_DISTURBANCE")
        RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE
    End Sub
    
    Private Sub RtsEnter_WAITING_FOR_FINISH_BOOTING()
        If Not (OperatedStates.Contains("f36b0177-d1ca-416c-9941-f4e97f505bec|")) Then
            OperatedStates = OperatedStates + "f36b0177-d1ca-416c-9941-f4e97f505bec|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultEntered, "f36b0177-d1ca-416c-9941-f4e97f505bec", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("f36b0177-d1ca-416c-9941-f4e97f505bec", "WAITING_FOR_FINISH_BOOTING")
        RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING
    End Sub
    
    Private Sub RtsEnter_NO_MONITORING()
        If Not (OperatedStates.Contains("edec4e9b-1f55-41c0-bacf-ea2347d3891c|")) Then
            OperatedStates = OperatedStates + "edec4e9b-1f55-41c0-bacf-ea2347d3891c|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultEntered, "edec4e9b-1f55-41c0-bacf-ea2347d3891c", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
        ' Inner states are reported to SimCore with the parent name and "::" as a prefix.
        SimCore.EnterState("edec4e9b-1f55-41c0-bacf-ea2347d3891c", "MONITOR_TIME_VALUES::NO_MONITORING")
        RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NO_MONITORING
    End Sub
    
    Private Sub RtsEnter_MONITOR_INHIBITION_TIME()
        If Not (OperatedStates.Contains("9d02f327-e36a-400f-ae75-782988a23148|")) Then
            OperatedStates = OperatedStates + "9d02f327-e36a-400f-ae75-782988a23148|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultEntered, "9d02f327-e36a-400f-ae75-782988a23148", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("9d02f327-e36a-400f-ae75-782988a23148", "MONITOR_TIME_VALUES::MONITOR_INHIBITION_TIME")
        RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME
        ' The duration is the D29 value read at entry. A later change on the port takes effect
        ' only when the state is entered again, for example through the pulse self-transition.
        RtsStartTimer(RtsAttMONITOR_INHIBITION_TIME_Timer1, D29in_Con_t_Inhibition_Time.GetLatchedValue, CurrentTime)
    End Sub
    
    Private Sub RtsEnter_MONITOR_NOTIFICATION_OF_AVAILABILITY()
        If Not (OperatedStates.Contains("ea751c8f-b208-480a-9fa3-b68a9d6ecd50|")) Then
            OperatedStates = OperatedStates + "ea751c8f-b208-480a-9fa3-b68a9d6ecd50|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultEntered, "ea751c8f-b208-480a-9fa3-b68a9d6ecd50", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("ea751c8f-b208-480a-9fa3-b68a9d6ecd50", "MONITOR_TIME_VALUES::MONITOR_NOTIFICATION_OF_AVAILABILITY")
        RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_NOTIFICATION_OF_AVAILABILITY
        ' The duration is the D28 value read at entry, the same value that had to be nonzero for
        ' the NO_MONITORING path into this state.
        RtsStartTimer(RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1, D28in_Con_t_Delay_Of_Notification_Of_Availability.GetLatchedValue, CurrentTime)
    End Sub
    
    ''' <summary>
    ''' Each RtsExit_ routine does nothing unless its own state is current. That lets
    ''' RtsExitSSOf_MONITOR_TIME_VALUES call them without checking. When the state is current, the
    ''' routine notifies exit and records the id through its RtsExitSSOf_ routine.
    ''' </summary>
    Private Sub RtsExit_FALLBACK_MODE()
        If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_FALLBACK_MODE) Then
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultExited, "641fc76e-7b28-4463-81cb-9d089b3b4539", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_FALLBACK_MODE()
        End If
    End Sub
    
    Private Sub RtsExit_MONITOR_TIME_VALUES()
        If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES) Then
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultExited, "752181d3-73c8-42a4-bdb4-5feca5fb52b8", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_MONITOR_TIME_VALUES()
            ' The output is cleared after the inner state has been exited, so leaving monitoring
            ' from any inner state ends with the output False.
            d14out_Monitoring_Time.SetValue(false)
        End If
    End Sub
    
    Private Sub RtsExit_TECHNICAL_DISTURBANCE()
        If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE) Then
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultExited, "981bd2bd-d4ed-4efe-a444-5e69bcc0923c", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_TECHNICAL_DISTURBANCE()
        End If
    End Sub
    
    Private Sub RtsExit_WAITING_FOR_FINISH_BOOTING()
        If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING) Then
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultExited, "f36b0177-d1ca-416c-9941-f4e97f505bec", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
        End If
    End Sub
    
    Private Sub RtsExit_NO_MONITORING()
        If (RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NO_MONITORING) Then
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultExited, "edec4e9b-1f55-41c0-bacf-ea2347d3891c", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_NO_MONITORING()
        End If
    End Sub
    
    Private Sub RtsExit_MONITOR_INHIBITION_TIME()
        If (RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME) Then
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultExited, "9d02f327-e36a-400f-ae75-782988a23148", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_MONITOR_INHIBITION_TIME()
            ' Stopping the timer on exit cancels the inhibition period for every route out of this
            ' state, including the self-transition before its restart.
            RtsStopTimer(RtsAttMONITOR_INHIBITION_TIME_Timer1)
        End If
    End Sub
    
    Private Sub RtsExit_MONITOR_NOTIFICATION_OF_AVAILABILITY()
        If (RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_NOTIFICATION_OF_AVAILABILITY) Then
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultExited, "ea751c8f-b208-480a-9fa3-b68a9d6ecd50", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_MONITOR_NOTIFICATION_OF_AVAILABILITY()
            RtsStopTimer(RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1)
        End If
    End Sub
    
    ''' <summary>
    ''' Enters MONITOR_TIME_VALUES and then its default inner state NO_MONITORING. The outer entry
    ''' is preceded by DefaultEntered/DefaultExited notifications for the default pseudo-state, and
    ''' the inner entry by a StateEntered notification.
    ''' </summary>
    Private Sub RtsDefault_MONITOR_TIME_VALUES()
        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultEntered, "2d4a1eb6-2551-47e7-b7da-0694e97de22b", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.DefaultExited, "2d4a1eb6-2551-47e7-b7da-0694e97de22b", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
        RtsEnter_MONITOR_TIME_VALUES()
        SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "691b43e6-1733-4633-862a-fe5768b64f5f", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
        RtsEnter_NO_MONITORING()
    End Sub
    
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Monitor_Time_Values)
        
    End Sub
    
    ''' <summary>
    ''' Callback for reading attributes by name: the named field is converted to a string in Value.
    ''' Result carries the converter's return value and stays 0 for the "$" names, which write Value
    ''' directly. An unknown name leaves Value unchanged.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Monitor_Time_Values)
        Dim Result As Integer = 0
        If (Name = "RtsCurrent_F_Monitor_Time_Values") Then
            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Monitor_Time_Values, "RtsF_Monitor_Time_Values_States")
        End If
        If (Name = "RtsCurrent_MONITOR_TIME_VALUES") Then
            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITOR_TIME_VALUES, "RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States")
        End If
        If (Name = "RtsBusy") Then
            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "RtsCurrent_F_Monitor_Time_Values") Then
            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Monitor_Time_Values, "RtsF_Monitor_Time_Values_States")
        End If
        If (Name = "RtsCurrent_MONITOR_TIME_VALUES") Then
            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITOR_TIME_VALUES, "RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States")
        End If
        If (Name = "RtsBusy") Then
            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "$ClassID") Then
            Value = "9377e9f1-1eba-4a32-b4ee-e1c47be4416c"
        End If
        If (Name = "$Model") Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' Returns a leading count followed by pipe-separated names, for example
        ' "6|RtsCurrent_F_Monitor_Time_Values|...".
        If (Name = "$AttributeNames") Then
            Value = "6"
            Value = (Value + ("|RtsCurrent_F_Monitor_Time_Values"))
            Value = (Value + ("|RtsCurrent_MONITOR_TIME_VALUES"))
            Value = (Value + ("|RtsBusy"))
            Value = (Value + ("|RtsCurrent_F_Monitor_Time_Values"))
            Value = (Value + ("|RtsCurrent_MONITOR_TIME_VALUES"))
            Value = (Value + ("|RtsBusy"))
        End If
        RetValue = Result
    End Sub
    
    ''' <summary>
    ''' Parses Value into the named field by ByRef conversion. Changing a state field this way runs
    ''' no enter or exit routine, so the timers and the output are not adjusted.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Monitor_Time_Values)
        Dim Result As Integer = 0
        If (Name = "RtsCurrent_F_Monitor_Time_Values") Then
            Result = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Monitor_Time_Values, Value, "RtsF_Monitor_Time_Values_States", GetType(RtsF_Monitor_Time_Values_States))
        End If
        If (Name = "RtsCurrent_MONITOR_TIME_VALUES") Then
            Result = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_MONITOR_TIME_VALUES, Value, "RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States", GetType(RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States))
        End If
        If (Name = "RtsBusy") Then
            Result = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
        RetValue = Result
    End Sub
    
    ''' <summary>
    ''' Stops the timer, then with RtsBusy held applies the expiry transition and loops
    ''' RtsRunToCompletion until no transition fires. RetValue is forced to True so the loop always
    ''' runs at least once. With change events inactive, the loop can only take the NotIn default,
    ''' otherwise it ends after one call.
    ''' </summary>
    Private Sub RtsMONITOR_INHIBITION_TIME_Timer1()
        RtsStopTimer(RtsAttMONITOR_INHIBITION_TIME_Timer1)
        Dim RetValue As Boolean = false
        RtsLock(RtsBusy)
        RtsMONITOR_INHIBITION_TIME_Timer1_In_F_Monitor_Time_Values(RetValue)
        RetValue = True
        Do While (RetValue = True)
            RtsRunToCompletion(RetValue)
        Loop
        RtsUnlock(RtsBusy)
    End Sub
    
    Private Sub RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1()
        RtsStopTimer(RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1)
        Dim RetValue As Boolean = false
        RtsLock(RtsBusy)
        RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1_In_F_Monitor_Time_Values(RetValue)
        RetValue = True
        Do While (RetValue = True)
            RtsRunToCompletion(RetValue)
        Loop
        RtsUnlock(RtsBusy)
    End Sub
    
    ''' <summary>
    ''' Routes the expiry down the hierarchy. It acts only while the outer state is
    ''' MONITOR_TIME_VALUES and reports False otherwise.
    ''' </summary>
    Private Sub RtsMONITOR_INHIBITION_TIME_Timer1_In_F_Monitor_Time_Values(ByRef RetValue As Boolean)
        If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES) Then
            RtsMONITOR_INHIBITION_TIME_Timer1_In_MONITOR_TIME_VALUES(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    
    ''' <summary>
    ''' Expiry of inhibition returns to NO_MONITORING and clears the output. If the inner state has
    ''' already moved on, the expiry is ignored and False is reported.
    ''' </summary>
    Private Sub RtsMONITOR_INHIBITION_TIME_Timer1_In_MONITOR_TIME_VALUES(ByRef RetValue As Boolean)
        If (RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME) Then
            RtsExit_MONITOR_INHIBITION_TIME()
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "f8524d3a-7b32-434f-a30a-70fc7b4a4238", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
            d14out_Monitoring_Time.SetValue(false)
            RtsEnter_NO_MONITORING()
            RetValue = True
        Else 
            RetValue = False
        End If
    End Sub
    
    Private Sub RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1_In_F_Monitor_Time_Values(ByRef RetValue As Boolean)
        If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES) Then
            RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1_In_MONITOR_TIME_VALUES(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    
    ''' <summary>
    ''' Expiry of notification also returns to NO_MONITORING with the output False, and it is
    ''' ignored unless notification is still the active inner state.
    ''' </summary>
    Private Sub RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1_In_MONITOR_TIME_VALUES(ByRef RetValue As Boolean)
        If (RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_NOTIFICATION_OF_AVAILABILITY) Then
            RtsExit_MONITOR_NOTIFICATION_OF_AVAILABILITY()
            SimSupport.SimPrimitives.RtsNotify(Me, NotifyEnum.StateEntered, "699b8962-0062-4b72-80e6-378f37c27d45", CType(0,System.ValueType), SimSupport.SimPrimitives.NullString)
            d14out_Monitoring_Time.SetValue(false)
            RtsEnter_NO_MONITORING()
            RetValue = True
        Else 
            RetValue = False
        End If
    End Sub
    
    ''' <summary>
    ''' For leaf states the exit-substate routine only records the id in OperatedStates.
    ''' </summary>
    Private Sub RtsExitSSOf_FALLBACK_MODE()
        If Not (OperatedStates.Contains("641fc76e-7b28-4463-81cb-9d089b3b4539|")) Then
            OperatedStates = OperatedStates + "641fc76e-7b28-4463-81cb-9d089b3b4539|"
        End If
    End Sub
    
    ''' <summary>
    ''' Exits whichever inner state is active, stopping its timer, and then marks the inner level
    ''' NotIn so inner transitions no longer match.
    ''' </summary>
    Private Sub RtsExitSSOf_MONITOR_TIME_VALUES()
        If Not (OperatedStates.Contains("752181d3-73c8-42a4-bdb4-5feca5fb52b8|")) Then
            OperatedStates = OperatedStates + "752181d3-73c8-42a4-bdb4-5feca5fb52b8|"
        End If
        Select Case RtsCurrent_MONITOR_TIME_VALUES
            Case RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NO_MONITORING
                RtsExit_NO_MONITORING()
            Case RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_INHIBITION_TIME
                RtsExit_MONITOR_INHIBITION_TIME()
            Case RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_MONITOR_NOTIFICATION_OF_AVAILABILITY
                RtsExit_MONITOR_NOTIFICATION_OF_AVAILABILITY()
        End Select
        RtsCurrent_MONITOR_TIME_VALUES = RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States.RtsF_Monitor_Time_ValuesMONITOR_TIME_VALUES_States_NotIn_MONITOR_TIME_VALUES
    End Sub
    
    Private Sub RtsExitSSOf_TECHNICAL_DISTURBANCE()
        If Not (OperatedStates.Contains("981bd2bd-d4ed-4efe-a444-5e69bcc0923c|")) Then
            OperatedStates = OperatedStates + "981bd2bd-d4ed-4efe-a444-5e69bcc0923c|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
        If Not (OperatedStates.Contains("f36b0177-d1ca-416c-9941-f4e97f505bec|")) Then
            OperatedStates = OperatedStates + "f36b0177-d1ca-416c-9941-f4e97f505bec|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_NO_MONITORING()
        If Not (OperatedStates.Contains("edec4e9b-1f55-41c0-bacf-ea2347d3891c|")) Then
            OperatedStates = OperatedStates + "edec4e9b-1f55-41c0-bacf-ea2347d3891c|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_MONITOR_INHIBITION_TIME()
        If Not (OperatedStates.Contains("9d02f327-e36a-400f-ae75-782988a23148|")) Then
            OperatedStates = OperatedStates + "9d02f327-e36a-400f-ae75-782988a23148|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_MONITOR_NOTIFICATION_OF_AVAILABILITY()
        If Not (OperatedStates.Contains("ea751c8f-b208-480a-9fa3-b68a9d6ecd50|")) Then
            OperatedStates = OperatedStates + "ea751c8f-b208-480a-9fa3-b68a9d6ecd50|"
        End If
    End Sub
    
    ''' <summary>
    ''' Advances both timers to NewCurrentTime and runs the callback of each elapsed timer,
    ''' inhibition first. TTL receives the time until the next timer event, capped at 10000.
    ''' Example: TimeToLive values of 250 and 40 give a TTL of 40, and values above 10000 leave it
    ''' at 10000.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        Dim Tmp As Duration = CType(10000.0R, Duration)
        CurrentTime = NewCurrentTime
        RtsAttMONITOR_INHIBITION_TIME_Timer1.TStep(CurrentTime)
        RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1.TStep(CurrentTime)
        If RtsAttMONITOR_INHIBITION_TIME_Timer1.HasElapsed Then
            ' The timer is stopped before its callback so it does not report elapsed again on the
            ' next step. The callback's state changes happen before the second timer is checked
            ' and before TTL is computed.
            RtsAttMONITOR_INHIBITION_TIME_Timer1.TStop()
            RtsMONITOR_INHIBITION_TIME_Timer1_CallBack(Me)
        End If
        If RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1.HasElapsed Then
            RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1.TStop()
            RtsMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1_CallBack(Me)
        End If
        Tmp = SMSupport.Duration.MinOf(Tmp, RtsAttMONITOR_INHIBITION_TIME_Timer1.TimeToLive)
        Tmp = SMSupport.Duration.MinOf(Tmp, RtsAttMONITOR_NOTIFICATION_OF_AVAILABILITY_Timer1.TimeToLive)
        TTL = Tmp
    End Sub
    
    ''' <summary>
    ''' Returns the queue created with each instance, which SMQueueStep drains on every step.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function
    
    ''' <summary>
    ''' Per-class queue whose DispatchOne casts the target back to this class and stores the message
    ''' sender before selecting on the message id.
    ''' </summary>
    Protected Class F_Monitor_Time_ValuesSMQueue
        Inherits SMSupport.SMQueue
        
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim LocalQueued As F_Monitor_Time_Values = CType(Target,F_Monitor_Time_Values)
            LocalQueued.Sender = Msg.GetSender
            Select Case Msg.GetId
            End Select
        End Sub
        
        Public Sub New()
            MyBase.New()
        End Sub
        
    End Class
    
    Private TheQueue As F_Monitor_Time_ValuesSMQueue = New F_Monitor_Time_ValuesSMQueue
    
    Public Class TypeConverter
        Inherits TypeConverterBase
        
        
    End Class
    
    Private Const TickDivider As Single = 0.05!
    
    ''' <summary>
    ''' Simulation time last passed to SMStep. Timers started on state entry use it as their start
    ''' time.
    ''' </summary>
    Dim CurrentTime As Time
    
    ''' <summary>
    ''' The CurrentTime parameter shadows the field of the same name, and the field is only updated
    ''' inside SMStep. The order of work is: initial transition, queued messages, timers, then
    ''' change events.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        
        ' Fire initial by start
        If Not SMStarted Then
            ' With change events inactive, the first call takes the default transition into
            ' WAITING_FOR_FINISH_BOOTING and returns True. The second call finds nothing and
            ' returns False, which ends the loop.
            Dim Success As Boolean = true
            Do While (Success)
                RtsRunToCompletion(Success)
            Loop
            SMStarted = true
        End If
        
        ' Queued messages are handled before timers advance and before edges are evaluated.
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        
        ' Run Change Events
        RunChangeEvents
    End Sub
    
    ''' <summary>
    ''' Samples all twelve trigger expressions, turns rising edges into change flags, and runs the
    ''' machine twelve times with change events active. It then stores the samples as the new edge
    ''' memory and replays single edges while input ports still report values to decrement. Finally
    ''' it clears every flag.
    ''' </summary>
    Public Sub RunChangeEvents()
        
        Dim Success As Boolean = false
        
        ' EvalTrigger is True only on a change from False to True since the previous run. A last
        ' value of False and a current value of True gives True, and True followed by True gives
        ' False.
        Dim ExpValue5 As Boolean = d16in_Last_Wheel_Out.GetLatchedValue
        ChgFlg5 = EvalTrigger(ExpValue5, ChgFlgLast5)
        
        ' Plain string equality against the textual state input, so any other spelling or casing
        ' never sets this flag.
        Dim ExpValue10 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
        ChgFlg10 = EvalTrigger(ExpValue10, ChgFlgLast10)
        
        Dim ExpValue2 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
        ChgFlg2 = EvalTrigger(ExpValue2, ChgFlgLast2)
        
        Dim ExpValue12 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING")
        ChgFlg12 = EvalTrigger(ExpValue12, ChgFlgLast12)
        
        Dim ExpValue3 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING") Or (d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE")
        ChgFlg3 = EvalTrigger(ExpValue3, ChgFlgLast3)
        
        Dim ExpValue4 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
        ChgFlg4 = EvalTrigger(ExpValue4, ChgFlgLast4)
        
        Dim ExpValue7 As Boolean = d16in_Last_Wheel_Out.GetLatchedValue
        ChgFlg7 = EvalTrigger(ExpValue7, ChgFlgLast7)
        
        ' The three pulsed inputs are ORed together, so any one of them rising while the others
        ' are off produces a single edge.
        Dim ExpValue9 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T38in_Wheel_Out.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
        ChgFlg9 = EvalTrigger(ExpValue9, ChgFlgLast9)
        
        Dim ExpValue6 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T38in_Wheel_Out.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
        ChgFlg6 = EvalTrigger(ExpValue6, ChgFlgLast6)
        
        Dim ExpValue11 As Boolean = Not(D32in_Critical_Failure_TVPS.GetLatchedValue)
        ChgFlg11 = EvalTrigger(ExpValue11, ChgFlgLast11)
        
        Dim ExpValue8 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T38in_Wheel_Out.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
        ChgFlg8 = EvalTrigger(ExpValue8, ChgFlgLast8)
        
        Dim ExpValue1 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING")
        ChgFlg1 = EvalTrigger(ExpValue1, ChgFlgLast1)
        ' Cleared so that every state may take one transition in this run.
        OperatedStates = ""
        ' Twelve calls, one per change flag, so a run can chain up to twelve transitions. Each
        ' call performs at most one, and OperatedStates stops a state from being left twice.
        RtsRunToCompletion(Success, True)
        RtsRunToCompletion(Success, True)
        RtsRunToCompletion(Success, True)
        RtsRunToCompletion(Success, True)
        RtsRunToCompletion(Success, True)
        RtsRunToCompletion(Success, True)
        RtsRunToCompletion(Success, True)
        RtsRunToCompletion(Success, True)
        RtsRunToCompletion(Success, True)
        RtsRunToCompletion(Success, True)
        RtsRunToCompletion(Success, True)
        RtsRunToCompletion(Success, True)
        
        ' Edge memory is updated only after the runs, so the transitions above saw edges relative
        ' to the previous run.
        ChgFlgLast5 = ExpValue5
        ChgFlgLast10 = ExpValue10
        ChgFlgLast2 = ExpValue2
        ChgFlgLast12 = ExpValue12
        ChgFlgLast3 = ExpValue3
        ChgFlgLast4 = ExpValue4
        ChgFlgLast7 = ExpValue7
        ChgFlgLast9 = ExpValue9
        ChgFlgLast6 = ExpValue6
        ChgFlgLast11 = ExpValue11
        ChgFlgLast8 = ExpValue8
        ChgFlgLast1 = ExpValue1
        
        ' Repeats while any input port's Decrement reports True. Each iteration compares the
        ' expressions read with ports masked against those read unmasked. A flag that is still
        ' set, and whose expression is True unmasked but False masked, is replayed alone.
        Do While DecrementInPorts
            ' Masked values are read first, and unmasking comes before the second set of reads, so
            ' the two samples differ only by the mask setting.
            Me.MaskInPorts(True)
            
            ' Sample the masked expressions
            Dim MaskedExpression5 As Boolean = d16in_Last_Wheel_Out.GetLatchedValue
            Dim MaskedExpression10 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim MaskedExpression2 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
            Dim MaskedExpression12 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING")
            Dim MaskedExpression3 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING") Or (d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE")
            Dim MaskedExpression4 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim MaskedExpression7 As Boolean = d16in_Last_Wheel_Out.GetLatchedValue
            Dim MaskedExpression9 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T38in_Wheel_Out.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
            Dim MaskedExpression6 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T38in_Wheel_Out.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
            Dim MaskedExpression11 As Boolean = Not(D32in_Critical_Failure_TVPS.GetLatchedValue)
            Dim MaskedExpression8 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T38in_Wheel_Out.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
            Dim MaskedExpression1 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING")
            Me.MaskInPorts(False)
            
            ' Sample the unmasked expressions
            Dim UnmaskedExpression5 As Boolean = d16in_Last_Wheel_Out.GetLatchedValue
            Dim UnmaskedExpression10 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim UnmaskedExpression2 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
            Dim UnmaskedExpression12 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING")
            Dim UnmaskedExpression3 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING") Or (d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE")
            Dim UnmaskedExpression4 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim UnmaskedExpression7 As Boolean = d16in_Last_Wheel_Out.GetLatchedValue
            Dim UnmaskedExpression9 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T38in_Wheel_Out.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
            Dim UnmaskedExpression6 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T38in_Wheel_Out.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
            Dim UnmaskedExpression11 As Boolean = Not(D32in_Critical_Failure_TVPS.GetLatchedValue)
            Dim UnmaskedExpression8 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T38in_Wheel_Out.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
            Dim UnmaskedExpression1 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING")
            
            ' Sample the change flags
            Dim ActiveFlag5 As Boolean = ChgFlg5
            ' The flags are copied before the replay blocks because each block overwrites all
            ' twelve ChgFlg fields. The copies keep the later tests in this iteration using the
            ' flags from its start.
            Dim ActiveFlag10 As Boolean = ChgFlg10
            Dim ActiveFlag2 As Boolean = ChgFlg2
            Dim ActiveFlag12 As Boolean = ChgFlg12
            Dim ActiveFlag3 As Boolean = ChgFlg3
            Dim ActiveFlag4 As Boolean = ChgFlg4
            Dim ActiveFlag7 As Boolean = ChgFlg7
            Dim ActiveFlag9 As Boolean = ChgFlg9
            Dim ActiveFlag6 As Boolean = ChgFlg6
            Dim ActiveFlag11 As Boolean = ChgFlg11
            Dim ActiveFlag8 As Boolean = ChgFlg8
            Dim ActiveFlag1 As Boolean = ChgFlg1
            ' Each replay block sets only its own flag, clears OperatedStates and runs one
            ' transition. Example: with flag 5 still set, d16 False when masked and True when
            ' unmasked, only the NO_MONITORING-to-notification check can fire in that call.
            If (ActiveFlag5 And ((UnmaskedExpression5 = True) And (MaskedExpression5 = False))) Then
                ChgFlg5 = True
                ChgFlg10 = false
                ChgFlg2 = false
                ChgFlg12 = false
                ChgFlg3 = false
                ChgFlg4 = false
                ChgFlg7 = false
                ChgFlg9 = false
                ChgFlg6 = false
                ChgFlg11 = false
                ChgFlg8 = false
                ChgFlg1 = false
                OperatedStates = ""
                RtsRunToCompletion(Success, True)
            End If
            If (ActiveFlag10 And ((UnmaskedExpression10 = True) And (MaskedExpression10 = False))) Then
                ChgFlg5 = false
                ChgFlg10 = True
                ChgFlg2 = false
                ChgFlg12 = false
                ChgFlg3 = false
                ChgFlg4 = false
                ChgFlg7 = false
                ChgFlg9 = false
                ChgFlg6 = false
                ChgFlg11 = false
                ChgFlg8 = false
                ChgFlg1 = false
                OperatedStates = ""
                RtsRunToCompletion(Success, True)
            End If
            If (ActiveFlag2 And ((UnmaskedExpression2 = True) And (MaskedExpression2 = False))) Then
                ChgFlg5 = false
                ChgFlg10 = false
                ChgFlg2 = True
                ChgFlg12 = false
                ChgFlg3 = false
                ChgFlg4 = false
                ChgFlg7 = false
                ChgFlg9 = false
                ChgFlg6 = false
                ChgFlg11 = false
                ChgFlg8 = false
                ChgFlg1 = false
                OperatedStates = ""
                RtsRunToCompletion(Success, True)
            End If
            If (ActiveFlag12 And ((UnmaskedExpression12 = True) And (MaskedExpression12 = False))) Then
                ChgFlg5 = false
                ChgFlg10 = false
                ChgFlg2 = false
                ChgFlg12 = True
                ChgFlg3 = false
                ChgFlg4 = false
                ChgFlg7 = false
                ChgFlg9 = false
                ChgFlg6 = false
                ChgFlg11 = false
                ChgFlg8 = false
                ChgFlg1 = false
                OperatedStates = ""
                RtsRunToCompletion(Success, True)
            End If
            If (ActiveFlag3 And ((UnmaskedExpression3 = True) And (MaskedExpression3 = False))) Then
                ChgFlg5 = false
                ChgFlg10 = false
                ChgFlg2 = false
                ChgFlg12 = false
                ChgFlg3 = True
                ChgFlg4 = false
                ChgFlg7 = false
                ChgFlg9 = false
                ChgFlg6 = false
                ChgFlg11 = false
                ChgFlg8 = false
                ChgFlg1 = false
                OperatedStates = ""
                RtsRunToCompletion(Success, True)
            End If
            If (ActiveFlag4 And ((UnmaskedExpression4 = True) And (MaskedExpression4 = False))) Then
                ChgFlg5 = false
                ChgFlg10 = false
                ChgFlg2 = false
                ChgFlg12 = false
                ChgFlg3 = false
                ChgFlg4 = True
                ChgFlg7 = false
                ChgFlg9 = false
                ChgFlg6 = false
                ChgFlg11 = false
                ChgFlg8 = false
                ChgFlg1 = false
                OperatedStates = ""
                RtsRunToCompletion(Success, True)
            End If
            If (ActiveFlag7 And ((UnmaskedExpression7 = True) And (MaskedExpression7 = False))) Then
                ChgFlg5 = false
                ChgFlg10 = false
                ChgFlg2 = false
                ChgFlg12 = false
                ChgFlg3 = false
                ChgFlg4 = false
                ChgFlg7 = True
                ChgFlg9 = false
                ChgFlg6 = false
                ChgFlg11 = false
                ChgFlg8 = false
                ChgFlg1 = false
                OperatedStates = ""
                RtsRunToCompletion(Success, True)
            End If
            If (ActiveFlag9 And ((UnmaskedExpression9 = True) And (MaskedExpression9 = False))) Then
                ChgFlg5 = false
                ChgFlg10 = false
                ChgFlg2 = false
                ChgFlg12 = false
                ChgFlg3 = false
                ChgFlg4 = false
                ChgFlg7 = false
                ChgFlg9 = True
                ChgFlg6 = false
                ChgFlg11 = false
                ChgFlg8 = false
                ChgFlg1 = false
                OperatedStates = ""
                RtsRunToCompletion(Success, True)
            End If
            If (ActiveFlag6 And ((UnmaskedExpression6 = True) And (MaskedExpression6 = False))) Then
                ChgFlg5 = false
                ChgFlg10 = false
                ChgFlg2 = false
                ChgFlg12 = false
                ChgFlg3 = false
                ChgFlg4 = false
                ChgFlg7 = false
                ChgFlg9 = false
                ChgFlg6 = True
                ChgFlg11 = false
                ChgFlg8 = false
                ChgFlg1 = false
                OperatedStates = ""
                RtsRunToCompletion(Success, True)
            End If
            If (ActiveFlag11 And ((UnmaskedExpression11 = True) And (MaskedExpression11 = False))) Then
                ChgFlg5 = false
                ChgFlg10 = false
                ChgFlg2 = false
                ChgFlg12 = false
                ChgFlg3 = false
                ChgFlg4 = false
                ChgFlg7 = false
                ChgFlg9 = false
                ChgFlg6 = false
                ChgFlg11 = true
                ChgFlg8 = false
                ChgFlg1 = false
                OperatedStates = ""
                RtsRunToCompletion(Success, True)
            End If
            If (ActiveFlag8 And ((UnmaskedExpression8 = True) And (MaskedExpression8 = False))) Then
                ChgFlg5 = false
                ChgFlg10 = false
                ChgFlg2 = false
                ChgFlg12 = false
                ChgFlg3 = false
                ChgFlg4 = false
                ChgFlg7 = false
                ChgFlg9 = false
                ChgFlg6 = false
                ChgFlg11 = false
                ChgFlg8 = True
                ChgFlg1 = false
                OperatedStates = ""
                RtsRunToCompletion(Success, True)
            End If
            If (ActiveFlag1 And ((UnmaskedExpression1 = True) And (MaskedExpression1 = False))) Then
                ChgFlg5 = false
                ChgFlg10 = false
                ChgFlg2 = false
                ChgFlg12 = false
                ChgFlg3 = false
                ChgFlg4 = false
                ChgFlg7 = false
                ChgFlg9 = false
                ChgFlg6 = false
                ChgFlg11 = false
                ChgFlg8 = false
                ChgFlg1 = True
                OperatedStates = ""
                RtsRunToCompletion(Success, True)
            End If
        Loop
        ' All flags are cleared, so an edge is acted on only in the run that detected it.
        ChgFlg5 = false
        ChgFlg10 = false
        ChgFlg2 = false
        ChgFlg12 = false
        ChgFlg3 = false
        ChgFlg4 = false
        ChgFlg7 = false
        ChgFlg9 = false
        ChgFlg6 = false
        ChgFlg11 = false
        ChgFlg8 = false
        ChgFlg1 = false
    End Sub
    
    ''' <summary>
    ''' Returns ExprValue only when change events are active and ThisState is not yet listed in
    ''' OperatedStates. Example: ExprValue True with the id already listed gives False.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim Result As Boolean = false
        If ChangeEventActive Then
            If Not OperatedStates.Contains((ThisState + "|")) Then
                If ExprValue Then
                    Result = True
                End If
            End If
        End If
        Return Result
    End Function
    
    ''' <summary>
    ''' Rising-edge test: True only for a current value of True and a last value of False.
    ''' True/True, False/False and False/True all give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim Result As Boolean = false
        If (ExprValue And Not(LastExprValue)) Then
            Result = True
        End If
        Return Result
    End Function
    
    ''' <summary>
    ''' Receives EnterState calls with each state's id and qualified name. It is declared WithEvents
    ''' so its events can be handled in this class.
    ''' </summary>
    Private WithEvents SimCore As OSimDeviceCore
    
    ''' <summary>
    ''' Integer duration for the notification timer, read when that state is entered. A value of 0
    ''' blocks the transition into it from NO_MONITORING.
    ''' </summary>
    Protected D28in_Con_t_Delay_Of_Notification_Of_Availability As OInputPort(Of Integer)
    
    ''' <summary>
    ''' Integer duration for the inhibition timer, read on each entry to that state. A value of 0
    ''' blocks the transition into it from NO_MONITORING.
    ''' </summary>
    Protected D29in_Con_t_Inhibition_Time As OInputPort(Of Integer)
    
    ''' <summary>
    ''' Its rising edge triggers TECHNICAL_DISTURBANCE and its falling edge leaves it. Its current
    ''' value also chooses the exit from WAITING_FOR_FINISH_BOOTING.
    ''' </summary>
    Protected D32in_Critical_Failure_TVPS As OInputPort(Of Boolean)
    
    ''' <summary>
    ''' Textual state value compared against the literals "BOOTING", "NO_OPERATING_VOLTAGE",
    ''' "INITIALISING" and "FALLBACK_MODE" to drive the outer transitions.
    ''' </summary>
    Protected d51out_EST_EfeS_State As OInputPort(Of String)
    
    ''' <summary>
    ''' One of three pulsed inputs that are ORed into the single trigger expression shared by flags
    ''' 6, 8 and 9.
    ''' </summary>
    Protected T37in_Wheel_In As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    
    Protected T38in_Wheel_Out As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    
    Protected T39in_Undefined_Pattern As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    
    ''' <summary>
    ''' Its rising edge drives flags 5 and 7. While it is True, the pulse-triggered paths into
    ''' MONITOR_INHIBITION_TIME are blocked.
    ''' </summary>
    Protected d16in_Last_Wheel_Out As OInputPort(Of Boolean)
    
    ''' <summary>
    ''' Output that is True from leaving NO_MONITORING until a timer expires or the machine leaves
    ''' MONITOR_TIME_VALUES.
    ''' </summary>
    Protected d14out_Monitoring_Time As OOutputPort(Of Boolean)
    
    ''' <summary>
    ''' ORs the Decrement results of all eight input ports. Or does not short-circuit, so every
    ''' port's Decrement is called even after one has returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim Result As Boolean = False
        Result = (Result Or d16in_Last_Wheel_Out.Decrement)
        Result = (Result Or D28in_Con_t_Delay_Of_Notification_Of_Availability.Decrement)
        Result = (Result Or D29in_Con_t_Inhibition_Time.Decrement)
        Result = (Result Or D32in_Critical_Failure_TVPS.Decrement)
        Result = (Result Or d51out_EST_EfeS_State.Decrement)
        Result = (Result Or T37in_Wheel_In.Decrement)
        Result = (Result Or T38in_Wheel_Out.Decrement)
        Result = (Result Or T39in_Undefined_Pattern.Decrement)
        Return Result
    End Function
    
    ''' <summary>
    ''' Applies the same mask setting to all eight input ports. RunChangeEvents passes True to read
    ''' the masked values, then False before reading the current ones.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        d16in_Last_Wheel_Out.Mask(What)
        D28in_Con_t_Delay_Of_Notification_Of_Availability.Mask(What)
        D29in_Con_t_Inhibition_Time.Mask(What)
        D32in_Critical_Failure_TVPS.Mask(What)
        d51out_EST_EfeS_State.Mask(What)
        T37in_Wheel_In.Mask(What)
        T38in_Wheel_Out.Mask(What)
        T39in_Undefined_Pattern.Mask(What)
    End Sub
    

End Class
End Namespace

' Implements a hierarchical state machine that drives three Boolean outputs (move left, move
' right, drive stop) from six latched input ports. SMQueueStep is the driver for each step: on its
' first call it enters OPERATING and then WAITING, then it dispatches queued messages, updates the
' time and calls RunChangeEvents. RunChangeEvents turns input conditions into one-step rising-edge
' flags (ChgFlgN) and runs RtsRunToCompletion repeatedly so that transitions can chain. The entry
' and exit helpers record each state they touch in OperatedStates, and SenseTrigger uses that
' record to stop a state from being left again within the same pass. SMGInitialize must run before
' the first step, because it resets both state variables to their NotIn values.
Option Strict Off
Option Explicit On


Imports Simulator_P.SubS_P_SR_Non_4W_IF_2Package
Namespace Simulation_Package
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_Control_Non4W_PM
    Implements SMSupport.SMQueued
    
    
    
    
    ''' <summary>
    ''' Top-level state; the NotIn value is the starting point that makes the first
    ''' RtsRunToCompletion call perform the default entry into OPERATING.
    ''' </summary>
    Public Enum RtsF_Control_Non4W_PM_States
        RtsF_Control_Non4W_PM_States_OPERATING
        
        RtsF_Control_Non4W_PM_States_NotIn_F_Control_Non4W_PM
        
    End Enum
    
    
    
    
    ''' <summary>
    ''' Substates of OPERATING; the NotIn value is set by SMGInitialize and again by
    ''' RtsExitSSOf_OPERATING whenever OPERATING is left.
    ''' </summary>
    Public Enum RtsF_Control_Non4W_PMOPERATING_States
        RtsF_Control_Non4W_PMOPERATING_States_MOVING_LEFT
        
        RtsF_Control_Non4W_PMOPERATING_States_MOVING_RIGHT
        
        RtsF_Control_Non4W_PMOPERATING_States_STOPPED
        
        RtsF_Control_Non4W_PMOPERATING_States_WAITING
        
        RtsF_Control_Non4W_PMOPERATING_States_NotIn_OPERATING
        
    End Enum
    
    
    ''' <summary>
    ''' Current top-level state; once OPERATING is entered, RtsExit_OPERATING does not reset it, and
    ''' RtsDefault_OPERATING sets it again straight away.
    ''' </summary>
    Private RtsCurrent_F_Control_Non4W_PM As RtsF_Control_Non4W_PM_States
    
    ''' <summary>
    ''' Current substate inside OPERATING; every substate transition in RtsRunToCompletion first
    ''' tests this value.
    ''' </summary>
    Private RtsCurrent_OPERATING As RtsF_Control_Non4W_PMOPERATING_States
    
    ''' <summary>
    ''' Semaphore that SMGInitialize holds while it resets both state variables.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore
    
    ''' <summary>
    ''' Each ChgFlgLastN holds the value trigger expression tN had at the end of the previous
    ''' RunChangeEvents, so EvalTrigger can detect a False-to-True edge.
    ''' </summary>
    Private ChgFlgLast3 As Boolean
    
    ''' <summary>
    ''' Each ChgFlgN is True only for the step in which its expression rose; RunChangeEvents clears
    ''' all of them at its end, so an edge is acted on in one step only.
    ''' </summary>
    Private ChgFlg3 As Boolean
    
    Private ChgFlgLast9 As Boolean
    
    Private ChgFlg9 As Boolean
    
    Private ChgFlgLast5 As Boolean
    
    Private ChgFlg5 As Boolean
    
    Private ChgFlgLast4 As Boolean
    
    Private ChgFlg4 As Boolean
    
    Private ChgFlgLast2 As Boolean
    
    Private ChgFlg2 As Boolean
    
    Private ChgFlgLast6 As Boolean
    
    Private ChgFlg6 As Boolean
    
    Private ChgFlgLast7 As Boolean
    
    Private ChgFlg7 As Boolean
    
    Private ChgFlgLast8 As Boolean
    
    Private ChgFlg8 As Boolean
    
    Private ChgFlgLast10 As Boolean
    
    Private ChgFlg10 As Boolean
    
    Private ChgFlgLast1 As Boolean
    
    Private ChgFlg1 As Boolean
    
    Private Const TickDivider As Single = 0.05!
    
    'The Current Time.
    Private CurrentTime As SMSupport.Time
    
    ''' <summary>
    ''' Pipe-terminated list of state identifiers entered or exited since it was last cleared;
    ''' SenseTrigger refuses a change-triggered transition out of any state listed here.
    ''' </summary>
    Private OperatedStates As String = ""
    
    ''' <summary>
    ''' False until the first SMQueueStep has run the initial default transitions.
    ''' </summary>
    Private SMStarted As Boolean
    
    'The Message sender reference.
    Protected Sender As Object
    
    'Specific queue to backup messages for the SM
    Private TheQueue As F_Control_Non4W_PMSMQueue = New F_Control_Non4W_PMSMQueue
    
    ''' <summary>
    ''' Takes at most one transition per call, testing the candidates in the fixed order written
    ''' below, and sets RetValue to True if one fired or False if none did. The change-driven
    ''' transitions can only fire when ChangeEventsActive is True. The NotIn default transition
    ''' fires whatever that argument is.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        ' Holds the identifier of the source state whose transition is being tested, and
        ' SenseTrigger checks it against OperatedStates.
        Dim TriggerText As String
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_MOVING_LEFT) Then
            TriggerText = "61dc931c-f6ee-47cc-a449-f5e852da7d4e"
            ' Reversal toward right on a rising edge of ChgFlg2 (required position became RIGHT)
            ' when the position differs from the required one or common drive is on. Because this
            ' case is tested first, a simultaneous ChgFlg4 edge cannot win: that branch needs
            ' common drive off, and with equal positions this one needs it on.
            If (((d12in_Required_PM_Position.GetLatchedValue <> D35in_PM_Position.GetLatchedValue) _
                        Or ((d12in_Required_PM_Position.GetLatchedValue = D35in_PM_Position.GetLatchedValue) _
                        And (D37in_Con_Common_Drive.GetLatchedValue = True))) _
                        And Me.SenseTrigger(ChgFlg2, ChangeEventsActive, TriggerText)) Then
                Me.RtsExit_MOVING_LEFT()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exiting, "7b0e178d-94c9-4d14-b031-4a3c790a7974", 0, SimSupport.SimPrimitives.NullString)
                ' Move_Left is cleared in the transition action because RtsEnter_MOVING_RIGHT only
                ' raises Move_Right; without this line both direction outputs would be True
                ' together.
                d39out_Move_Left.SetValue(False)
                Me.RtsEnter_MOVING_RIGHT()
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_MOVING_LEFT) Then
            TriggerText = "61dc931c-f6ee-47cc-a449-f5e852da7d4e"
            ' Stops when the required position becomes UNCOMMANDED (ChgFlg3), with no other guard.
            If (Me.SenseTrigger(ChgFlg3, ChangeEventsActive, TriggerText)) Then
                Me.RtsExit_MOVING_LEFT()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exiting, "d9ed515d-a28c-41e0-b9e6-cedbb9ae3269", 0, SimSupport.SimPrimitives.NullString)
                Me.RtsEnter_STOPPED()
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_MOVING_LEFT) Then
            TriggerText = "61dc931c-f6ee-47cc-a449-f5e852da7d4e"
            ' ChgFlg4 rises when the measured position first equals the required one; stopping
            ' then also needs common drive to be off.
            If (((D37in_Con_Common_Drive.GetLatchedValue <> True)) _
                        And Me.SenseTrigger(ChgFlg4, ChangeEventsActive, TriggerText)) Then
                Me.RtsExit_MOVING_LEFT()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exiting, "e93b5d8e-fa23-48e1-9257-47298eab262a", 0, SimSupport.SimPrimitives.NullString)
                Me.RtsEnter_STOPPED()
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_MOVING_RIGHT) Then
            TriggerText = "292c6080-71f0-4018-9c9a-93d6831d141a"
            ' Mirror of the MOVING_LEFT reversal: a rising edge of ChgFlg5 (required position
            ' became LEFT) with the same position and common-drive guard.
            If (((d12in_Required_PM_Position.GetLatchedValue <> D35in_PM_Position.GetLatchedValue) _
                        Or ((d12in_Required_PM_Position.GetLatchedValue = D35in_PM_Position.GetLatchedValue) _
                        And (D37in_Con_Common_Drive.GetLatchedValue = True))) _
                        And Me.SenseTrigger(ChgFlg5, ChangeEventsActive, TriggerText)) Then
                Me.RtsExit_MOVING_RIGHT()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exiting, "9ca83613-5fd6-41bc-bd71-dcecc1303de1", 0, SimSupport.SimPrimitives.NullString)
                ' Clears Move_Right before entering MOVING_LEFT, because RtsEnter_MOVING_LEFT does
                ' not touch it.
                D38out_Move_Right.SetValue(False)
                Me.RtsEnter_MOVING_LEFT()
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_MOVING_RIGHT) Then
            TriggerText = "292c6080-71f0-4018-9c9a-93d6831d141a"
            ' Stops on a required position of UNCOMMANDED, using ChgFlg6, whose expression is
            ' identical to ChgFlg3 but is flagged separately for this transition.
            If (Me.SenseTrigger(ChgFlg6, ChangeEventsActive, TriggerText)) Then
                Me.RtsExit_MOVING_RIGHT()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exiting, "d35d2529-22d3-4cda-8e5e-1609307524dd", 0, SimSupport.SimPrimitives.NullString)
                Me.RtsEnter_STOPPED()
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_MOVING_RIGHT) Then
            TriggerText = "292c6080-71f0-4018-9c9a-93d6831d141a"
            ' Stops when the position is reached (ChgFlg7, the same expression as ChgFlg4) and
            ' common drive is off.
            If (((D37in_Con_Common_Drive.GetLatchedValue <> True)) _
                        And Me.SenseTrigger(ChgFlg7, ChangeEventsActive, TriggerText)) Then
                Me.RtsExit_MOVING_RIGHT()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exiting, "bfa7a5b2-cad2-43c5-bdc8-5073358c05d0", 0, SimSupport.SimPrimitives.NullString)
                Me.RtsEnter_STOPPED()
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_STOPPED) Then
            TriggerText = "eda6894d-8dad-4ceb-a386-4a812b453d4a"
            ' Starts moving left on ChgFlg8 (required LEFT and not yet there, or common drive on)
            ' only while both Con_Active and Con_Drive_Capability read True.
            If ((D40in_Con_Active.GetLatchedValue = True _
                        And D36in_Con_Drive_Capability.GetLatchedValue = True) _
                        And Me.SenseTrigger(ChgFlg8, ChangeEventsActive, TriggerText)) Then
                Me.RtsExit_STOPPED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exiting, "b183516d-6965-4720-8fae-cde12d0ee8c0", 0, SimSupport.SimPrimitives.NullString)
                Me.RtsEnter_MOVING_LEFT()
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_STOPPED) Then
            TriggerText = "eda6894d-8dad-4ceb-a386-4a812b453d4a"
            ' Same guard as the left start but on ChgFlg9 (required RIGHT). t8 and t9 need
            ' different required positions, so at most one of these two branches is enabled at a
            ' time.
            If ((D40in_Con_Active.GetLatchedValue = True _
                        And D36in_Con_Drive_Capability.GetLatchedValue = True) _
                        And Me.SenseTrigger(ChgFlg9, ChangeEventsActive, TriggerText)) Then
                Me.RtsExit_STOPPED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exiting, "2e7ca74e-7058-40de-b758-44b94f09d983", 0, SimSupport.SimPrimitives.NullString)
                Me.RtsEnter_MOVING_RIGHT()
                RetValue = True
                Exit Sub
            End If
        End If
        ' WAITING is left only for STOPPED, on the rising edge of the EfeS state becoming
        ' INITIALISING (ChgFlg10).
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_WAITING) Then
            TriggerText = "87d4673f-8428-42b3-a8e5-d6ff23124ae7"
            If (Me.SenseTrigger(ChgFlg10, ChangeEventsActive, TriggerText)) Then
                Me.RtsExit_WAITING()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exiting, "2d43b88c-5a3f-4a2a-ba7b-c08c2db2f924", 0, SimSupport.SimPrimitives.NullString)
                Me.RtsEnter_STOPPED()
                RetValue = True
                Exit Sub
            End If
        End If
        ' Default transition that does not go through SenseTrigger, so it is the only one that can
        ' fire during the startup loop in SMQueueStep, where ChangeEventsActive is False.
        If (RtsCurrent_F_Control_Non4W_PM = RtsF_Control_Non4W_PM_States.RtsF_Control_Non4W_PM_States_NotIn_F_Control_Non4W_PM) Then
            TriggerText = "3be2bbde-f9a4-44d0-84a0-784c78c3c267"
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Entering, "3be2bbde-f9a4-44d0-84a0-784c78c3c267", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyingNow, "3be2bbde-f9a4-44d0-84a0-784c78c3c267", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exiting, "685b2db5-4f86-4e8a-b4b8-f91cfb8fac98", 0, SimSupport.SimPrimitives.NullString)
            Me.RtsDefault_OPERATING()
            RetValue = True
            Exit Sub
        End If
        ' Transition from OPERATING back to itself on ChgFlg1 (NO_OPERATING_VOLTAGE, BOOTING or
        ' FALLBACK_MODE). It exits whatever substate is active, then re-enters OPERATING and
        ' WAITING, which resets all outputs. It is tested last, so an enabled substate transition
        ' in the same pass is taken first.
        If (RtsCurrent_F_Control_Non4W_PM = RtsF_Control_Non4W_PM_States.RtsF_Control_Non4W_PM_States_OPERATING) Then
            TriggerText = "111f1c52-74a6-40ab-b4c4-e848bacf2ba8"
            If (Me.SenseTrigger(ChgFlg1, ChangeEventsActive, TriggerText)) Then
                Me.RtsExit_OPERATING()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exiting, "6071f8ce-5e79-44e1-8dfa-fcb1ab9c39f9", 0, SimSupport.SimPrimitives.NullString)
                Me.RtsDefault_OPERATING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' Reached only when no case above fired; callers loop or stop on this False.
        RetValue = False
    End Sub
    
    'Pre-defined SM Specific code for SM initialisation.
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        ' Registers the model identifier with the simulation primitives before initialising them.
        SimSupport.SimPrimitives.SimSetModelId("4c08eca8-2c0d-431d-b824-666f54eb25b6")
        SimSupport.SimPrimitives.SimInitialize()
        CurrentTime = New SMSupport.Time()
        ' Registers this instance with synchronous notification and hands over the three shared
        ' callbacks through which attributes are read and written and events are injected.
        SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyingSync, "c7ff7865-6433-4d02-a30a-1bae19202ca7", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        SMSupport.RtsBase.RtsLock(RtsBusy)
        ' Both levels start in their NotIn values. This is what lets the first RtsRunToCompletion
        ' take the default path into OPERATING and then WAITING.
        RtsCurrent_F_Control_Non4W_PM = RtsF_Control_Non4W_PM_States.RtsF_Control_Non4W_PM_States_NotIn_F_Control_Non4W_PM
        RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_NotIn_OPERATING
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    
    'Pre-defined SM Specific code for SM termination.
    Public Sub SMGTerminate()
        ' Removes this instance from the simulation primitives; the instance should not be stepped
        ' afterwards.
        SimSupport.SimPrimitives.RtsUnregister(Me)
    End Sub
    
    ''' <summary>
    ''' Each RtsEnter_ helper follows the same order: record the state identifier once in
    ''' OperatedStates, send the Entering notification, tell SimCore the state's path, set the state
    ''' variable, then drive the outputs.
    ''' </summary>
    Private Sub RtsEnter_OPERATING()
        If (OperatedStates.Contains("111f1c52-74a6-40ab-b4c4-e848bacf2ba8|") = False) Then
            OperatedStates = OperatedStates & "111f1c52-74a6-40ab-b4c4-e848bacf2ba8|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Entering, "111f1c52-74a6-40ab-b4c4-e848bacf2ba8", 0, SimSupport.SimPrimitives.NullString)
        Me.SimCore.EnterState("111f1c52-74a6-40ab-b4c4-e848bacf2ba8", "OPERATING")
        RtsCurrent_F_Control_Non4W_PM = RtsF_Control_Non4W_PM_States.RtsF_Control_Non4W_PM_States_OPERATING
        ' Entering OPERATING forces a known safe output set: both directions off and drive stop
        ' on. Every later substate starts from these values.
        Me.d39out_Move_Left.SetValue(False)
        Me.D38out_Move_Right.SetValue(False)
        Me.d34out_Drive_Stop.SetValue(True)
    End Sub
    
    ''' <summary>
    ''' Raises Move_Left and releases drive stop but leaves Move_Right untouched. Callers coming
    ''' from MOVING_RIGHT clear it in the transition action, and STOPPED has already cleared it.
    ''' </summary>
    Private Sub RtsEnter_MOVING_LEFT()
        If (OperatedStates.Contains("61dc931c-f6ee-47cc-a449-f5e852da7d4e|") = False) Then
            OperatedStates = OperatedStates & "61dc931c-f6ee-47cc-a449-f5e852da7d4e|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Entering, "61dc931c-f6ee-47cc-a449-f5e852da7d4e", 0, SimSupport.SimPrimitives.NullString)
        Me.SimCore.EnterState("61dc931c-f6ee-47cc-a449-f5e852da7d4e", "OPERATING::MOVING_LEFT")
        RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_MOVING_LEFT
        Me.d39out_Move_Left.SetValue(True)
        Me.d34out_Drive_Stop.SetValue(False)
    End Sub
    
    ''' <summary>
    ''' Counterpart of RtsEnter_MOVING_LEFT; Move_Left is cleared by the caller, not here.
    ''' </summary>
    Private Sub RtsEnter_MOVING_RIGHT()
        If (OperatedStates.Contains("292c6080-71f0-4018-9c9a-93d6831d141a|") = False) Then
            OperatedStates = OperatedStates & "292c6080-71f0-4018-9c9a-93d6831d141a|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Entering, "292c6080-71f0-4018-9c9a-93d6831d141a", 0, SimSupport.SimPrimitives.NullString)
        Me.SimCore.EnterState("292c6080-71f0-4018-9c9a-93d6831d141a", "OPERATING::MOVING_RIGHT")
        RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_MOVING_RIGHT
        Me.D38out_Move_Right.SetValue(True)
        Me.d34out_Drive_Stop.SetValue(False)
    End Sub
    
    ''' <summary>
    ''' Clears both direction outputs and sets drive stop, whichever moving state it was entered
    ''' from.
    ''' </summary>
    Private Sub RtsEnter_STOPPED()
        If (OperatedStates.Contains("eda6894d-8dad-4ceb-a386-4a812b453d4a|") = False) Then
            OperatedStates = OperatedStates & "eda6894d-8dad-4ceb-a386-4a812b453d4a|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Entering, "eda6894d-8dad-4ceb-a386-4a812b453d4a", 0, SimSupport.SimPrimitives.NullString)
        Me.SimCore.EnterState("eda6894d-8dad-4ceb-a386-4a812b453d4a", "OPERATING::STOPPED")
        RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_STOPPED
        Me.d39out_Move_Left.SetValue(False)
        Me.D38out_Move_Right.SetValue(False)
        Me.d34out_Drive_Stop.SetValue(True)
    End Sub
    
    ''' <summary>
    ''' Changes no outputs, so the values set by RtsEnter_OPERATING stay in force while waiting.
    ''' </summary>
    Private Sub RtsEnter_WAITING()
        If (OperatedStates.Contains("87d4673f-8428-42b3-a8e5-d6ff23124ae7|") = False) Then
            OperatedStates = OperatedStates & "87d4673f-8428-42b3-a8e5-d6ff23124ae7|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Entering, "87d4673f-8428-42b3-a8e5-d6ff23124ae7", 0, SimSupport.SimPrimitives.NullString)
        Me.SimCore.EnterState("87d4673f-8428-42b3-a8e5-d6ff23124ae7", "OPERATING::WAITING")
        RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_WAITING
    End Sub
    
    ''' <summary>
    ''' Each RtsExit_ helper acts only if its state is current, so calling it from the wrong state
    ''' does nothing. It sends NotifyingNow and then the matching RtsExitSSOf_ helper.
    ''' </summary>
    Private Sub RtsExit_OPERATING()
        If (RtsCurrent_F_Control_Non4W_PM = RtsF_Control_Non4W_PM_States.RtsF_Control_Non4W_PM_States_OPERATING) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyingNow, "111f1c52-74a6-40ab-b4c4-e848bacf2ba8", 0, SimSupport.SimPrimitives.NullString)
            Me.RtsExitSSOf_OPERATING()
        End If
    End Sub
    
    Private Sub RtsExit_MOVING_LEFT()
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_MOVING_LEFT) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyingNow, "61dc931c-f6ee-47cc-a449-f5e852da7d4e", 0, SimSupport.SimPrimitives.NullString)
            Me.RtsExitSSOf_MOVING_LEFT()
        End If
    End Sub
    
    Private Sub RtsExit_MOVING_RIGHT()
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_MOVING_RIGHT) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyingNow, "292c6080-71f0-4018-9c9a-93d6831d141a", 0, SimSupport.SimPrimitives.NullString)
            Me.RtsExitSSOf_MOVING_RIGHT()
        End If
    End Sub
    
    Private Sub RtsExit_STOPPED()
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_STOPPED) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyingNow, "eda6894d-8dad-4ceb-a386-4a812b453d4a", 0, SimSupport.SimPrimitives.NullString)
            Me.RtsExitSSOf_STOPPED()
        End If
    End Sub
    
    Private Sub RtsExit_WAITING()
        If (RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_WAITING) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyingNow, "87d4673f-8428-42b3-a8e5-d6ff23124ae7", 0, SimSupport.SimPrimitives.NullString)
            Me.RtsExitSSOf_WAITING()
        End If
    End Sub
    
    ''' <summary>
    ''' Default path into the hierarchy: notify the initial pseudo-state, enter OPERATING, notify
    ''' the transition, then enter WAITING as the default substate. RtsRunToCompletion uses it both
    ''' at start-up and for the ChgFlg1 re-entry.
    ''' </summary>
    Private Sub RtsDefault_OPERATING()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Entering, "4b511a9d-6733-4416-b99b-17d749a6cd45", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyingNow, "4b511a9d-6733-4416-b99b-17d749a6cd45", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_OPERATING()
        ' Must come after RtsEnter_OPERATING, because WAITING relies on the outputs that
        ' OPERATING's entry has just set.
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.Exiting, "fe4fc912-45ae-484c-a8a8-60d7b4666386", 0, SimSupport.SimPrimitives.NullString)
        Me.RtsEnter_WAITING()
    End Sub
    
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Control_Non4W_PM)
    End Sub
    
    ''' <summary>
    ''' Callback for reading attributes by name. For the two state variables and RtsBusy, it
    ''' converts the field to a string in Value and returns the converter's code. $ClassID and
    ''' $Model return fixed identifiers matching those passed in SMGInitialize. Any name not matched
    ''' leaves Value untouched and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Control_Non4W_PM)
        Dim ThisRetVal As Integer = 0
        If (Name = "RtsCurrent_F_Control_Non4W_PM") Then
            ThisRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Control_Non4W_PM, "RtsF_Control_Non4W_PM_States")
        End If
        If (Name = "RtsCurrent_OPERATING") Then
            ThisRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING, "RtsF_Control_Non4W_PMOPERATING_States")
        End If
        If (Name = "RtsBusy") Then
            ThisRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "RtsCurrent_F_Control_Non4W_PM") Then
            ThisRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Control_Non4W_PM, "RtsF_Control_Non4W_PM_States")
        End If
        If (Name = "RtsCurrent_OPERATING") Then
            ThisRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING, "RtsF_Control_Non4W_PMOPERATING_States")
        End If
        If (Name = "RtsBusy") Then
            ThisRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "$ClassID") Then
            Value = "c7ff7865-6433-4d02-a30a-1bae19202ca7"
        End If
        If (Name = "$Model") Then
            Value = "4c08eca8-2c0d-431d-b824-666f54eb25b6"
        End If
        ' Value becomes a count followed by pipe-separated names, e.g.
        ' "6|RtsCurrent_F_Control_Non4W_PM|RtsCurrent_OPERATING|RtsBusy|..." with each of the
        ' three names appearing twice, so the leading count matches the six entries.
        If (Name = "$AttributeNames") Then
            Value = "6"
            Value = Value & "|" & "RtsCurrent_F_Control_Non4W_PM"
            Value = Value & "|" & "RtsCurrent_OPERATING"
            Value = Value & "|" & "RtsBusy"
            Value = Value & "|" & "RtsCurrent_F_Control_Non4W_PM"
            Value = Value & "|" & "RtsCurrent_OPERATING"
            Value = Value & "|" & "RtsBusy"
        End If
        ' Only the conversion branches set a non-zero code; the $-queries always report 0.
        RetValue = ThisRetVal
    End Sub
    
    ''' <summary>
    ''' Callback for writing attributes by name. It starts from the current field value, lets the
    ''' converter parse Value into it, and stores the result back with CType, so an unparsed string
    ''' leaves the field as the converter returns it. An unknown name returns 0 and changes nothing.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Control_Non4W_PM)
        Dim NewValue As Object
        Dim ThisRetVal As Integer
        Dim RetVal As Integer = 0
        If (Name = "RtsCurrent_F_Control_Non4W_PM") Then
            NewValue = pInstance.RtsCurrent_F_Control_Non4W_PM
            ThisRetVal = SMSupport.TypeConverterBase.ConvertFromString(NewValue, Value, "RtsF_Control_Non4W_PM_States", GetType(RtsF_Control_Non4W_PM_States))
            pInstance.RtsCurrent_F_Control_Non4W_PM = CType(NewValue, RtsF_Control_Non4W_PM_States)
            RetVal = ThisRetVal
        End If
        If (Name = "RtsCurrent_OPERATING") Then
            NewValue = pInstance.RtsCurrent_OPERATING
            ThisRetVal = SMSupport.TypeConverterBase.ConvertFromString(NewValue, Value, "RtsF_Control_Non4W_PMOPERATING_States", GetType(RtsF_Control_Non4W_PMOPERATING_States))
            pInstance.RtsCurrent_OPERATING = CType(NewValue, RtsF_Control_Non4W_PMOPERATING_States)
            RetVal = ThisRetVal
        End If
        If (Name = "RtsBusy") Then
            NewValue = pInstance.RtsBusy
            ThisRetVal = SMSupport.TypeConverterBase.ConvertFromString(NewValue, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
            pInstance.RtsBusy = CType(NewValue, SMSupport.RtsSemaphore)
            RetVal = ThisRetVal
        End If
        RetValue = RetVal
    End Sub
    
    ''' <summary>
    ''' Exits the active substate first, then marks OPERATING as holding no substate.
    ''' RtsDefault_OPERATING therefore always starts from NotIn_OPERATING.
    ''' </summary>
    Private Sub RtsExitSSOf_OPERATING()
        If (OperatedStates.Contains("111f1c52-74a6-40ab-b4c4-e848bacf2ba8|") = False) Then
            OperatedStates = OperatedStates & "111f1c52-74a6-40ab-b4c4-e848bacf2ba8|"
        End If
        ' With NotIn_OPERATING no case matches, so nothing is exited and only the reset below
        ' applies.
        Select Case RtsCurrent_OPERATING
            
            Case RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_MOVING_LEFT
                Me.RtsExit_MOVING_LEFT()
                
            Case RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_MOVING_RIGHT
                Me.RtsExit_MOVING_RIGHT()
                
            Case RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_STOPPED
                Me.RtsExit_STOPPED()
                
            Case RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_WAITING
                Me.RtsExit_WAITING()
                
        End Select
        RtsCurrent_OPERATING = RtsF_Control_Non4W_PMOPERATING_States.RtsF_Control_Non4W_PMOPERATING_States_NotIn_OPERATING
    End Sub
    
    ''' <summary>
    ''' Substate exit hooks only record the state identifier, and with it block further
    ''' change-triggered exits from that state in the current pass.
    ''' </summary>
    Private Sub RtsExitSSOf_MOVING_LEFT()
        If (OperatedStates.Contains("61dc931c-f6ee-47cc-a449-f5e852da7d4e|") = False) Then
            OperatedStates = OperatedStates & "61dc931c-f6ee-47cc-a449-f5e852da7d4e|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_MOVING_RIGHT()
        If (OperatedStates.Contains("292c6080-71f0-4018-9c9a-93d6831d141a|") = False) Then
            OperatedStates = OperatedStates & "292c6080-71f0-4018-9c9a-93d6831d141a|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_STOPPED()
        If (OperatedStates.Contains("eda6894d-8dad-4ceb-a386-4a812b453d4a|") = False) Then
            OperatedStates = OperatedStates & "eda6894d-8dad-4ceb-a386-4a812b453d4a|"
        End If
    End Sub
    
    Private Sub RtsExitSSOf_WAITING()
        If (OperatedStates.Contains("87d4673f-8428-42b3-a8e5-d6ff23124ae7|") = False) Then
            OperatedStates = OperatedStates & "87d4673f-8428-42b3-a8e5-d6ff23124ae7|"
        End If
    End Sub
    
    ''' <summary>
    ''' Stores the new time and always reports a TTL of 10000.0, converted to Duration; no state or
    ''' output depends on the time here.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        Dim NewTTLDuration As SMSupport.Duration = CType(10000.0R, SMSupport.Duration)
        Me.CurrentTime = NewCurrentTime
        TTL = NewTTLDuration
    End Sub
    
    ''' <summary>
    ''' Per-step driver, with an order that matters: one-time start-up, queued messages, time
    ''' update, then input-change processing.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        Dim RetVal As Boolean
        ' Runs RtsRunToCompletion until it reports nothing fired. With ChangeEventsActive False,
        ' the first call takes the default entry and returns True, and the second finds no enabled
        ' transition and returns False, so the loop ends after two calls.
        If ((Me.SMStarted = False)) Then
            RetVal = True
            Do While (RetVal = True)
                Me.RtsRunToCompletion(RetVal)
            Loop
            Me.SMStarted = True
        End If
        ' Queued messages are handled before RunChangeEvents, so anything they change is seen when
        ' the inputs are evaluated.
        Me.GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        Me.RunChangeEvents()
    End Sub
    
    ''' <summary>
    ''' Converts input changes into state transitions. Each trigger expression tN is evaluated from
    ''' latched port values, and ChgFlgN is set on its rising edge against ChgFlgLastN.
    ''' RtsRunToCompletion then runs ten times with change events active. After the last values are
    ''' saved, a loop re-examines the ports while at least one port's Decrement reports True.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetVal As Boolean
        Dim Localchgflg3 As Boolean
        Dim Localchgflg9 As Boolean
        Dim Localchgflg5 As Boolean
        Dim Localchgflg4 As Boolean
        Dim Localchgflg2 As Boolean
        Dim Localchgflg6 As Boolean
        Dim Localchgflg7 As Boolean
        Dim Localchgflg8 As Boolean
        Dim Localchgflg10 As Boolean
        Dim Localchgflg1 As Boolean
        RetVal = False
        Dim t3 As Boolean
        ' Trigger expressions are computed once here and reused both for the edge test and for
        ' saving the last values below.
        t3 = (Me.d12in_Required_PM_Position.GetLatchedValue = "UNCOMMANDED")
        Me.ChgFlg3 = Me.EvalTrigger(t3, Me.ChgFlgLast3)
        Dim t9 As Boolean
        t9 = ((Me.d12in_Required_PM_Position.GetLatchedValue = "RIGHT") _
                    And ((Me.d12in_Required_PM_Position.GetLatchedValue <> Me.D35in_PM_Position.GetLatchedValue) _
                    Or ((Me.d12in_Required_PM_Position.GetLatchedValue = Me.D35in_PM_Position.GetLatchedValue) _
                    And (Me.D37in_Con_Common_Drive.GetLatchedValue = True))))
        Me.ChgFlg9 = Me.EvalTrigger(t9, Me.ChgFlgLast9)
        Dim t5 As Boolean
        t5 = (Me.d12in_Required_PM_Position.GetLatchedValue = "LEFT")
        Me.ChgFlg5 = Me.EvalTrigger(t5, Me.ChgFlgLast5)
        Dim t4 As Boolean
        ' t4 and t7 are the same test (position reached), as are t3 and t6. Each transition gets
        ' its own flag so one transition's edge handling cannot consume another's.
        t4 = (Me.D35in_PM_Position.GetLatchedValue = Me.d12in_Required_PM_Position.GetLatchedValue)
        Me.ChgFlg4 = Me.EvalTrigger(t4, Me.ChgFlgLast4)
        Dim t2 As Boolean
        t2 = (Me.d12in_Required_PM_Position.GetLatchedValue = "RIGHT")
        Me.ChgFlg2 = Me.EvalTrigger(t2, Me.ChgFlgLast2)
        Dim t6 As Boolean
        t6 = (Me.d12in_Required_PM_Position.GetLatchedValue = "UNCOMMANDED")
        Me.ChgFlg6 = Me.EvalTrigger(t6, Me.ChgFlgLast6)
        Dim t7 As Boolean
        t7 = (Me.D35in_PM_Position.GetLatchedValue = Me.d12in_Required_PM_Position.GetLatchedValue)
        Me.ChgFlg7 = Me.EvalTrigger(t7, Me.ChgFlgLast7)
        Dim t8 As Boolean
        t8 = ((Me.d12in_Required_PM_Position.GetLatchedValue = "LEFT") _
                    And ((Me.d12in_Required_PM_Position.GetLatchedValue <> Me.D35in_PM_Position.GetLatchedValue) _
                    Or ((Me.d12in_Required_PM_Position.GetLatchedValue = Me.D35in_PM_Position.GetLatchedValue) _
                    And (Me.D37in_Con_Common_Drive.GetLatchedValue = True))))
        Me.ChgFlg8 = Me.EvalTrigger(t8, Me.ChgFlgLast8)
        Dim t10 As Boolean
        ' t10 and t1 read the EfeS state input; they drive WAITING->STOPPED and the OPERATING
        ' re-entry.
        t10 = (Me.d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING")
        Me.ChgFlg10 = Me.EvalTrigger(t10, Me.ChgFlgLast10)
        Dim t1 As Boolean
        ' True for any of the three listed EfeS states; moving from one listed state to another
        ' keeps t1 True, so it produces no new edge.
        t1 = ((Me.d51in_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE") _
                    Or ((Me.d51in_EST_EfeS_State.GetLatchedValue = "BOOTING") _
                    Or (Me.d51in_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")))
        Me.ChgFlg1 = Me.EvalTrigger(t1, Me.ChgFlgLast1)
        ' Clearing OperatedStates first lets every state fire once in this batch. Example: in
        ' STOPPED with ChgFlg8 set, pass one goes to MOVING_LEFT and records STOPPED and
        ' MOVING_LEFT. In pass two, a ChgFlg2 edge cannot reverse it, because MOVING_LEFT is
        ' already listed.
        Me.OperatedStates = ""
        ' Ten passes give a chain of transitions room to finish, since each state can be left at
        ' most once per batch; surplus passes find nothing enabled and change nothing.
        Me.RtsRunToCompletion(RetVal, True)
        Me.RtsRunToCompletion(RetVal, True)
        Me.RtsRunToCompletion(RetVal, True)
        Me.RtsRunToCompletion(RetVal, True)
        Me.RtsRunToCompletion(RetVal, True)
        Me.RtsRunToCompletion(RetVal, True)
        Me.RtsRunToCompletion(RetVal, True)
        Me.RtsRunToCompletion(RetVal, True)
        Me.RtsRunToCompletion(RetVal, True)
        Me.RtsRunToCompletion(RetVal, True)
        ' Last values are saved after the transitions, so next step's edges are measured against
        ' this step's inputs.
        Me.ChgFlgLast3 = t3
        Me.ChgFlgLast9 = t9
        Me.ChgFlgLast5 = t5
        Me.ChgFlgLast4 = t4
        Me.ChgFlgLast2 = t2
        Me.ChgFlgLast6 = t6
        Me.ChgFlgLast7 = t7
        Me.ChgFlgLast8 = t8
        Me.ChgFlgLast10 = t10
        Me.ChgFlgLast1 = t1
        ' Because Decrement is called on every input, the loop keeps going as long as any port
        ' still reports True.
        Do While (Me.DecrementInPorts)
            ' Each expression is evaluated twice, with the ports masked (tN_a) and unmasked
            ' (tN_b). A trigger is replayed only where the unmasked value is True and the masked
            ' one False.
            Me.MaskInPorts(True)
            Dim t3_a As Boolean
            t3_a = (Me.d12in_Required_PM_Position.GetLatchedValue = "UNCOMMANDED")
            Dim t9_a As Boolean
            t9_a = ((Me.d12in_Required_PM_Position.GetLatchedValue = "RIGHT") _
                        And ((Me.d12in_Required_PM_Position.GetLatchedValue <> Me.D35in_PM_Position.GetLatchedValue) _
                        Or ((Me.d12in_Required_PM_Position.GetLatchedValue = Me.D35in_PM_Position.GetLatchedValue) _
                        And (Me.D37in_Con_Common_Drive.GetLatchedValue = True))))
            Dim t5_a As Boolean
            t5_a = (Me.d12in_Required_PM_Position.GetLatchedValue = "LEFT")
            Dim t4_a As Boolean
            t4_a = (Me.D35in_PM_Position.GetLatchedValue = Me.d12in_Required_PM_Position.GetLatchedValue)
            Dim t2_a As Boolean
            t2_a = (Me.d12in_Required_PM_Position.GetLatchedValue = "RIGHT")
            Dim t6_a As Boolean
            t6_a = (Me.d12in_Required_PM_Position.GetLatchedValue = "UNCOMMANDED")
            Dim t7_a As Boolean
            t7_a = (Me.D35in_PM_Position.GetLatchedValue = Me.d12in_Required_PM_Position.GetLatchedValue)
            Dim t8_a As Boolean
            t8_a = ((Me.d12in_Required_PM_Position.GetLatchedValue = "LEFT") _
                        And ((Me.d12in_Required_PM_Position.GetLatchedValue <> Me.D35in_PM_Position.GetLatchedValue) _
                        Or ((Me.d12in_Required_PM_Position.GetLatchedValue = Me.D35in_PM_Position.GetLatchedValue) _
                        And (Me.D37in_Con_Common_Drive.GetLatchedValue = True))))
            Dim t10_a As Boolean
            t10_a = (Me.d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING")
            Dim t1_a As Boolean
            t1_a = ((Me.d51in_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE") _
                        Or ((Me.d51in_EST_EfeS_State.GetLatchedValue = "BOOTING") _
                        Or (Me.d51in_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")))
            ' Unmasking before the _b evaluations matters: the comparison below needs the two
            ' readings taken under different masks.
            Me.MaskInPorts(False)
            Dim t3_b As Boolean
            t3_b = (Me.d12in_Required_PM_Position.GetLatchedValue = "UNCOMMANDED")
            Dim t9_b As Boolean
            t9_b = ((Me.d12in_Required_PM_Position.GetLatchedValue = "RIGHT") _
                        And ((Me.d12in_Required_PM_Position.GetLatchedValue <> Me.D35in_PM_Position.GetLatchedValue) _
                        Or ((Me.d12in_Required_PM_Position.GetLatchedValue = Me.D35in_PM_Position.GetLatchedValue) _
                        And (Me.D37in_Con_Common_Drive.GetLatchedValue = True))))
            Dim t5_b As Boolean
            t5_b = (Me.d12in_Required_PM_Position.GetLatchedValue = "LEFT")
            Dim t4_b As Boolean
            t4_b = (Me.D35in_PM_Position.GetLatchedValue = Me.d12in_Required_PM_Position.GetLatchedValue)
            Dim t2_b As Boolean
            t2_b = (Me.d12in_Required_PM_Position.GetLatchedValue = "RIGHT")
            Dim t6_b As Boolean
            t6_b = (Me.d12in_Required_PM_Position.GetLatchedValue = "UNCOMMANDED")
            Dim t7_b As Boolean
            t7_b = (Me.D35in_PM_Position.GetLatchedValue = Me.d12in_Required_PM_Position.GetLatchedValue)
            Dim t8_b As Boolean
            t8_b = ((Me.d12in_Required_PM_Position.GetLatchedValue = "LEFT") _
                        And ((Me.d12in_Required_PM_Position.GetLatchedValue <> Me.D35in_PM_Position.GetLatchedValue) _
                        Or ((Me.d12in_Required_PM_Position.GetLatchedValue = Me.D35in_PM_Position.GetLatchedValue) _
                        And (Me.D37in_Con_Common_Drive.GetLatchedValue = True))))
            Dim t10_b As Boolean
            t10_b = (Me.d51in_EST_EfeS_State.GetLatchedValue = "INITIALISING")
            Dim t1_b As Boolean
            t1_b = ((Me.d51in_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE") _
                        Or ((Me.d51in_EST_EfeS_State.GetLatchedValue = "BOOTING") _
                        Or (Me.d51in_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")))
            ' The flags are snapshotted before any replay, because each replay below overwrites
            ' all ten ChgFlg fields. After one fires, only that flag stays True into the next loop
            ' iteration.
            Localchgflg3 = Me.ChgFlg3
            Localchgflg9 = Me.ChgFlg9
            Localchgflg5 = Me.ChgFlg5
            Localchgflg4 = Me.ChgFlg4
            Localchgflg2 = Me.ChgFlg2
            Localchgflg6 = Me.ChgFlg6
            Localchgflg7 = Me.ChgFlg7
            Localchgflg8 = Me.ChgFlg8
            Localchgflg10 = Me.ChgFlg10
            Localchgflg1 = Me.ChgFlg1
            ' A replay isolates one trigger: only its flag is left True, OperatedStates is
            ' cleared, and a single RtsRunToCompletion pass is run, so only that transition can be
            ' taken.
            If ((Localchgflg3 And (t3_b And Not t3_a))) Then
                Me.ChgFlg3 = True
                Me.ChgFlg9 = False
                Me.ChgFlg5 = False
                Me.ChgFlg4 = False
                Me.ChgFlg2 = False
                Me.ChgFlg6 = False
                Me.ChgFlg7 = False
                Me.ChgFlg8 = False
                Me.ChgFlg10 = False
                Me.ChgFlg1 = False
                Me.OperatedStates = ""
                Me.RtsRunToCompletion(RetVal, True)
            End If
            If ((Localchgflg9 And (t9_b And Not t9_a))) Then
                Me.ChgFlg3 = False
                Me.ChgFlg9 = True
                Me.ChgFlg5 = False
                Me.ChgFlg4 = False
                Me.ChgFlg2 = False
                Me.ChgFlg6 = False
                Me.ChgFlg7 = False
                Me.ChgFlg8 = False
                Me.ChgFlg10 = False
                Me.ChgFlg1 = False
                Me.OperatedStates = ""
                Me.RtsRunToCompletion(RetVal, True)
            End If
            If ((Localchgflg5 And (t5_b And Not t5_a))) Then
                Me.ChgFlg3 = False
                Me.ChgFlg9 = False
                Me.ChgFlg5 = True
                Me.ChgFlg4 = False
                Me.ChgFlg2 = False
                Me.ChgFlg6 = False
                Me.ChgFlg7 = False
                Me.ChgFlg8 = False
                Me.ChgFlg10 = False
                Me.ChgFlg1 = False
                Me.OperatedStates = ""
                Me.RtsRunToCompletion(RetVal, True)
            End If
            If ((Localchgflg4 And (t4_b And Not t4_a))) Then
                Me.ChgFlg3 = False
                Me.ChgFlg9 = False
                Me.ChgFlg5 = False
                Me.ChgFlg4 = True
                Me.ChgFlg2 = False
                Me.ChgFlg6 = False
                Me.ChgFlg7 = False
                Me.ChgFlg8 = False
                Me.ChgFlg10 = False
                Me.ChgFlg1 = False
                Me.OperatedStates = ""
                Me.RtsRunToCompletion(RetVal, True)
            End If
            If ((Localchgflg2 And (t2_b And Not t2_a))) Then
                Me.ChgFlg3 = False
                Me.ChgFlg9 = False
                Me.ChgFlg5 = False
                Me.ChgFlg4 = False
                Me.ChgFlg2 = True
                Me.ChgFlg6 = False
                Me.ChgFlg7 = False
                Me.ChgFlg8 = False
                Me.ChgFlg10 = False
                Me.ChgFlg1 = False
                Me.OperatedStates = ""
                Me.RtsRunToCompletion(RetVal, True)
            End If
            If ((Localchgflg6 And (t6_b And Not t6_a))) Then
                Me.ChgFlg3 = False
                Me.ChgFlg9 = False
                Me.ChgFlg5 = False
                Me.ChgFlg4 = False
                Me.ChgFlg2 = False
                Me.ChgFlg6 = True
                Me.ChgFlg7 = False
                Me.ChgFlg8 = False
                Me.ChgFlg10 = False
                Me.ChgFlg1 = False
                Me.OperatedStates = ""
                Me.RtsRunToCompletion(RetVal, True)
            End If
            If ((Localchgflg7 And (t7_b And Not t7_a))) Then
                Me.ChgFlg3 = False
                Me.ChgFlg9 = False
                Me.ChgFlg5 = False
                Me.ChgFlg4 = False
                Me.ChgFlg2 = False
                Me.ChgFlg6 = False
                Me.ChgFlg7 = True
                Me.ChgFlg8 = False
                Me.ChgFlg10 = False
                Me.ChgFlg1 = False
                Me.OperatedStates = ""
                Me.RtsRunToCompletion(RetVal, True)
            End If
            If ((Localchgflg8 And (t8_b And Not t8_a))) Then
                Me.ChgFlg3 = False
                Me.ChgFlg9 = False
                Me.ChgFlg5 = False
                Me.ChgFlg4 = False
                Me.ChgFlg2 = False
                Me.ChgFlg6 = False
                Me.ChgFlg7 = False
                Me.ChgFlg8 = True
                Me.ChgFlg10 = False
                Me.ChgFlg1 = False
                Me.OperatedStates = ""
                Me.RtsRunToCompletion(RetVal, True)
            End If
            If ((Localchgflg10 And (t10_b And Not t10_a))) Then
                Me.ChgFlg3 = False
                Me.ChgFlg9 = False
                Me.ChgFlg5 = False
                Me.ChgFlg4 = False
                Me.ChgFlg2 = False
                Me.ChgFlg6 = False
                Me.ChgFlg7 = False
                Me.ChgFlg8 = False
                Me.ChgFlg10 = True
                Me.ChgFlg1 = False
                Me.OperatedStates = ""
                Me.RtsRunToCompletion(RetVal, True)
            End If
            If ((Localchgflg1 And (t1_b And Not t1_a))) Then
                Me.ChgFlg3 = False
                Me.ChgFlg9 = False
                Me.ChgFlg5 = False
                Me.ChgFlg4 = False
                Me.ChgFlg2 = False
                Me.ChgFlg6 = False
                Me.ChgFlg7 = False
                Me.ChgFlg8 = False
                Me.ChgFlg10 = False
                Me.ChgFlg1 = True
                Me.OperatedStates = ""
                Me.RtsRunToCompletion(RetVal, True)
            End If
        Loop
        ' Clears every edge flag so that no edge from this step is seen by a later call to
        ' RtsRunToCompletion.
        Me.ChgFlg3 = False
        Me.ChgFlg9 = False
        Me.ChgFlg5 = False
        Me.ChgFlg4 = False
        Me.ChgFlg2 = False
        Me.ChgFlg6 = False
        Me.ChgFlg7 = False
        Me.ChgFlg8 = False
        Me.ChgFlg10 = False
        Me.ChgFlg1 = False
    End Sub
    
    ''' <summary>
    ''' ExprValue is the transition's ChgFlgN. It returns True only when change events are active,
    ''' the flag is True, and ThisState is not yet recorded in OperatedStates. For example, flag
    ''' True with the state already listed gives False.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim ReturnValue As Boolean
        ReturnValue = False
        ' The trailing pipe keeps the lookup to whole identifiers, matching the way the entry and
        ' exit helpers append them.
        If ((ChangeEventActive = True _
                    AndAlso OperatedStates.Contains(ThisState & "|") = False)) Then
            If (ExprValue = True) Then
                ReturnValue = True
            End If
        End If
        SenseTrigger = ReturnValue
    End Function
    
    ''' <summary>
    ''' Rising-edge detector: False then True gives True, while True then True, True then False, and
    ''' False then False all give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim ReturnValue As Boolean
        ReturnValue = False
        If ((ExprValue = True _
                    AndAlso LastExprValue = False)) Then
            ReturnValue = True
        End If
        EvalTrigger = ReturnValue
    End Function
    
    ''' <summary>
    ''' Returns True if any input port's Decrement returned True; RunChangeEvents keeps its port
    ''' loop running while this is True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim RetVal As Boolean
        ' Or, not OrElse, is used so that every port's Decrement is called on each pass, even
        ' after an earlier port has returned True.
        RetVal = RetVal Or Me.d12in_Required_PM_Position.Decrement
        RetVal = RetVal Or Me.D35in_PM_Position.Decrement
        RetVal = RetVal Or Me.D36in_Con_Drive_Capability.Decrement
        RetVal = RetVal Or Me.D37in_Con_Common_Drive.Decrement
        RetVal = RetVal Or Me.D40in_Con_Active.Decrement
        RetVal = RetVal Or Me.d51in_EST_EfeS_State.Decrement
        DecrementInPorts = RetVal
    End Function
    
    ''' <summary>
    ''' Applies the same mask setting to all six input ports, so that expressions mixing several
    ''' ports are read under one consistent mask.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        Me.d12in_Required_PM_Position.Mask(What)
        Me.D35in_PM_Position.Mask(What)
        Me.D36in_Con_Drive_Capability.Mask(What)
        Me.D37in_Con_Common_Drive.Mask(What)
        Me.D40in_Con_Active.Mask(What)
        Me.d51in_EST_EfeS_State.Mask(What)
    End Sub
    
    ''' <summary>
    ''' Returns this instance's own queue; SMQueueStep drains it through DispatchAllExisting.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue
        Return Me.TheQueue
    End Function
    
    'Specific Queue to backup messages for the SM
    Protected Class F_Control_Non4W_PMSMQueue
        Inherits SMSupport.SMQueue
        
        ''' <summary>
        ''' Records the message's sender in the target's Sender field. The Select has only Case
        ''' Else, so every message id is handled the same way.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim thisTarget As F_Control_Non4W_PM = CType(Target, F_Control_Non4W_PM)
            thisTarget.Sender = Msg.GetSender
            Select Case Msg.GetId
                
                Case Else
            End Select
        End Sub
    End Class
    
    'Each SM will define an extended type conversion class
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
        
    End Class
    
    ''' <summary>
    ''' Simulation core that receives each state's identifier and path from the RtsEnter_ helpers.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
        
    ''' <summary>
    ''' Input with the required position; the triggers compare it with "LEFT", "RIGHT" and
    ''' "UNCOMMANDED" and with the measured position.
    ''' </summary>
    Protected d12in_Required_PM_Position As SySimFWK.OInputPort(Of String)
    
    ''' <summary>
    ''' Output set True on entering OPERATING and STOPPED and False on entering either moving state.
    ''' </summary>
    Protected d34out_Drive_Stop As SySimFWK.OOutputPort(Of Boolean)
    
    Protected D39out_Move_Left As SySimFWK.OOutputPort(Of Boolean)
    
    Protected D38out_Move_Right As SySimFWK.OOutputPort(Of Boolean)
    
    ''' <summary>
    ''' Input with the EfeS state string; it drives t1 and t10 only.
    ''' </summary>
    Protected d51in_EST_EfeS_State As SySimFWK.OInputPort(Of String)
    
    ''' <summary>
    ''' Measured position input, compared with the required position to decide whether a move is
    ''' still needed.
    ''' </summary>
    Protected D35in_PM_Position As SySimFWK.OInputPort(Of String)
    
    ''' <summary>
    ''' This input and the drive-capability input must both read True before STOPPED may start
    ''' either move.
    ''' </summary>
    Protected D40in_Con_Active As SySimFWK.OInputPort(Of Boolean)
    
    Protected D36in_Con_Drive_Capability As SySimFWK.OInputPort(Of Boolean)
    
    ''' <summary>
    ''' Common-drive input: when True, it allows a reversal even if the position is already reached,
    ''' and it blocks the position-reached stop.
    ''' </summary>
    Protected D37in_Con_Common_Drive As SySimFWK.OInputPort(Of Boolean)
    
End Class
End Namespace

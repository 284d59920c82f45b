' Implements the exit handling and time stepping of a queued state machine that tracks input
' channel states in two regions: one for equivalent channels and one for single channels. Every
' exit handler appends its own identifier string once to the shared OperatedStates record. The
' composite exits first exit whichever substate is current, then mark their region as inactive.
' SMQueueStep first finishes the initial run-to-completion, then dispatches queued events and
' advances the timers through SMStep, then runs change events.
Imports SySimFramework
Imports SMSupport
Imports VBSimLibs

Namespace NEW_LS_Components
Partial Public Class F_Detect_Input_Channel_State
Implements SMQueued

	''' <summary>
	''' Leaves the equivalent-channel region. It records this region's marker, runs the exit of the
	''' current substate, and then sets the region to NotIn. If the region is already NotIn, no Case
	''' matches and only the marker is recorded.
	''' </summary>
	Private Sub RtsExitSSOf_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
		' The Contains check keeps each marker at most once in OperatedStates, so repeated exits
		' leave the string unchanged. The trailing "|" separates entries.
		If OperatedStates.Contains("72b67330-ba2f-48da-994f-b5844e4614bc|") = False Then
			OperatedStates &= "72b67330-ba2f-48da-994f-b5844e4614bc|"
		End If
		' Only these four substates have exit handlers here. Any other value, NotIn included,
		' falls through with no substate exit.
		Select Case RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
			Case RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_1
				RtsExit_SWITCHED_ON_1()
			Case RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_1
				RtsExit_SWITCHED_OFF_1()
			Case RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED_1
				RtsExit_OPERATIONL_DISTURBED_1()
			Case RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED_1
				RtsExit_DISTURBED_1()
		End Select
		' The reset comes after the substate exit, so that exit still runs while the region reads
		' as active.
		RtsCurrent_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_NotIn_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
	End Sub

	''' <summary>
	''' Follows the same pattern for the single-channel region, which has three substates.
	''' </summary>
	Private Sub RtsExitSSOf_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE()
		If OperatedStates.Contains("5e4ed76b-9cb2-4cbe-a546-1577109b6eab|") = False Then
			OperatedStates &= "5e4ed76b-9cb2-4cbe-a546-1577109b6eab|"
		End If
		Select Case RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
			Case RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_2
				RtsExit_SWITCHED_ON_2()
			Case RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_2
				RtsExit_SWITCHED_OFF_2()
			Case RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED_2
				RtsExit_DISTURBED_2()
		End Select
		RtsCurrent_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE = RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States.RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_NotIn_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
	End Sub

	''' <summary>
	''' This handler and the leaf handlers below only record their marker. They stop no timers and
	''' change no state variables.
	''' </summary>
	Private Sub RtsExitSSOf_SWITCHED_ON()
		If OperatedStates.Contains("40c14e01-c836-4ea7-be73-b205b5e9b0c2|") = False Then
			OperatedStates &= "40c14e01-c836-4ea7-be73-b205b5e9b0c2|"
		End If
	End Sub

	Private Sub RtsExitSSOf_SWITCHED_OFF()
		If OperatedStates.Contains("b4163b5d-e185-4e0e-857c-6c8ee41f50a7|") = False Then
			OperatedStates &= "b4163b5d-e185-4e0e-857c-6c8ee41f50a7|"
		End If
	End Sub

	Private Sub RtsExitSSOf_OPERATIONL_DISTURBED()
		If OperatedStates.Contains("39888c21-14af-474d-83b9-c90e88bd18d4|") = False Then
			OperatedStates &= "39888c21-14af-474d-83b9-c90e88bd18d4|"
		End If
	End Sub

	Private Sub RtsExitSSOf_DISTURBED()
		If OperatedStates.Contains("d6131873-4d3b-4641-890b-e78abf13a658|") = False Then
			OperatedStates &= "d6131873-4d3b-4641-890b-e78abf13a658|"
		End If
	End Sub

	Private Sub RtsExitSSOf_SWITCHED_ON_1()
		If OperatedStates.Contains("d4cbf606-595c-4958-b57b-9a5c0f8c455a|") = False Then
			OperatedStates &= "d4cbf606-595c-4958-b57b-9a5c0f8c455a|"
		End If
	End Sub

	Private Sub RtsExitSSOf_SWITCHED_OFF_1()
		If OperatedStates.Contains("2ce7c8fb-a8dd-47a4-906e-00a5619dd3b2|") = False Then
			OperatedStates &= "2ce7c8fb-a8dd-47a4-906e-00a5619dd3b2|"
		End If
	End Sub

	Private Sub RtsExitSSOf_OPERATIONL_DISTURBED_1()
		If OperatedStates.Contains("3ec45507-71b7-4411-a354-c874a051170c|") = False Then
			OperatedStates &= "3ec45507-71b7-4411-a354-c874a051170c|"
		End If
	End Sub

	Private Sub RtsExitSSOf_DISTURBED_1()
		If OperatedStates.Contains("28bc5c42-81ec-4b51-bd91-52b06c61b8b7|") = False Then
			OperatedStates &= "28bc5c42-81ec-4b51-bd91-52b06c61b8b7|"
		End If
	End Sub

	Private Sub RtsExitSSOf_SWITCHED_ON_2()
		If OperatedStates.Contains("09da4e6b-1ed2-48b3-81e4-6910af04b9b3|") = False Then
			OperatedStates &= "09da4e6b-1ed2-48b3-81e4-6910af04b9b3|"
		End If
	End Sub

	Private Sub RtsExitSSOf_SWITCHED_OFF_2()
		If OperatedStates.Contains("de7a7530-94bb-40aa-988a-4ef78fdec219|") = False Then
			OperatedStates &= "de7a7530-94bb-40aa-988a-4ef78fdec219|"
		End If
	End Sub

	Private Sub RtsExitSSOf_DISTURBED_2()
		If OperatedStates.Contains("95496448-ec41-4847-b0a6-ccd0a00f73d4|") = False Then
			OperatedStates &= "95496448-ec41-4847-b0a6-ccd0a00f73d4|"
		End If
	End Sub


	''' <summary>
	''' Moves the clock to NewCurrentTime and advances all eight timers before checking any of them.
	''' As a result, every elapsed check and callback sees timers that have been stepped to the same
	''' time.
	''' </summary>
	Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
		' 10000 is the upper bound on TTL when no timer has a shorter TimeToLive. For example,
		' with timers at 250 and 4000 and the rest larger, TTL comes out as 250.
		Dim AggregatedTTL As Duration = CType(10000.0R, Duration)
		Me.CurrentTime = NewCurrentTime
		RtsAttSWITCHED_ON_Timer1.TStep(CurrentTime)
		RtsAttSWITCHED_OFF_Timer1.TStep(CurrentTime)
		RtsAttOPERATIONL_DISTURBED_Timer1.TStep(CurrentTime)
		RtsAttSWITCHED_ON_1_Timer1.TStep(CurrentTime)
		RtsAttSWITCHED_OFF_1_Timer1.TStep(CurrentTime)
		RtsAttOPERATIONL_DISTURBED_1_Timer1.TStep(CurrentTime)
		RtsAttSWITCHED_ON_2_Timer1.TStep(CurrentTime)
		RtsAttSWITCHED_OFF_2_Timer1.TStep(CurrentTime)
		' The timers are checked in a fixed order, so when several elapse in one step their
		' callbacks run in this sequence. Each timer is stopped before its callback, so a restart
		' made inside the callback is not undone here.
		If RtsAttSWITCHED_ON_Timer1.HasElapsed Then
			RtsAttSWITCHED_ON_Timer1.TStop()
			RtsSWITCHED_ON_Timer1_CallBack(Me)
		End If
		If RtsAttSWITCHED_OFF_Timer1.HasElapsed Then
			RtsAttSWITCHED_OFF_Timer1.TStop()
			RtsSWITCHED_OFF_Timer1_CallBack(Me)
		End If
		If RtsAttOPERATIONL_DISTURBED_Timer1.HasElapsed Then
			RtsAttOPERATIONL_DISTURBED_Timer1.TStop()
			RtsOPERATIONL_DISTURBED_Timer1_CallBack(Me)
		End If
		If RtsAttSWITCHED_ON_1_Timer1.HasElapsed Then
			RtsAttSWITCHED_ON_1_Timer1.TStop()
			RtsSWITCHED_ON_1_Timer1_CallBack(Me)
		End If
		If RtsAttSWITCHED_OFF_1_Timer1.HasElapsed Then
			RtsAttSWITCHED_OFF_1_Timer1.TStop()
			RtsSWITCHED_OFF_1_Timer1_CallBack(Me)
		End If
		If RtsAttOPERATIONL_DISTURBED_1_Timer1.HasElapsed Then
			RtsAttOPERATIONL_DISTURBED_1_Timer1.TStop()
			RtsOPERATIONL_DISTURBED_1_Timer1_CallBack(Me)
		End If
		If RtsAttSWITCHED_ON_2_Timer1.HasElapsed Then
			RtsAttSWITCHED_ON_2_Timer1.TStop()
			RtsSWITCHED_ON_2_Timer1_CallBack(Me)
		End If
		If RtsAttSWITCHED_OFF_2_Timer1.HasElapsed Then
			RtsAttSWITCHED_OFF_2_Timer1.TStop()
			RtsSWITCHED_OFF_2_Timer1_CallBack(Me)
		End If
		' TTL is folded in only after all callbacks have run, so timers started or stopped by
		' those callbacks count toward the result.
		AggregatedTTL = Duration.MinOf(AggregatedTTL, RtsAttSWITCHED_ON_Timer1.TimeToLive)
		AggregatedTTL = Duration.MinOf(AggregatedTTL, RtsAttSWITCHED_OFF_Timer1.TimeToLive)
		AggregatedTTL = Duration.MinOf(AggregatedTTL, RtsAttOPERATIONL_DISTURBED_Timer1.TimeToLive)
		AggregatedTTL = Duration.MinOf(AggregatedTTL, RtsAttSWITCHED_ON_1_Timer1.TimeToLive)
		AggregatedTTL = Duration.MinOf(AggregatedTTL, RtsAttSWITCHED_OFF_1_Timer1.TimeToLive)
		AggregatedTTL = Duration.MinOf(AggregatedTTL, RtsAttOPERATIONL_DISTURBED_1_Timer1.TimeToLive)
		AggregatedTTL = Duration.MinOf(AggregatedTTL, RtsAttSWITCHED_ON_2_Timer1.TimeToLive)
		AggregatedTTL = Duration.MinOf(AggregatedTTL, RtsAttSWITCHED_OFF_2_Timer1.TimeToLive)
		' Through the ByRef parameter, the caller learns the smallest remaining timer life, capped
		' at 10000.
		TTL = AggregatedTTL
	End Sub

	''' <summary>
	''' This is the queued entry point. The CurrentTime parameter shadows the class field and
	''' reaches that field only through SMStep.
	''' </summary>
	Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		' On the first call only, run-to-completion is repeated until it reports no further
		' processing. SMStarted then blocks a repeat.
		If SMStarted = False Then
			Dim FurtherProcessingRequired As Boolean = True
			Do While FurtherProcessingRequired
				RtsRunToCompletion(FurtherProcessingRequired, False)
			Loop
			SMStarted = True
		End If
		' Events already in the queue are dispatched before the timers advance, so their effects,
		' such as started timers, are stepped in this same call.
		GetQueue.DispatchAllExisting(Me)
		SMStep(CurrentTime, TTL)
		' Change events run last, after both event dispatch and the timer callbacks have had a
		' chance to alter state.
		RunChangeEvents()
	End Sub


End Class
End Namespace

' Simulates a luminosity-observing function as a hierarchical state machine driven by edges on two
' string input ports. The top level starts in NotIn and moves to NO_OPERATING_VOLTAGE, then to
' OBSERVING_LUMINOSITY, whose substates are WAITING, DAY and NIGHT. SMQueueStep is the per-tick
' entry point: on first use it performs the initial transition, then dispatches queued messages,
' updates time and calls RunChangeEvents. RunChangeEvents turns input values into rising-edge
' flags and runs RtsRunToCompletion passes that fire at most one transition each. Entering DAY or
' NIGHT writes "Day" or "Night" to the output port.
Imports SySimFWK
Imports SimSupport.SimPrimitives
Namespace Simulation_Package
<System.ComponentModel.ToolBoxItem(False)> _
Public Class F_Observe_Luminosity
	Implements SMSupport.SMQueued

#Region "State variables"

	''' <summary>
	''' Top-level state; it stays NotIn from SMGInitialize until the first SMQueueStep performs the
	''' initial transition.
	''' </summary>
	Private RtsCurrent_F_Observe_Luminosity As RtsF_Observe_Luminosity_States

	''' <summary>
	''' Substate of OBSERVING_LUMINOSITY; it is reset to NotIn whenever OBSERVING_LUMINOSITY is
	''' exited, so substate checks in RtsRunToCompletion match nothing while the top level is
	''' elsewhere.
	''' </summary>
	Private RtsCurrent_OBSERVING_LUMINOSITY As RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States

	''' <summary>
	''' Created and held only while SMGInitialize sets both state variables.
	''' </summary>
	Private RtsBusy As SMSupport.RtsSemaphore


	Public Enum RtsF_Observe_Luminosity_States
		RtsF_Observe_Luminosity_States_NO_OPERATING_VOLTAGE = 0
		RtsF_Observe_Luminosity_States_OBSERVING_LUMINOSITY = 1
		RtsF_Observe_Luminosity_States_NotIn_F_Observe_Luminosity = 2
	End Enum

	Public Enum RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States
		RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_DAY = 0
		RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_NIGHT = 1
		RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_WAITING = 2
		RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_NotIn_OBSERVING_LUMINOSITY = 3
	End Enum


#End Region

	''' <summary>
	''' Each ChgFlgLastN holds its trigger expression's value from the previous RunChangeEvents
	''' call, and ChgFlgN is true only for a rising edge found in the current call; the flags are
	''' cleared again before RunChangeEvents returns.
	''' </summary>
	Private ChgFlgLast7 As Boolean

	Private ChgFlg7 As Boolean

	Private ChgFlgLast3 As Boolean

	Private ChgFlg3 As Boolean

	Private ChgFlgLast4 As Boolean

	Private ChgFlg4 As Boolean

	Private ChgFlgLast6 As Boolean

	Private ChgFlg6 As Boolean

	Private ChgFlgLast1 As Boolean

	Private ChgFlg1 As Boolean

	Private ChgFlgLast2 As Boolean

	Private ChgFlg2 As Boolean

	Private ChgFlgLast5 As Boolean

	Private ChgFlg5 As Boolean
    Const TickDivider As Single = 0.05

	Private CurrentTime As SMSupport.Time
	''' <summary>
	''' Pipe-terminated list of state ids entered or exited during the current pass; SenseTrigger
	''' refuses to fire from any state listed here, which limits each state to one move per pass.
	''' </summary>
	Dim OperatedStates As String = ""
	''' <summary>
	''' Set after the first SMQueueStep has driven the machine out of NotIn, so the initial
	''' transition runs once.
	''' </summary>
	Private SMStarted As Boolean
	Protected Sender As Object

	Dim TheQueue As New F_Observe_LuminositySMQueue()
    WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Only RtsEnter_DAY and RtsEnter_NIGHT write this port, so entering WAITING leaves its
    ''' previous value in place.
    ''' </summary>
    Protected d21out_Observed_Luminosity As OOutputPort(Of String)
    Protected D9in_Sensed_Luminosity As OInputPort(Of String)
    Protected d51in_EST_EfeS_State As OInputPort(Of String)
#Region "State machines"


	''' <summary>
	''' Performs at most one transition and sets RetValue to True when one fired. Substate
	''' transitions are tested before top-level ones, and each branch returns right after its
	''' transition. Example: in DAY with both ChgFlg4 (Night) and ChgFlg3 (NO_OPERATING_VOLTAGE)
	''' set, the first pass moves DAY to NIGHT and records both ids. On the next pass the NIGHT
	''' check is blocked, and OBSERVING_LUMINOSITY exits to NO_OPERATING_VOLTAGE.
	''' </summary>
	Private Sub RtsRunToCompletion(
		ByRef RetValue As Boolean, Optional ChangeEventsActive As Boolean = False)

		Dim ThisState As String = Nothing

		If (RtsCurrent_OBSERVING_LUMINOSITY = RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_DAY) Then

			ThisState = "20c24965-799e-4d0a-85a0-c0e3d03fcaa2"

			If (SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState)) Then

				RtsExit_DAY()
				RtsNotify(
					Me,
					NotifyEnum.NotifyTransition,
					"314511b1-5e91-4a11-9997-6c1cc5466f56",
					0,
					NullString)

				RtsEnter_NIGHT()
				RetValue = True
				Return
			End If
		End If

		If (RtsCurrent_OBSERVING_LUMINOSITY = RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_NIGHT) Then

			ThisState = "715b14bd-3b2d-4acb-9bb4-7ddd26da8ffd"

			If (SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState)) Then

				RtsExit_NIGHT()
				RtsNotify(
					Me,
					NotifyEnum.NotifyTransition,
					"17a94fbc-26be-49bf-a15b-101755b39c99",
					0,
					NullString)

				RtsEnter_DAY()
				RetValue = True
				Return
			End If
		End If

		' WAITING has two outgoing transitions, to DAY on ChgFlg6 and to NIGHT on ChgFlg7; both
		' test the same luminosity port against different strings, so they cannot both be set in
		' one pass.
		If (RtsCurrent_OBSERVING_LUMINOSITY = RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_WAITING) Then

			ThisState = "35d9dccf-cd5c-4bca-821a-69e1d73b8212"

			If (SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState)) Then

				RtsExit_WAITING()
				RtsNotify(
					Me,
					NotifyEnum.NotifyTransition,
					"e409ceca-8de3-43f9-acfe-1546e9ecef3b",
					0,
					NullString)

				RtsEnter_DAY()
				RetValue = True
				Return
			End If
		End If

		If (RtsCurrent_OBSERVING_LUMINOSITY = RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_WAITING) Then

			ThisState = "35d9dccf-cd5c-4bca-821a-69e1d73b8212"

			If (SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState)) Then

				RtsExit_WAITING()
				RtsNotify(
					Me,
					NotifyEnum.NotifyTransition,
					"06b8e396-bf02-4c1d-ac98-f613aabd2518",
					0,
					NullString)

				RtsEnter_NIGHT()
				RetValue = True
				Return
			End If
		End If

		' The initial transition needs no trigger, so it also fires when change events are
		' inactive. The Else branch covers every other top-level state, so RetValue is set here
		' without an explicit Return.
		If (RtsCurrent_F_Observe_Luminosity = RtsF_Observe_Luminosity_States.RtsF_Observe_Luminosity_States_NotIn_F_Observe_Luminosity) Then

			ThisState = "0d1b33f0-bbb9-4ce1-ae26-ad37f952b2ec"

			RtsNotify(
				Me,
				NotifyEnum.NotifyEntry,
				"0d1b33f0-bbb9-4ce1-ae26-ad37f952b2ec",
				0,
				NullString)
			RtsNotify(
				Me,
				NotifyEnum.NotifyExit,
				"0d1b33f0-bbb9-4ce1-ae26-ad37f952b2ec",
				0,
				NullString)
			RtsNotify(
				Me,
				NotifyEnum.NotifyTransition,
				"cda7f4d8-5032-4bf4-b47e-2d76900b90b1",
				0,
				NullString)
			RtsEnter_NO_OPERATING_VOLTAGE()
			RetValue = True
		Else
			If (RtsCurrent_F_Observe_Luminosity = RtsF_Observe_Luminosity_States.RtsF_Observe_Luminosity_States_NO_OPERATING_VOLTAGE) Then

				ThisState = "4608121f-ac66-4cf8-a182-56f2ffb591fe"

				If (SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState)) Then

					RtsExit_NO_OPERATING_VOLTAGE()
					RtsNotify(
						Me,
						NotifyEnum.NotifyTransition,
						"669adc6c-a204-4dc3-bbb9-b5dd014530cc",
						0,
						NullString)

					RtsDefault_OBSERVING_LUMINOSITY()
					RetValue = True
					Return
				End If
			End If

			' BOOTING or INITIALISING while observing is a self-transition: OBSERVING_LUMINOSITY
			' and its active substate are exited, and the default path re-enters it at WAITING.
			If (RtsCurrent_F_Observe_Luminosity = RtsF_Observe_Luminosity_States.RtsF_Observe_Luminosity_States_OBSERVING_LUMINOSITY) Then

				ThisState = "bb8576de-90dd-4b51-b895-df6622c2b7e1"

				If (SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState)) Then

					RtsExit_OBSERVING_LUMINOSITY()
					RtsNotify(
						Me,
						NotifyEnum.NotifyTransition,
						"edba8b98-076d-480f-97f6-ed853fb21475",
						0,
						NullString)

					RtsDefault_OBSERVING_LUMINOSITY()
					RetValue = True
					Return
				End If
			End If

			' Leaves OBSERVING_LUMINOSITY for NO_OPERATING_VOLTAGE; the exit also exits whichever
			' of DAY, NIGHT or WAITING is active.
			If (RtsCurrent_F_Observe_Luminosity = RtsF_Observe_Luminosity_States.RtsF_Observe_Luminosity_States_OBSERVING_LUMINOSITY) Then

				ThisState = "bb8576de-90dd-4b51-b895-df6622c2b7e1"

				If (SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState)) Then

					RtsExit_OBSERVING_LUMINOSITY()
					RtsNotify(
						Me,
						NotifyEnum.NotifyTransition,
						"a5f1bd4e-6b54-4f18-ab1c-59bd5aa3fe58",
						0,
						NullString)

					RtsEnter_NO_OPERATING_VOLTAGE()
					RetValue = True
					Return
				End If
			End If

			' Only reached when no trigger fired; SMQueueStep's start loop relies on this False to
			' stop.
			RetValue = False
		End If
	End Sub


#End Region


	''' <summary>
	''' Must run before the first SMQueueStep. It sets the model id, registers the attribute and
	''' event delegates, and puts both levels into NotIn under the semaphore.
	''' </summary>
	Public Sub SMGInitialize(
		Optional SingleStep As Boolean = False)

		SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimInitialize()
        CurrentTime = Nothing

        ' The class id passed here and the model id set above are the same values
        ' RtsGetAttributeValue reports for "$ClassID" and "$Model", so the three places must
        ' change together.
        RtsNotifySynchronous(
          Me, NotifyEnum.NotifyExt, "31ae2b9a-0930-45f9-9924-0f4792ce8557", 0, NullString,
          New DInjectEvent(AddressOf RtsInjectEvent),
          New DGetAttribute(AddressOf RtsGetAttributeValue),
          New DSetAttribute(AddressOf RtsSetAttributeValue))

        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
		SMSupport.RtsBase.RtsLock(RtsBusy)

		RtsCurrent_F_Observe_Luminosity = RtsF_Observe_Luminosity_States.RtsF_Observe_Luminosity_States_NotIn_F_Observe_Luminosity


		RtsCurrent_OBSERVING_LUMINOSITY = RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_NotIn_OBSERVING_LUMINOSITY

		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' Only unregisters the instance; the state variables keep their last values.
	''' </summary>
	Public Sub SMGTerminate()

		RtsUnregister(Me)
	End Sub


	''' <summary>
	''' Each Enter method records its id in OperatedStates, sends an entry notification, reports the
	''' state path to SimCore, then sets the state variable.
	''' </summary>
	Private Sub RtsEnter_NO_OPERATING_VOLTAGE()

		If Not OperatedStates.Contains("4608121f-ac66-4cf8-a182-56f2ffb591fe|") Then
			OperatedStates &= "4608121f-ac66-4cf8-a182-56f2ffb591fe|"
		End If
		RtsNotify(
			Me,
			NotifyEnum.NotifyEntry,
			"4608121f-ac66-4cf8-a182-56f2ffb591fe",
			0,
			NullString)
		SimCore.EnterState("4608121f-ac66-4cf8-a182-56f2ffb591fe", "NO_OPERATING_VOLTAGE")
		RtsCurrent_F_Observe_Luminosity = RtsF_Observe_Luminosity_States.RtsF_Observe_Luminosity_States_NO_OPERATING_VOLTAGE

	End Sub

	Private Sub RtsEnter_OBSERVING_LUMINOSITY()

		If Not OperatedStates.Contains("bb8576de-90dd-4b51-b895-df6622c2b7e1|") Then
			OperatedStates &= "bb8576de-90dd-4b51-b895-df6622c2b7e1|"
		End If
		RtsNotify(
			Me,
			NotifyEnum.NotifyEntry,
			"bb8576de-90dd-4b51-b895-df6622c2b7e1",
			0,
			NullString)
		SimCore.EnterState("bb8576de-90dd-4b51-b895-df6622c2b7e1", "OBSERVING_LUMINOSITY")
		RtsCurrent_F_Observe_Luminosity = RtsF_Observe_Luminosity_States.RtsF_Observe_Luminosity_States_OBSERVING_LUMINOSITY

	End Sub

	Private Sub RtsEnter_DAY()

		If Not OperatedStates.Contains("20c24965-799e-4d0a-85a0-c0e3d03fcaa2|") Then
			OperatedStates &= "20c24965-799e-4d0a-85a0-c0e3d03fcaa2|"
		End If
		RtsNotify(
			Me,
			NotifyEnum.NotifyEntry,
			"20c24965-799e-4d0a-85a0-c0e3d03fcaa2",
			0,
			NullString)
		SimCore.EnterState("20c24965-799e-4d0a-85a0-c0e3d03fcaa2", "OBSERVING_LUMINOSITY::DAY")
		RtsCurrent_OBSERVING_LUMINOSITY = RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_DAY
			' DAY and NIGHT are the only states that drive the observed-luminosity output.
			d21out_Observed_Luminosity.SetValue("Day")

	End Sub

	Private Sub RtsEnter_NIGHT()

		If Not OperatedStates.Contains("715b14bd-3b2d-4acb-9bb4-7ddd26da8ffd|") Then
			OperatedStates &= "715b14bd-3b2d-4acb-9bb4-7ddd26da8ffd|"
		End If
		RtsNotify(
			Me,
			NotifyEnum.NotifyEntry,
			"715b14bd-3b2d-4acb-9bb4-7ddd26da8ffd",
			0,
			NullString)
		SimCore.EnterState("715b14bd-3b2d-4acb-9bb4-7ddd26da8ffd", "OBSERVING_LUMINOSITY::NIGHT")
		RtsCurrent_OBSERVING_LUMINOSITY = RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_NIGHT
			d21out_Observed_Luminosity.SetValue("Night")

	End Sub

	''' <summary>
	''' WAITING sets no output, so after a re-entry the port still shows the previous Day or Night
	''' value until the next luminosity edge.
	''' </summary>
	Private Sub RtsEnter_WAITING()

		If Not OperatedStates.Contains("35d9dccf-cd5c-4bca-821a-69e1d73b8212|") Then
			OperatedStates &= "35d9dccf-cd5c-4bca-821a-69e1d73b8212|"
		End If
		RtsNotify(
			Me,
			NotifyEnum.NotifyEntry,
			"35d9dccf-cd5c-4bca-821a-69e1d73b8212",
			0,
			NullString)
		SimCore.EnterState("35d9dccf-cd5c-4bca-821a-69e1d73b8212", "OBSERVING_LUMINOSITY::WAITING")
		RtsCurrent_OBSERVING_LUMINOSITY = RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_WAITING

	End Sub

	''' <summary>
	''' Each Exit method does nothing unless its state is current, so exiting a parent can call the
	''' child exits without checking which child is active.
	''' </summary>
	Private Sub RtsExit_NO_OPERATING_VOLTAGE()

		If (RtsCurrent_F_Observe_Luminosity = RtsF_Observe_Luminosity_States.RtsF_Observe_Luminosity_States_NO_OPERATING_VOLTAGE) Then
			RtsNotify(
				Me,
				NotifyEnum.NotifyExit,
				"4608121f-ac66-4cf8-a182-56f2ffb591fe",
				0,
				NullString)
			RtsExitSSOf_NO_OPERATING_VOLTAGE()
		End If
	End Sub

	Private Sub RtsExit_OBSERVING_LUMINOSITY()

		If (RtsCurrent_F_Observe_Luminosity = RtsF_Observe_Luminosity_States.RtsF_Observe_Luminosity_States_OBSERVING_LUMINOSITY) Then
			RtsNotify(
				Me,
				NotifyEnum.NotifyExit,
				"bb8576de-90dd-4b51-b895-df6622c2b7e1",
				0,
				NullString)
			RtsExitSSOf_OBSERVING_LUMINOSITY()
		End If
	End Sub

	Private Sub RtsExit_DAY()

		If (RtsCurrent_OBSERVING_LUMINOSITY = RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_DAY) Then
			RtsNotify(
				Me,
				NotifyEnum.NotifyExit,
				"20c24965-799e-4d0a-85a0-c0e3d03fcaa2",
				0,
				NullString)
			RtsExitSSOf_DAY()
		End If
	End Sub

	Private Sub RtsExit_NIGHT()

		If (RtsCurrent_OBSERVING_LUMINOSITY = RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_NIGHT) Then
			RtsNotify(
				Me,
				NotifyEnum.NotifyExit,
				"715b14bd-3b2d-4acb-9bb4-7ddd26da8ffd",
				0,
				NullString)
			RtsExitSSOf_NIGHT()
		End If
	End Sub

	Private Sub RtsExit_WAITING()

		If (RtsCurrent_OBSERVING_LUMINOSITY = RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_WAITING) Then
			RtsNotify(
				Me,
				NotifyEnum.NotifyExit,
				"35d9dccf-cd5c-4bca-821a-69e1d73b8212",
				0,
				NullString)
			RtsExitSSOf_WAITING()
		End If
	End Sub

	''' <summary>
	''' Default entry into OBSERVING_LUMINOSITY: it notifies the initial pseudostate's entry and
	''' exit, enters the parent, then always lands in WAITING.
	''' </summary>
	Private Sub RtsDefault_OBSERVING_LUMINOSITY()

		RtsNotify(
			Me,
			NotifyEnum.NotifyEntry,
			"2eeb7add-1175-4da8-843e-3bd51d848518",
			0,
			NullString)
		RtsNotify(
			Me,
			NotifyEnum.NotifyExit,
			"2eeb7add-1175-4da8-843e-3bd51d848518",
			0,
			NullString)
		RtsEnter_OBSERVING_LUMINOSITY()
		RtsNotify(
			Me,
			NotifyEnum.NotifyTransition,
			"06cc95a5-7258-4d67-bdd2-c47467e142f5",
			0,
			NullString)
		RtsEnter_WAITING()
	End Sub



#Region "State variable set/get value interface"

	Private Shared Sub RtsInjectEvent(
		ByRef RetValue As Integer,
		ByRef TheEvent As String,
		ByRef Params As SimSupport.SimStringArray,
		ByRef pInstance As F_Observe_Luminosity)



	End Sub

	''' <summary>
	''' Looks up a state variable by name and converts it to text with the shared converter; names
	''' that match nothing leave the return code at 0. Each name is tested twice, and the second
	''' match overwrites the first with the same value.
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(
		ByRef RetValue As Integer,
		ByRef Name As String,
		ByRef Value As String,
		buflen As Integer,
		ByRef pInstance As F_Observe_Luminosity)

		Dim result As Integer = Nothing



        If (Name = "RtsCurrent_F_Observe_Luminosity") Then
            result = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_F_Observe_Luminosity), "RtsF_Observe_Luminosity_States")
        End If
        If (Name = "RtsCurrent_OBSERVING_LUMINOSITY") Then
            result = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_OBSERVING_LUMINOSITY), "RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States")
        End If


        If (Name = "RtsBusy") Then
            result = SMSupport.TypeConverterBase.ConvertToString(Value, CObj(pInstance.RtsBusy), "SMSupport.RtsSemaphore")
        End If
        If (Name = "RtsCurrent_F_Observe_Luminosity") Then
            result = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_F_Observe_Luminosity), "RtsF_Observe_Luminosity_States")
        End If
        If (Name = "RtsCurrent_OBSERVING_LUMINOSITY") Then
            result = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_OBSERVING_LUMINOSITY), "RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States")
        End If


        If (Name = "RtsBusy") Then
            result = SMSupport.TypeConverterBase.ConvertToString(Value, CObj(pInstance.RtsBusy), "SMSupport.RtsSemaphore")
        End If
        If (Name = "$ClassID") Then
            Value = "31ae2b9a-0930-45f9-9924-0f4792ce8557"
        End If
        If (Name = "$Model") Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' The reply is a count followed by pipe-separated names; the count 6 counts the duplicated
        ' names.
        If (Name = "$AttributeNames") Then
            Value = "6"
            Value &= "|RtsCurrent_F_Observe_Luminosity"
            Value &= "|RtsCurrent_OBSERVING_LUMINOSITY"
            Value &= "|RtsBusy"
            Value &= "|RtsCurrent_F_Observe_Luminosity"
            Value &= "|RtsCurrent_OBSERVING_LUMINOSITY"
            Value &= "|RtsBusy"
        End If
        RetValue = result
    End Sub

    ''' <summary>
    ''' Parses Value back into the named state variable; an unknown name changes nothing and returns
    ''' 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_Luminosity)
		Dim result As Integer = Nothing


        If (Name = "RtsCurrent_F_Observe_Luminosity") Then
            result = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Observe_Luminosity, Value, "RtsF_Observe_Luminosity_States", GetType(RtsF_Observe_Luminosity_States))
        End If
        If (Name = "RtsCurrent_OBSERVING_LUMINOSITY") Then
            result = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OBSERVING_LUMINOSITY, Value, "RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States", GetType(RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States))
        End If


        If (Name = "RtsBusy") Then
            result = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
        RetValue = result
    End Sub

#End Region

	Private Sub RtsExitSSOf_NO_OPERATING_VOLTAGE()

		If Not OperatedStates.Contains("4608121f-ac66-4cf8-a182-56f2ffb591fe|") Then
			OperatedStates &= "4608121f-ac66-4cf8-a182-56f2ffb591fe|"
		End If
	End Sub

	''' <summary>
	''' Exits the active substate first and only then marks the substate NotIn, so the child's Exit
	''' guard still matches the state being left.
	''' </summary>
	Private Sub RtsExitSSOf_OBSERVING_LUMINOSITY()

		If Not OperatedStates.Contains("bb8576de-90dd-4b51-b895-df6622c2b7e1|") Then
			OperatedStates &= "bb8576de-90dd-4b51-b895-df6622c2b7e1|"
		End If
		Select Case RtsCurrent_OBSERVING_LUMINOSITY
			Case RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_DAY
				RtsExit_DAY()

			Case RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_NIGHT
				RtsExit_NIGHT()

			Case RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_WAITING
				RtsExit_WAITING()

		End Select
		RtsCurrent_OBSERVING_LUMINOSITY = RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States.RtsF_Observe_LuminosityOBSERVING_LUMINOSITY_States_NotIn_OBSERVING_LUMINOSITY
	End Sub

	Private Sub RtsExitSSOf_DAY()

		If Not OperatedStates.Contains("20c24965-799e-4d0a-85a0-c0e3d03fcaa2|") Then
			OperatedStates &= "20c24965-799e-4d0a-85a0-c0e3d03fcaa2|"
		End If
	End Sub

	Private Sub RtsExitSSOf_NIGHT()

		If Not OperatedStates.Contains("715b14bd-3b2d-4acb-9bb4-7ddd26da8ffd|") Then
			OperatedStates &= "715b14bd-3b2d-4acb-9bb4-7ddd26da8ffd|"
		End If
	End Sub

	Private Sub RtsExitSSOf_WAITING()

		If Not OperatedStates.Contains("35d9dccf-cd5c-4bca-821a-69e1d73b8212|") Then
		OperatedStates &= "35d9dccf-cd5c-4bca-821a-69e1d73b8212|"
		End If
	End Sub

	''' <summary>
	''' Records the simulation time and always requests the next step after a duration of 10000.
	''' </summary>
	Public Sub SMStep(NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		Dim ttlValue As Double = 10000
		CurrentTime = NewCurrentTime
		TTL = ttlValue
	End Sub

	Public Sub SMQueueStep(CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		' Start-up loop: the first pass performs NotIn to NO_OPERATING_VOLTAGE and returns True.
		' The second pass returns False because SenseTrigger never fires while change events are
		' inactive, so the loop runs exactly twice.
		If Not SMStarted Then
			Dim Started As Boolean = True
			Do While Started
				RtsRunToCompletion(Started)
			Loop
			SMStarted = True
		End If
		' Queued messages are dispatched before time is advanced and before input edges are
		' evaluated.
		GetQueue().DispatchAllExisting(Me)
		SMStep(CurrentTime, TTL)
		RunChangeEvents()
	End Sub

	''' <summary>
	''' Computes rising edges for all seven trigger expressions from latched port values, then runs
	''' seven passes, one per trigger. Afterwards it replays edges that show up only when the input
	''' ports are masked.
	''' </summary>
	Public Sub RunChangeEvents()

		Dim Dispatched As Boolean = False

		' ChgExpr7/ChgExpr4 and ChgExpr6/ChgExpr5 test identical conditions but are kept apart
		' because each pair guards transitions out of different source states.
		Dim ChgExpr7 As Boolean = (D9in_Sensed_Luminosity.GetLatchedValue() = "Night")
		ChgFlg7 = EvalTrigger(
			ChgExpr7,
			ChgFlgLast7)

		Dim ChgExpr3 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE")
		ChgFlg3 = EvalTrigger(
			ChgExpr3,
			ChgFlgLast3)

		Dim ChgExpr4 As Boolean = (D9in_Sensed_Luminosity.GetLatchedValue() = "Night")
		ChgFlg4 = EvalTrigger(
			ChgExpr4,
			ChgFlgLast4)

		Dim ChgExpr6 As Boolean = (D9in_Sensed_Luminosity.GetLatchedValue() = "Day")
		ChgFlg6 = EvalTrigger(
			ChgExpr6,
			ChgFlgLast6)

		Dim ChgExpr1 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING")
		ChgFlg1 = EvalTrigger(
			ChgExpr1,
			ChgFlgLast1)

		Dim ChgExpr2 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING") Or (d51in_EST_EfeS_State.GetLatchedValue() = "INITIALISING")
		ChgFlg2 = EvalTrigger(
			ChgExpr2,
			ChgFlgLast2)

		Dim ChgExpr5 As Boolean = (D9in_Sensed_Luminosity.GetLatchedValue() = "Day")
		ChgFlg5 = EvalTrigger(
			ChgExpr5,
			ChgFlgLast5)

		' Clearing the list before the passes lets every state move once during this call.
		OperatedStates = ""
		' Seven passes allow the transitions to chain. Example: a BOOTING edge and a Night edge
		' together move NO_OPERATING_VOLTAGE into OBSERVING_LUMINOSITY/WAITING, but WAITING is
		' already in OperatedStates. So the Night edge is consumed without leaving WAITING, and
		' the next Night edge is needed.
		RtsRunToCompletion(Dispatched, True)
		RtsRunToCompletion(Dispatched, True)
		RtsRunToCompletion(Dispatched, True)
		RtsRunToCompletion(Dispatched, True)
		RtsRunToCompletion(Dispatched, True)
		RtsRunToCompletion(Dispatched, True)
		RtsRunToCompletion(Dispatched, True)

		' Stored after the passes so the next call sees these values as the previous ones; a
		' condition that stays true never fires twice.
		ChgFlgLast7 = ChgExpr7
		ChgFlgLast3 = ChgExpr3
		ChgFlgLast4 = ChgExpr4
		ChgFlgLast6 = ChgExpr6
		ChgFlgLast1 = ChgExpr1
		ChgFlgLast2 = ChgExpr2
		ChgFlgLast5 = ChgExpr5

		' Repeats while either port's Decrement reports true. Each iteration evaluates the
		' expressions with the ports masked ("Current") and unmasked ("New").
		Do While (Me.DecrementInPorts())
			Me.MaskInPorts(True)
			Dim CurrentChgFlg7 As Boolean = (D9in_Sensed_Luminosity.GetLatchedValue() = "Night")
			Dim CurrentChgFlg3 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE")
			Dim CurrentChgFlg4 As Boolean = (D9in_Sensed_Luminosity.GetLatchedValue() = "Night")
			Dim CurrentChgFlg6 As Boolean = (D9in_Sensed_Luminosity.GetLatchedValue() = "Day")
			Dim CurrentChgFlg1 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING")
			Dim CurrentChgFlg2 As Boolean = ((d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING") Or (d51in_EST_EfeS_State.GetLatchedValue() = "INITIALISING"))
			Dim CurrentChgFlg5 As Boolean = (D9in_Sensed_Luminosity.GetLatchedValue() = "Day")
			Me.MaskInPorts(False)
			Dim NewChgFlg7 As Boolean = (D9in_Sensed_Luminosity.GetLatchedValue() = "Night")
			Dim NewChgFlg3 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE")
			Dim NewChgFlg4 As Boolean = (D9in_Sensed_Luminosity.GetLatchedValue() = "Night")
			Dim NewChgFlg6 As Boolean = (D9in_Sensed_Luminosity.GetLatchedValue() = "Day")
			Dim NewChgFlg1 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING")
			Dim NewChgFlg2 As Boolean = ((d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING") Or (d51in_EST_EfeS_State.GetLatchedValue() = "INITIALISING"))
			Dim NewChgFlg5 As Boolean = (D9in_Sensed_Luminosity.GetLatchedValue() = "Day")
			' The flag values are copied at the start of each iteration because the replay blocks
			' below overwrite the live flags.
			Dim _ChgFlg7 As Boolean = ChgFlg7
			Dim _ChgFlg3 As Boolean = ChgFlg3
			Dim _ChgFlg4 As Boolean = ChgFlg4
			Dim _ChgFlg6 As Boolean = ChgFlg6
			Dim _ChgFlg1 As Boolean = ChgFlg1
			Dim _ChgFlg2 As Boolean = ChgFlg2
			Dim _ChgFlg5 As Boolean = ChgFlg5

			' A trigger is replayed alone if it fired in this call and is true unmasked but false
			' masked. All other flags are cleared and OperatedStates is emptied, so this single
			' pass can fire only that transition.
			If (_ChgFlg7 And NewChgFlg7 And (Not CurrentChgFlg7)) Then
				ChgFlg7 = True
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg1 = False
				ChgFlg2 = False
				ChgFlg5 = False
				OperatedStates = ""
				RtsRunToCompletion(Dispatched, True)
			End If

			If (_ChgFlg3 And NewChgFlg3 And (Not CurrentChgFlg3)) Then
				ChgFlg7 = False
				ChgFlg3 = True
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg1 = False
				ChgFlg2 = False
				ChgFlg5 = False
				OperatedStates = ""
				RtsRunToCompletion(Dispatched, True)
			End If

			If (_ChgFlg4 And NewChgFlg4 And (Not CurrentChgFlg4)) Then
				ChgFlg7 = False
				ChgFlg3 = False
				ChgFlg4 = True
				ChgFlg6 = False
				ChgFlg1 = False
				ChgFlg2 = False
				ChgFlg5 = False
				OperatedStates = ""
				RtsRunToCompletion(Dispatched, True)
			End If

			If (_ChgFlg6 And NewChgFlg6 And (Not CurrentChgFlg6)) Then
				ChgFlg7 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg6 = True
				ChgFlg1 = False
				ChgFlg2 = False
				ChgFlg5 = False
				OperatedStates = ""
				RtsRunToCompletion(Dispatched, True)
			End If

			If (_ChgFlg1 And NewChgFlg1 And (Not CurrentChgFlg1)) Then
				ChgFlg7 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg1 = True
				ChgFlg2 = False
				ChgFlg5 = False
				OperatedStates = ""
				RtsRunToCompletion(Dispatched, True)
			End If

			If (_ChgFlg2 And NewChgFlg2 And (Not CurrentChgFlg2)) Then
				ChgFlg7 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg1 = False
				ChgFlg2 = True
				ChgFlg5 = False
				OperatedStates = ""
				RtsRunToCompletion(Dispatched, True)
			End If

			If (_ChgFlg5 And NewChgFlg5 And (Not CurrentChgFlg5)) Then
				ChgFlg7 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg1 = False
				ChgFlg2 = False
				ChgFlg5 = True
				OperatedStates = ""
				RtsRunToCompletion(Dispatched, True)
			End If
		Loop

		' Clears the flags so that edges never carry over into the next call.
		ChgFlg7 = False
		ChgFlg3 = False
		ChgFlg4 = False
		ChgFlg6 = False
		ChgFlg1 = False
		ChgFlg2 = False
		ChgFlg5 = False
	End Sub
    ''' <summary>
    ''' True only when change events are active, the expression holds, and the state has not already
    ''' been entered or exited in this pass. The check needs the pipe suffix because ids are stored
    ''' pipe-terminated.
    ''' </summary>
    Private Function SenseTrigger(ExprValue As Boolean, ChangeEventActive As Boolean, ThisState As String) As Boolean
        Dim result As Boolean = False

        If (ChangeEventActive) Then
            If (Not OperatedStates.Contains(ThisState & "|")) Then
                If (ExprValue) Then
                    result = True
                End If
            End If
        End If
        Return result
    End Function
    ''' <summary>
    ''' Rising-edge test, for example last False and now True gives True, while True and True gives
    ''' False, so a held condition fires once.
    ''' </summary>
    Public Function EvalTrigger(
	   ExprValue As Boolean,
	   LastExprValue As Boolean) As Boolean

        Dim result As Boolean = False

        If (ExprValue And (Not LastExprValue)) Then
            result = True
        End If
        Return result
    End Function
    ''' <summary>
    ''' VB's Or does not short-circuit, so both ports are decremented on every call, and the result
    ''' is true if either one reports true.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean

        Dim result As Boolean = False
        result = (result Or d51in_EST_EfeS_State.Decrement())
        result = (result Or D9in_Sensed_Luminosity.Decrement())
        Return result
    End Function
    Public Sub MaskInPorts(What As Boolean)

        d51in_EST_EfeS_State.Mask(What)
        D9in_Sensed_Luminosity.Mask(What)
    End Sub

	''' <summary>
	''' This queue records each message's sender on the target instance; the message id is read into
	''' a local only and triggers no transition.
	''' </summary>
	Protected Class F_Observe_LuminositySMQueue
		Inherits SMSupport.SMQueue
		Public Overrides Sub DispatchOne(Target As SMSupport.SMQueued, Msg As SMSupport.SMMessage)

			Dim MySelf As F_Observe_Luminosity = CType(Target, F_Observe_Luminosity)
			MySelf.Sender = Msg.GetSender()
			Dim MsgId As String = Msg.GetId()
		End Sub

	End Class

	''' <summary>
	''' SMQueueStep drains this instance's private queue through DispatchAllExisting.
	''' </summary>
	Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue

		Return TheQueue
    End Function

    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase

    End Class
End Class
End Namespace

' Simulates an occupancy-reporting function as a hierarchical state machine, keeping the active
' state of each region in its own enum field, from the top region down to three power-monitoring
' sub-regions. Each cycle, SMQueueStep makes the one-time initial transition, dispatches queued
' messages, stores the time and then calls RunChangeEvents. RunChangeEvents turns rising edges of
' conditions on the latched input ports into change flags. RtsRunToCompletion consumes those flags
' one transition per call, innermost region first, through paired RtsExit_ and RtsEnter_ or
' RtsDefault_ methods that also write the occupancy, power-monitoring and forced-clear output
' ports. OperatedStates collects the ids of states entered or exited in the current batch, so
' SenseTrigger refuses a second transition out of a state already touched, and SMGInitialize must
' run before the first step.
Option Strict Off
Option Explicit On

Imports System.Math
Imports SySimFWK
Imports SimSupport
Imports SimSupport.SimPrimitives
Imports SMSupport
Namespace Simulation_Package
''' <summary>
''' Each instance is one independent machine: the region fields, change flags, OperatedStates and
''' message queue all belong to the instance, and callers drive it through SMGInitialize,
''' SMQueueStep and SMGTerminate.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> Public Class F_Observe_Track_Circuits
Inherits SMSupport.SMQueued
	''' <summary>
	''' Top-region states. The NotIn member means the machine has not started yet, and only
	''' SMGInitialize assigns it.
	''' </summary>
	Public Enum RtsF_Observe_Track_Circuits_States
		RtsF_Observe_Track_Circuits_States_FALLBACK_MODE
		RtsF_Observe_Track_Circuits_States_REPORT_OCCUPANCY_STATUS
		RtsF_Observe_Track_Circuits_States_NotIn_F_Observe_Track_Circuits
	End Enum
	''' <summary>
	''' FALLBACK_MODE is the first member and so the zero value, so a new instance reads as being in
	''' fallback until SMGInitialize writes NotIn_F_Observe_Track_Circuits. Stepping before
	''' initializing would leave the NotIn branch of RtsRunToCompletion unmatched and the initial
	''' transition would never happen.
	''' </summary>
	Private RtsCurrent_F_Observe_Track_Circuits As RtsF_Observe_Track_Circuits_States
	Public Enum RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States
		RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_WAITING_FOR_FINISHED_BOOTING
		RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_OPERATING
		RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_NotIn_REPORT_OCCUPANCY_STATUS
	End Enum
	''' <summary>
	''' Set to NotIn_REPORT_OCCUPANCY_STATUS whenever the top region leaves REPORT_OCCUPANCY_STATUS,
	''' so the tests on this field in RtsRunToCompletion cannot match while in fallback.
	''' </summary>
	Private RtsCurrent_REPORT_OCCUPANCY_STATUS As RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States
	Public Enum RtsF_Observe_Track_CircuitsOPERATING_States
		RtsF_Observe_Track_CircuitsOPERATING_States_OBSERVING
		RtsF_Observe_Track_CircuitsOPERATING_States_TECHNICALLY_DISTURBED
		RtsF_Observe_Track_CircuitsOPERATING_States_NotIn_OPERATING
	End Enum
	''' <summary>
	''' Holds OBSERVING or TECHNICALLY_DISTURBED only while the REPORT region is OPERATING;
	''' RtsExitSSOf_OPERATING sets it back to NotIn_OPERATING.
	''' </summary>
	Private RtsCurrent_OPERATING As RtsF_Observe_Track_CircuitsOPERATING_States
	Public Enum RtsF_Observe_Track_CircuitsOBSERVING_States
		RtsF_Observe_Track_CircuitsOBSERVING_States_OCCUPIED
		RtsF_Observe_Track_CircuitsOBSERVING_States_VACANT
		RtsF_Observe_Track_CircuitsOBSERVING_States_NotIn_OBSERVING
	End Enum
	''' <summary>
	''' OCCUPIED or VACANT follows the occupancy input. Both are always entered through RtsDefault_
	''' methods, so the power-monitoring leaf is chosen afresh each time.
	''' </summary>
	Private RtsCurrent_OBSERVING As RtsF_Observe_Track_CircuitsOBSERVING_States
	Public Enum RtsF_Observe_Track_CircuitsOCCUPIED_States
		RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_OK
		RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_NOK
		RtsF_Observe_Track_CircuitsOCCUPIED_States_WITHOUT_POM
		RtsF_Observe_Track_CircuitsOCCUPIED_States_NotIn_OCCUPIED
	End Enum
	''' <summary>
	''' Power-monitoring leaf while occupied. Only POM_OK and POM_NOK have triggered transitions
	''' between them; WITHOUT_POM is left only when OCCUPIED itself is exited.
	''' </summary>
	Private RtsCurrent_OCCUPIED As RtsF_Observe_Track_CircuitsOCCUPIED_States
	''' <summary>
	''' The same three leaves as OCCUPIED. The _1 suffix keeps the enum members distinct, but the
	''' names passed to SimCore.EnterState omit it.
	''' </summary>
	Public Enum RtsF_Observe_Track_CircuitsVACANT_States
		RtsF_Observe_Track_CircuitsVACANT_States_POM_NOK_1
		RtsF_Observe_Track_CircuitsVACANT_States_POM_OK_1
		RtsF_Observe_Track_CircuitsVACANT_States_WITHOUT_POM_1
		RtsF_Observe_Track_CircuitsVACANT_States_NotIn_VACANT
	End Enum
	''' <summary>
	''' Power-monitoring leaf while vacant; RtsExitSSOf_VACANT resets it to NotIn_VACANT.
	''' </summary>
	Private RtsCurrent_VACANT As RtsF_Observe_Track_CircuitsVACANT_States
	''' <summary>
	''' The same leaf set under TECHNICALLY_DISTURBED, so the power status is still tracked and
	''' reported while the disturbed occupancy text is shown.
	''' </summary>
	Public Enum RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States
		RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_NOK_2
		RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_OK_2
		RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_WITHOUT_POM_2
		RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_NotIn_TECHNICALLY_DISTURBED
	End Enum
	Private RtsCurrent_TECHNICALLY_DISTURBED As RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States
	''' <summary>
	''' Semaphore created in SMGInitialize and held only around the region resets there. It can also
	''' be read and written as an attribute through the callbacks.
	''' </summary>
	Private RtsBusy As SMSupport.RtsSemaphore
	''' <summary>
	''' Each numbered pair serves one triggered transition in RtsRunToCompletion. ChgFlgLastN keeps
	''' expression N's value from the end of the previous RunChangeEvents pass, and ChgFlgN is true
	''' in the pass where that expression went from false to true. Both start False, so an
	''' expression that is already true on the first pass counts as a rising edge.
	''' </summary>
	Private ChgFlgLast10 As Boolean
	Private ChgFlg10 As Boolean
	''' <summary>
	''' Pairs 6 and 9 watch D48in_Occupancy_Detected falling and rising, and move OBSERVING between
	''' OCCUPIED and VACANT.
	''' </summary>
	Private ChgFlgLast6 As Boolean
	Private ChgFlg6 As Boolean
	Private ChgFlgLast12 As Boolean
	Private ChgFlg12 As Boolean
	Private ChgFlgLast11 As Boolean
	Private ChgFlg11 As Boolean
	''' <summary>
	''' Pairs 5 and 12 watch D32in_Critical_Failure_TVPS rising and falling, and move OPERATING
	''' between OBSERVING and TECHNICALLY_DISTURBED.
	''' </summary>
	Private ChgFlgLast5 As Boolean
	Private ChgFlg5 As Boolean
	''' <summary>
	''' Pairs 1 to 4 watch the text of d51out_EST_EfeS_State: 3 for INITIALISING, 4 for BOOTING or
	''' NO_OPERATING_VOLTAGE, 1 for BOOTING and 2 for FALLBACK_MODE.
	''' </summary>
	Private ChgFlgLast3 As Boolean
	Private ChgFlg3 As Boolean
	Private ChgFlgLast4 As Boolean
	Private ChgFlg4 As Boolean
	Private ChgFlgLast9 As Boolean
	Private ChgFlg9 As Boolean
	''' <summary>
	''' Pairs 7/8, 11/10 and 14/13 all watch D49in_Power_Monitoring_Failure rising and falling, one
	''' pair per leaf region. Only one of OCCUPIED, VACANT and TECHNICALLY_DISTURBED can be active
	''' at a time, so at most one flag of each trio leads to a transition.
	''' </summary>
	Private ChgFlgLast7 As Boolean
	Private ChgFlg7 As Boolean
	Private ChgFlgLast14 As Boolean
	Private ChgFlg14 As Boolean
	Private ChgFlgLast1 As Boolean
	Private ChgFlg1 As Boolean
	Private ChgFlgLast13 As Boolean
	Private ChgFlg13 As Boolean
	Private ChgFlgLast8 As Boolean
	Private ChgFlg8 As Boolean
	Private ChgFlgLast2 As Boolean
	Private ChgFlg2 As Boolean
	Private Const TickDivider As Single = 0.05
	''' <summary>
	''' Starts as a new Time in SMGInitialize and is overwritten from the caller's time on every
	''' SMStep.
	''' </summary>
	Private CurrentTime As Time
	''' <summary>
	''' A list of the ids of states entered or exited since the last clear, each id followed by a
	''' pipe. RunChangeEvents clears it before each batch of RtsRunToCompletion calls, and
	''' SenseTrigger refuses a transition whose source id is already listed. Every append first
	''' checks Contains on the id plus its pipe, so each id appears at most once.
	''' </summary>
	Private OperatedStates As String = ""
    ''' <summary>
    ''' False until the first SMQueueStep has driven the machine into its initial configuration.
    ''' </summary>
    Dim SMStarted As Boolean
    ''' <summary>
    ''' Sender of the message being dispatched, written by
    ''' F_Observe_Track_CircuitsSMQueue.DispatchOne.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' Queue type that GetQueue returns for this class; SMQueueStep drains it once per cycle
    ''' through DispatchAllExisting.
    ''' </summary>
    Protected Class F_Observe_Track_CircuitsSMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            ' The cast is needed because the base signature passes only an SMQueued. The sender is
            ' stored before the message id is examined.
            CType(Target, F_Observe_Track_Circuits).Sender = Msg.GetSender()
            Select Case Msg.GetId()

            End Select

        End Sub


    End Class
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase




    End Class
    ''' <summary>
    ''' Created with the instance, so every machine has its own queue.
    ''' </summary>
    Private TheQueue As New F_Observe_Track_CircuitsSMQueue

#Region " SimPorts support "
	''' <summary>
	''' Entry action of REPORT_OCCUPANCY_STATUS. It sets all three outputs back to neutral values
	''' (False and the text undefined), so values written during an earlier stay in OPERATING are
	''' replaced until a leaf state writes new ones.
	''' </summary>
	Public Sub cOp1_init()
		d46out_Report_Ability_To_Be_Forced_To_Clear.SetValue(False)
		d45out_Report_TVPS_Occupancy_Status.SetValue("undefined")
		d47out_Report_POM_Status.SetValue("undefined")
	End Sub

	''' <summary>
	''' Tries to take exactly one transition and reports in RetValue whether it did. Checks run
	''' innermost first: power-monitoring leaves, then OBSERVING, then OPERATING, then the REPORT
	''' region, then the top region. The first enabled check exits its source, notifies the
	''' transition id, enters the target and returns. Callers repeat the call to let a chain of
	''' transitions run. With ChangeEventsActive False every triggered check fails, and only the
	''' initial transition from NotIn can fire.
	''' </summary>
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
		' Set to the source state's id before each test, because SenseTrigger looks that id up in
		' OperatedStates.
		Dim TransitionInProgress As String
		' Example: in POM_OK with D49in_Power_Monitoring_Failure just risen, ChgFlg7 is True.
		' POM_OK is exited and POM_NOK entered, so the outputs become the occupied text and the
		' power-supply NOK text.
		If RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_OK Then
			TransitionInProgress = "d5446c19-d25b-4495-863f-d0d9dce93774"
			If SenseTrigger(ChgFlg7, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_POM_OK()
				RtsNotify(Me, NotifyEnum.Transition, "e8beee6b-b22f-4f64-9848-51b09993ca6e", 0, NullString)
				RtsEnter_POM_NOK()
				RetValue = True
				Return
			End If
		End If
		' Reverse of the previous case, taken when the power-monitoring failure input falls back
		' to False and ChgFlg8 is set.
		If RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_NOK Then
			TransitionInProgress = "df3572ac-cfa8-4681-809d-8ababd84ad8d"
			If SenseTrigger(ChgFlg8, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_POM_NOK()
				RtsNotify(Me, NotifyEnum.Transition, "dd06a356-2d14-469d-a1cb-335feda87e5f", 0, NullString)
				RtsEnter_POM_OK()
				RetValue = True
				Return
			End If
		End If
		' Vacant counterparts of the two occupied cases, driven by pairs 10 and 11. The occupancy
		' text stays vacant and only the power-supply text changes.
		If RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_NOK_1 Then
			TransitionInProgress = "e4a4b115-8208-4e20-ba1b-e251a9378ba8"
			If SenseTrigger(ChgFlg10, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_POM_NOK_1()
				RtsNotify(Me, NotifyEnum.Transition, "fbe443e6-8a76-40b6-a70e-807066fd5cc9", 0, NullString)
				RtsEnter_POM_OK_1()
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_OK_1 Then
			TransitionInProgress = "b3cc28df-3833-4170-b5ed-1d358eb0e030"
			If SenseTrigger(ChgFlg11, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_POM_OK_1()
				RtsNotify(Me, NotifyEnum.Transition, "397b25f6-c2df-47c2-956e-69db6b50fe56", 0, NullString)
				RtsEnter_POM_NOK_1()
				RetValue = True
				Return
			End If
		End If
		' Leaving OCCUPIED also exits its active leaf, and RtsDefault_VACANT chooses the vacant
		' leaf again from the latched D49 and D50 values. Example: start in POM_OK with D50 True,
		' and let D49 rise while D48 falls in the same pass. The first call takes POM_OK to
		' POM_NOK and records only leaf ids. The second call therefore passes this test and moves
		' to VACANT, landing in POM_NOK_1.
		If RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_OCCUPIED Then
			TransitionInProgress = "830c273b-b168-40ac-b613-ceaec0c98810"
			If SenseTrigger(ChgFlg6, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_OCCUPIED()
				RtsNotify(Me, NotifyEnum.Transition, "14b39606-16d3-4ab8-ab95-51d354db377d", 0, NullString)
				RtsDefault_VACANT()
				RetValue = True
				Return
			End If
		End If
		' In the example above, VACANT was just entered, so its id is in OperatedStates. This test
		' cannot send the machine straight back to OCCUPIED within the same batch, even if ChgFlg9
		' were set.
		If RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_VACANT Then
			TransitionInProgress = "ef1460f4-8092-4bdf-8b8b-20135f37e8f6"
			If SenseTrigger(ChgFlg9, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_VACANT()
				RtsNotify(Me, NotifyEnum.Transition, "7cb848ce-e218-4591-bd85-d4d192cf1fa4", 0, NullString)
				RtsDefault_OCCUPIED()
				RetValue = True
				Return
			End If
		End If
		' The same power-monitoring toggle inside TECHNICALLY_DISTURBED, driven by pairs 13 and
		' 14; the occupancy text stays disturbed.
		If RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_NOK_2 Then
			TransitionInProgress = "2a663d5e-237c-459e-8e14-5fead38365db"
			If SenseTrigger(ChgFlg13, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_POM_NOK_2()
				RtsNotify(Me, NotifyEnum.Transition, "11a2190b-3d1f-453b-8f4f-ff5b60bec66d", 0, NullString)
				RtsEnter_POM_OK_2()
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_OK_2 Then
			TransitionInProgress = "845afb53-1bcc-4d47-b9ae-3a9671f5a26f"
			If SenseTrigger(ChgFlg14, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_POM_OK_2()
				RtsNotify(Me, NotifyEnum.Transition, "eb5ddd74-c4cd-45ba-9b50-b3ddb02d1cd5", 0, NullString)
				RtsEnter_POM_NOK_2()
				RetValue = True
				Return
			End If
		End If
		' A rising critical-failure input exits OBSERVING together with whichever occupancy leaf
		' is active, then builds the disturbed subtree through RtsDefault_TECHNICALLY_DISTURBED.
		If RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_OBSERVING Then
			TransitionInProgress = "b6cd1970-76c2-45e0-a48d-f3da60143214"
			If SenseTrigger(ChgFlg5, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_OBSERVING()
				RtsNotify(Me, NotifyEnum.Transition, "da28f484-25e2-4a77-b73d-38fce4d54774", 0, NullString)
				RtsDefault_TECHNICALLY_DISTURBED()
				RetValue = True
				Return
			End If
		End If
		' When the critical failure clears, RtsDefault_OBSERVING reads D48in_Occupancy_Detected
		' again. The machine lands directly in OCCUPIED or VACANT according to that value, not in
		' the one it had before.
		If RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_TECHNICALLY_DISTURBED Then
			TransitionInProgress = "4287ce96-32d9-4732-8492-e12227b8b11e"
			If SenseTrigger(ChgFlg12, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_TECHNICALLY_DISTURBED()
				RtsNotify(Me, NotifyEnum.Transition, "f8f16380-c3e0-4eee-b57c-f5b2debfdffb", 0, NullString)
				RtsDefault_OBSERVING()
				RetValue = True
				Return
			End If
		End If
		' Taken when d51out_EST_EfeS_State becomes INITIALISING. RtsDefault_OPERATING then picks
		' OBSERVING or TECHNICALLY_DISTURBED from the critical-failure input. Example: if that
		' port already reads INITIALISING on the very first RunChangeEvents, ChgFlgLast3 is still
		' False, so the machine goes straight from WAITING_FOR_FINISHED_BOOTING to OPERATING.
		If RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_WAITING_FOR_FINISHED_BOOTING Then
			TransitionInProgress = "271328e9-c39f-4583-866a-96e42878240e"
			If SenseTrigger(ChgFlg3, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_WAITING_FOR_FINISHED_BOOTING()
				RtsNotify(Me, NotifyEnum.Transition, "e4c12aeb-08d1-492a-af72-3b859e8ad651", 0, NullString)
				RtsDefault_OPERATING()
				RetValue = True
				Return
			End If
		End If
		' BOOTING or NO_OPERATING_VOLTAGE exits the whole OPERATING subtree, leaves included. The
		' waiting state is then entered directly without cOp1_init, so the outputs keep their last
		' values.
		If RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_OPERATING Then
			TransitionInProgress = "99bdb05e-5483-4bf1-800a-9753677aef15"
			If SenseTrigger(ChgFlg4, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_OPERATING()
				RtsNotify(Me, NotifyEnum.Transition, "8cd8a890-decd-4f08-8c80-2dcd03c42a8e", 0, NullString)
				RtsEnter_WAITING_FOR_FINISHED_BOOTING()
				RetValue = True
				Return
			End If
		End If
		' From fallback only BOOTING leads back. Re-entering REPORT_OCCUPANCY_STATUS runs
		' cOp1_init and starts again in WAITING_FOR_FINISHED_BOOTING.
		If RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_FALLBACK_MODE Then
			TransitionInProgress = "c9da880f-fdb0-4a61-97fe-bc6f8c80338a"
			If SenseTrigger(ChgFlg1, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_FALLBACK_MODE()
				RtsNotify(Me, NotifyEnum.Transition, "5fc127fc-4e67-44fe-aff0-c76e6a9ceb27", 0, NullString)
				RtsDefault_REPORT_OCCUPANCY_STATUS()
				RetValue = True
				Return
			End If
		End If
		' Initial transition. It is not guarded by SenseTrigger, so it is the only one that fires
		' when ChangeEventsActive is False, and this is how the start-up loop in SMQueueStep
		' reaches REPORT_OCCUPANCY_STATUS::WAITING_FOR_FINISHED_BOOTING. The back-to-back Enter
		' and Exit notifications for one id follow the same pattern as the RtsDefault_ methods.
		If RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_NotIn_F_Observe_Track_Circuits Then
			TransitionInProgress = "c97c9b84-6d1a-4eb3-b0d7-72c1185a9e2f"
			RtsNotify(Me, NotifyEnum.Enter, TransitionInProgress, 0, NullString)
			RtsNotify(Me, NotifyEnum.Exit, TransitionInProgress, 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "455e0bdb-d172-482c-930e-1494f30c460b", 0, NullString)
			RtsDefault_REPORT_OCCUPANCY_STATUS()
			RetValue = True
			Return
		End If
		' Checked last, so inner transitions whose flags are set run first. They never record this
		' state's id, so this test can still move everything into fallback in the same batch.
		' Example: if D48 rises and d51 becomes FALLBACK_MODE together, the first call takes
		' VACANT to OCCUPIED and the second takes REPORT_OCCUPANCY_STATUS to FALLBACK_MODE.
		If RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_REPORT_OCCUPANCY_STATUS Then
			TransitionInProgress = "4fd8ab57-069a-4d30-b269-efc4ab84e0e3"
			If SenseTrigger(ChgFlg2, ChangeEventsActive, TransitionInProgress) Then
				RtsExit_REPORT_OCCUPANCY_STATUS()
				RtsNotify(Me, NotifyEnum.Transition, "54dc6ed2-85b8-42bf-85b8-683c80fda2c2", 0, NullString)
				RtsEnter_FALLBACK_MODE()
				RetValue = True
				Return
			End If
		End If
		' No region had an enabled transition; callers use this False to stop repeating.
		RetValue = False
		Return
	End Sub

	''' <summary>
	''' Must run once before the first SMQueueStep. It registers the model and this class's
	''' callbacks. Then, while holding RtsBusy, it sets every region to its NotIn value so the
	''' start-up loop finds the NotIn branch of RtsRunToCompletion.
	''' </summary>
	Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
		SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimInitialize()
		CurrentTime = New Time()
		' Hands the event-injection and attribute get and set callbacks over; the class id passed
		' here is the same one RtsGetAttributeValue returns for $ClassID.
		RtsNotifySynchronous(Me, NotifyEnum.Init, "5c93ee27-7cd8-4109-94a8-70601e0b7497", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
		SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_NotIn_F_Observe_Track_Circuits
		RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_NotIn_REPORT_OCCUPANCY_STATUS
		RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_NotIn_OPERATING
		RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_NotIn_OBSERVING
		RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_NotIn_OCCUPIED
		RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_NotIn_VACANT
		RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_NotIn_TECHNICALLY_DISTURBED
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' Unregisters the instance; no exit actions run here, and the region fields keep their values.
	''' </summary>
	Public Sub SMGTerminate()
		RtsUnregister(Me)
	End Sub

	''' <summary>
	''' Every RtsEnter_ method works in the same order: record the id in OperatedStates, notify
	''' Enter, report the qualified state name to SimCore, set this state's region field, then run
	''' any entry action. It sets only its own region, so callers enter parents first, as the
	''' RtsDefault_ methods do.
	''' </summary>
	Private Sub RtsEnter_FALLBACK_MODE()
		If Not OperatedStates.Contains("c9da880f-fdb0-4a61-97fe-bc6f8c80338a|") Then OperatedStates = OperatedStates & "c9da880f-fdb0-4a61-97fe-bc6f8c80338a|"
		RtsNotify(Me, NotifyEnum.Enter, "c9da880f-fdb0-4a61-97fe-bc6f8c80338a", 0, NullString)
		SimCore.EnterState("c9da880f-fdb0-4a61-97fe-bc6f8c80338a", "FALLBACK_MODE")
		RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_FALLBACK_MODE
	End Sub

	''' <summary>
	''' The entry action cOp1_init resets the outputs on every entry, including the return from
	''' FALLBACK_MODE.
	''' </summary>
	Private Sub RtsEnter_REPORT_OCCUPANCY_STATUS()
		If Not OperatedStates.Contains("4fd8ab57-069a-4d30-b269-efc4ab84e0e3|") Then OperatedStates = OperatedStates & "4fd8ab57-069a-4d30-b269-efc4ab84e0e3|"
		RtsNotify(Me, NotifyEnum.Enter, "4fd8ab57-069a-4d30-b269-efc4ab84e0e3", 0, NullString)
		SimCore.EnterState("4fd8ab57-069a-4d30-b269-efc4ab84e0e3", "REPORT_OCCUPANCY_STATUS")
		RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_REPORT_OCCUPANCY_STATUS
		cOp1_init()
	End Sub

	''' <summary>
	''' Has no entry action. It is entered from RtsDefault_REPORT_OCCUPANCY_STATUS and also directly
	''' when OPERATING is left, and only the first path resets the outputs.
	''' </summary>
	Private Sub RtsEnter_WAITING_FOR_FINISHED_BOOTING()
		If Not OperatedStates.Contains("271328e9-c39f-4583-866a-96e42878240e|") Then OperatedStates = OperatedStates & "271328e9-c39f-4583-866a-96e42878240e|"
		RtsNotify(Me, NotifyEnum.Enter, "271328e9-c39f-4583-866a-96e42878240e", 0, NullString)
		SimCore.EnterState("271328e9-c39f-4583-866a-96e42878240e", "REPORT_OCCUPANCY_STATUS::WAITING_FOR_FINISHED_BOOTING")
		RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_WAITING_FOR_FINISHED_BOOTING
	End Sub

	''' <summary>
	''' The entry action sets the ability-to-be-forced-to-clear output to False on every entry into
	''' OPERATING.
	''' </summary>
	Private Sub RtsEnter_OPERATING()
		If Not OperatedStates.Contains("99bdb05e-5483-4bf1-800a-9753677aef15|") Then OperatedStates = OperatedStates & "99bdb05e-5483-4bf1-800a-9753677aef15|"
		RtsNotify(Me, NotifyEnum.Enter, "99bdb05e-5483-4bf1-800a-9753677aef15", 0, NullString)
		SimCore.EnterState("99bdb05e-5483-4bf1-800a-9753677aef15", "REPORT_OCCUPANCY_STATUS::OPERATING")
		RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_OPERATING
		d46out_Report_Ability_To_Be_Forced_To_Clear.SetValue(False)
	End Sub

	''' <summary>
	''' A composite state with no outputs of its own; RtsDefault_OBSERVING calls this before
	''' choosing OCCUPIED or VACANT.
	''' </summary>
	Private Sub RtsEnter_OBSERVING()
		If Not OperatedStates.Contains("b6cd1970-76c2-45e0-a48d-f3da60143214|") Then OperatedStates = OperatedStates & "b6cd1970-76c2-45e0-a48d-f3da60143214|"
		RtsNotify(Me, NotifyEnum.Enter, "b6cd1970-76c2-45e0-a48d-f3da60143214", 0, NullString)
		SimCore.EnterState("b6cd1970-76c2-45e0-a48d-f3da60143214", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING")
		RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_OBSERVING
	End Sub

	''' <summary>
	''' Entered through RtsDefault_TECHNICALLY_DISTURBED, which then picks a power-monitoring leaf;
	''' that leaf, not this method, writes the disturbed occupancy text.
	''' </summary>
	Private Sub RtsEnter_TECHNICALLY_DISTURBED()
		If Not OperatedStates.Contains("4287ce96-32d9-4732-8492-e12227b8b11e|") Then OperatedStates = OperatedStates & "4287ce96-32d9-4732-8492-e12227b8b11e|"
		RtsNotify(Me, NotifyEnum.Enter, "4287ce96-32d9-4732-8492-e12227b8b11e", 0, NullString)
		SimCore.EnterState("4287ce96-32d9-4732-8492-e12227b8b11e", "REPORT_OCCUPANCY_STATUS::OPERATING::TECHNICALLY_DISTURBED")
		RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_TECHNICALLY_DISTURBED
	End Sub

	''' <summary>
	''' Writes no outputs; the occupied text comes from whichever leaf RtsDefault_OCCUPIED enters
	''' next.
	''' </summary>
	Private Sub RtsEnter_OCCUPIED()
		If Not OperatedStates.Contains("830c273b-b168-40ac-b613-ceaec0c98810|") Then OperatedStates = OperatedStates & "830c273b-b168-40ac-b613-ceaec0c98810|"
		RtsNotify(Me, NotifyEnum.Enter, "830c273b-b168-40ac-b613-ceaec0c98810", 0, NullString)
		SimCore.EnterState("830c273b-b168-40ac-b613-ceaec0c98810", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::OCCUPIED")
		RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_OCCUPIED
	End Sub

	Private Sub RtsEnter_VACANT()
		If Not OperatedStates.Contains("ef1460f4-8092-4bdf-8b8b-20135f37e8f6|") Then OperatedStates = OperatedStates & "ef1460f4-8092-4bdf-8b8b-20135f37e8f6|"
		RtsNotify(Me, NotifyEnum.Enter, "ef1460f4-8092-4bdf-8b8b-20135f37e8f6", 0, NullString)
		SimCore.EnterState("ef1460f4-8092-4bdf-8b8b-20135f37e8f6", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::VACANT")
		RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_VACANT
	End Sub

	''' <summary>
	''' Leaf entry actions write both text outputs, so the reported pair matches the active leaf:
	''' the occupancy text of its parent branch plus the leaf's power text.
	''' </summary>
	Private Sub RtsEnter_POM_OK()
		If Not OperatedStates.Contains("d5446c19-d25b-4495-863f-d0d9dce93774|") Then OperatedStates = OperatedStates & "d5446c19-d25b-4495-863f-d0d9dce93774|"
		RtsNotify(Me, NotifyEnum.Enter, "d5446c19-d25b-4495-863f-d0d9dce93774", 0, NullString)
		SimCore.EnterState("d5446c19-d25b-4495-863f-d0d9dce93774", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::OCCUPIED::POM_OK")
		RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_OK
		d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state occupied")
		d47out_Report_POM_Status.SetValue("Power supply OK")
	End Sub

	Private Sub RtsEnter_POM_NOK()
		If Not OperatedStates.Contains("df3572ac-cfa8-4681-809d-8ababd84ad8d|") Then OperatedStates = OperatedStates & "df3572ac-cfa8-4681-809d-8ababd84ad8d|"
		RtsNotify(Me, NotifyEnum.Enter, "df3572ac-cfa8-4681-809d-8ababd84ad8d", 0, NullString)
		SimCore.EnterState("df3572ac-cfa8-4681-809d-8ababd84ad8d", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::OCCUPIED::POM_NOK")
		RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_NOK
		d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state occupied")
		d47out_Report_POM_Status.SetValue("Power supply NOK")
	End Sub

	''' <summary>
	''' Chosen whenever D50in_Con_POM_used is False. No triggered transition leaves it, so it
	''' changes only when OCCUPIED is exited and entered again. Until then the POM status reads Not
	''' Applicable whatever D49 does.
	''' </summary>
	Private Sub RtsEnter_WITHOUT_POM()
		If Not OperatedStates.Contains("b4aad49b-6caa-41f3-9190-6afcbc54bf61|") Then OperatedStates = OperatedStates & "b4aad49b-6caa-41f3-9190-6afcbc54bf61|"
		RtsNotify(Me, NotifyEnum.Enter, "b4aad49b-6caa-41f3-9190-6afcbc54bf61", 0, NullString)
		SimCore.EnterState("b4aad49b-6caa-41f3-9190-6afcbc54bf61", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::OCCUPIED::WITHOUT_POM")
		RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_WITHOUT_POM
		d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state occupied")
		d47out_Report_POM_Status.SetValue("Not Applicable")
	End Sub

	''' <summary>
	''' The vacant leaves mirror the occupied ones but report the vacant occupancy text;
	''' RtsDefault_VACANT picks among them.
	''' </summary>
	Private Sub RtsEnter_POM_NOK_1()
		If Not OperatedStates.Contains("e4a4b115-8208-4e20-ba1b-e251a9378ba8|") Then OperatedStates = OperatedStates & "e4a4b115-8208-4e20-ba1b-e251a9378ba8|"
		RtsNotify(Me, NotifyEnum.Enter, "e4a4b115-8208-4e20-ba1b-e251a9378ba8", 0, NullString)
		SimCore.EnterState("e4a4b115-8208-4e20-ba1b-e251a9378ba8", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::VACANT::POM_NOK")
		RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_NOK_1
		d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state vacant")
		d47out_Report_POM_Status.SetValue("Power supply NOK")
	End Sub

	Private Sub RtsEnter_POM_OK_1()
		If Not OperatedStates.Contains("b3cc28df-3833-4170-b5ed-1d358eb0e030|") Then OperatedStates = OperatedStates & "b3cc28df-3833-4170-b5ed-1d358eb0e030|"
		RtsNotify(Me, NotifyEnum.Enter, "b3cc28df-3833-4170-b5ed-1d358eb0e030", 0, NullString)
		SimCore.EnterState("b3cc28df-3833-4170-b5ed-1d358eb0e030", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::VACANT::POM_OK")
		RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_OK_1
		d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state vacant")
		d47out_Report_POM_Status.SetValue("Power supply OK")
	End Sub

	''' <summary>
	''' Like WITHOUT_POM, left only when VACANT is exited.
	''' </summary>
	Private Sub RtsEnter_WITHOUT_POM_1()
		If Not OperatedStates.Contains("279fe379-37a5-4bb7-88ac-9ff6ce640eda|") Then OperatedStates = OperatedStates & "279fe379-37a5-4bb7-88ac-9ff6ce640eda|"
		RtsNotify(Me, NotifyEnum.Enter, "279fe379-37a5-4bb7-88ac-9ff6ce640eda", 0, NullString)
		SimCore.EnterState("279fe379-37a5-4bb7-88ac-9ff6ce640eda", "REPORT_OCCUPANCY_STATUS::OPERATING::OBSERVING::VACANT::WITHOUT_POM")
		RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_WITHOUT_POM_1
		d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state vacant")
		d47out_Report_POM_Status.SetValue("Not Applicable")
	End Sub

	''' <summary>
	''' The disturbed leaves report the disturbed occupancy text together with the power status.
	''' </summary>
	Private Sub RtsEnter_POM_NOK_2()
		If Not OperatedStates.Contains("2a663d5e-237c-459e-8e14-5fead38365db|") Then OperatedStates = OperatedStates & "2a663d5e-237c-459e-8e14-5fead38365db|"
		RtsNotify(Me, NotifyEnum.Enter, "2a663d5e-237c-459e-8e14-5fead38365db", 0, NullString)
		SimCore.EnterState("2a663d5e-237c-459e-8e14-5fead38365db", "REPORT_OCCUPANCY_STATUS::OPERATING::TECHNICALLY_DISTURBED::POM_NOK")
		RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_NOK_2
		d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state disturbed")
		d47out_Report_POM_Status.SetValue("Power supply NOK")
	End Sub

	Private Sub RtsEnter_POM_OK_2()
		If Not OperatedStates.Contains("845afb53-1bcc-4d47-b9ae-3a9671f5a26f|") Then OperatedStates = OperatedStates & "845afb53-1bcc-4d47-b9ae-3a9671f5a26f|"
		RtsNotify(Me, NotifyEnum.Enter, "845afb53-1bcc-4d47-b9ae-3a9671f5a26f", 0, NullString)
		SimCore.EnterState("845afb53-1bcc-4d47-b9ae-3a9671f5a26f", "REPORT_OCCUPANCY_STATUS::OPERATING::TECHNICALLY_DISTURBED::POM_OK")
		RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_OK_2
		d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state disturbed")
		d47out_Report_POM_Status.SetValue("Power supply OK")
	End Sub

	''' <summary>
	''' Left only when TECHNICALLY_DISTURBED is exited.
	''' </summary>
	Private Sub RtsEnter_WITHOUT_POM_2()
		If Not OperatedStates.Contains("288bf4bc-b394-4eff-8eb4-7383ed36eb8d|") Then OperatedStates = OperatedStates & "288bf4bc-b394-4eff-8eb4-7383ed36eb8d|"
		RtsNotify(Me, NotifyEnum.Enter, "288bf4bc-b394-4eff-8eb4-7383ed36eb8d", 0, NullString)
		SimCore.EnterState("288bf4bc-b394-4eff-8eb4-7383ed36eb8d", "REPORT_OCCUPANCY_STATUS::OPERATING::TECHNICALLY_DISTURBED::WITHOUT_POM")
		RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_WITHOUT_POM_2
		d45out_Report_TVPS_Occupancy_Status.SetValue("TVPS is in state disturbed")
		d47out_Report_POM_Status.SetValue("Not Applicable")
	End Sub

	''' <summary>
	''' Each RtsExit_ method does nothing unless its state is the active one in its region, so
	''' parents can call child exits without checking which child is active. The Exit notification
	''' is sent before RtsExitSSOf_ exits any children, so a parent's Exit is reported ahead of its
	''' children's.
	''' </summary>
	Private Sub RtsExit_FALLBACK_MODE()
		If RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_FALLBACK_MODE Then
			RtsNotify(Me, NotifyEnum.Exit, "c9da880f-fdb0-4a61-97fe-bc6f8c80338a", 0, NullString)
			RtsExitSSOf_FALLBACK_MODE()
		End If
	End Sub

	''' <summary>
	''' Example: from OPERATING::OBSERVING::OCCUPIED::POM_OK, Exit notifications come in the order
	''' REPORT_OCCUPANCY_STATUS, OPERATING, OBSERVING, OCCUPIED, POM_OK. Each sub-region field is
	''' then set to NotIn on the way back up.
	''' </summary>
	Private Sub RtsExit_REPORT_OCCUPANCY_STATUS()
		If RtsCurrent_F_Observe_Track_Circuits = RtsF_Observe_Track_Circuits_States.RtsF_Observe_Track_Circuits_States_REPORT_OCCUPANCY_STATUS Then
			RtsNotify(Me, NotifyEnum.Exit, "4fd8ab57-069a-4d30-b269-efc4ab84e0e3", 0, NullString)
			RtsExitSSOf_REPORT_OCCUPANCY_STATUS()
		End If
	End Sub

	''' <summary>
	''' Reached from the WAITING_FOR_FINISHED_BOOTING transition or from a parent exit; in both
	''' cases the guard confirms this state is active.
	''' </summary>
	Private Sub RtsExit_WAITING_FOR_FINISHED_BOOTING()
		If RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_WAITING_FOR_FINISHED_BOOTING Then
			RtsNotify(Me, NotifyEnum.Exit, "271328e9-c39f-4583-866a-96e42878240e", 0, NullString)
			RtsExitSSOf_WAITING_FOR_FINISHED_BOOTING()
		End If
	End Sub

	''' <summary>
	''' Exits OPERATING and, through RtsExitSSOf_OPERATING, whichever of OBSERVING or
	''' TECHNICALLY_DISTURBED is active below it.
	''' </summary>
	Private Sub RtsExit_OPERATING()
		If RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_OPERATING Then
			RtsNotify(Me, NotifyEnum.Exit, "99bdb05e-5483-4bf1-800a-9753677aef15", 0, NullString)
			RtsExitSSOf_OPERATING()
		End If
	End Sub

	''' <summary>
	''' Used both by the critical-failure transition and by a parent exit, and takes the active
	''' occupancy subtree down with it.
	''' </summary>
	Private Sub RtsExit_OBSERVING()
		If RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_OBSERVING Then
			RtsNotify(Me, NotifyEnum.Exit, "b6cd1970-76c2-45e0-a48d-f3da60143214", 0, NullString)
			RtsExitSSOf_OBSERVING()
		End If
	End Sub

	Private Sub RtsExit_TECHNICALLY_DISTURBED()
		If RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_TECHNICALLY_DISTURBED Then
			RtsNotify(Me, NotifyEnum.Exit, "4287ce96-32d9-4732-8492-e12227b8b11e", 0, NullString)
			RtsExitSSOf_TECHNICALLY_DISTURBED()
		End If
	End Sub

	''' <summary>
	''' Leaves the active power-monitoring leaf as well, so RtsCurrent_OCCUPIED ends as
	''' NotIn_OCCUPIED.
	''' </summary>
	Private Sub RtsExit_OCCUPIED()
		If RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_OCCUPIED Then
			RtsNotify(Me, NotifyEnum.Exit, "830c273b-b168-40ac-b613-ceaec0c98810", 0, NullString)
			RtsExitSSOf_OCCUPIED()
		End If
	End Sub

	Private Sub RtsExit_VACANT()
		If RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_VACANT Then
			RtsNotify(Me, NotifyEnum.Exit, "ef1460f4-8092-4bdf-8b8b-20135f37e8f6", 0, NullString)
			RtsExitSSOf_VACANT()
		End If
	End Sub

	Private Sub RtsExit_POM_OK()
		If RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_OK Then
			RtsNotify(Me, NotifyEnum.Exit, "d5446c19-d25b-4495-863f-d0d9dce93774", 0, NullString)
			RtsExitSSOf_POM_OK()
		End If
	End Sub

	Private Sub RtsExit_POM_NOK()
		If RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_NOK Then
			RtsNotify(Me, NotifyEnum.Exit, "df3572ac-cfa8-4681-809d-8ababd84ad8d", 0, NullString)
			RtsExitSSOf_POM_NOK()
		End If
	End Sub

	''' <summary>
	''' WITHOUT_POM has no transition of its own, so this runs only through RtsExitSSOf_OCCUPIED.
	''' </summary>
	Private Sub RtsExit_WITHOUT_POM()
		If RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_WITHOUT_POM Then
			RtsNotify(Me, NotifyEnum.Exit, "b4aad49b-6caa-41f3-9190-6afcbc54bf61", 0, NullString)
			RtsExitSSOf_WITHOUT_POM()
		End If
	End Sub

	Private Sub RtsExit_POM_NOK_1()
		If RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_NOK_1 Then
			RtsNotify(Me, NotifyEnum.Exit, "e4a4b115-8208-4e20-ba1b-e251a9378ba8", 0, NullString)
			RtsExitSSOf_POM_NOK_1()
		End If
	End Sub

	Private Sub RtsExit_POM_OK_1()
		If RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_OK_1 Then
			RtsNotify(Me, NotifyEnum.Exit, "b3cc28df-3833-4170-b5ed-1d358eb0e030", 0, NullString)
			RtsExitSSOf_POM_OK_1()
		End If
	End Sub

	Private Sub RtsExit_WITHOUT_POM_1()
		If RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_WITHOUT_POM_1 Then
			RtsNotify(Me, NotifyEnum.Exit, "279fe379-37a5-4bb7-88ac-9ff6ce640eda", 0, NullString)
			RtsExitSSOf_WITHOUT_POM_1()
		End If
	End Sub

	Private Sub RtsExit_POM_NOK_2()
		If RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_NOK_2 Then
			RtsNotify(Me, NotifyEnum.Exit, "2a663d5e-237c-459e-8e14-5fead38365db", 0, NullString)
			RtsExitSSOf_POM_NOK_2()
		End If
	End Sub

	Private Sub RtsExit_POM_OK_2()
		If RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_OK_2 Then
			RtsNotify(Me, NotifyEnum.Exit, "845afb53-1bcc-4d47-b9ae-3a9671f5a26f", 0, NullString)
			RtsExitSSOf_POM_OK_2()
		End If
	End Sub

	Private Sub RtsExit_WITHOUT_POM_2()
		If RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_WITHOUT_POM_2 Then
			RtsNotify(Me, NotifyEnum.Exit, "288bf4bc-b394-4eff-8eb4-7383ed36eb8d", 0, NullString)
			RtsExitSSOf_WITHOUT_POM_2()
		End If
	End Sub

	''' <summary>
	''' Default entry of REPORT_OCCUPANCY_STATUS: enters it, which runs cOp1_init, and then always
	''' enters the waiting substate. It is used by the initial transition and on return from
	''' fallback.
	''' </summary>
	Private Sub RtsDefault_REPORT_OCCUPANCY_STATUS()
		RtsNotify(Me, NotifyEnum.Enter, "a1baf853-d0c8-4e2f-b526-9cf2461d0c96", 0, NullString)
		RtsNotify(Me, NotifyEnum.Exit, "a1baf853-d0c8-4e2f-b526-9cf2461d0c96", 0, NullString)
		RtsEnter_REPORT_OCCUPANCY_STATUS()
		RtsNotify(Me, NotifyEnum.Transition, "bc4dfc82-b5c5-4cf5-bdc3-b18f09ee7211", 0, NullString)
		RtsEnter_WAITING_FOR_FINISHED_BOOTING()
	End Sub

	''' <summary>
	''' Enters OPERATING and then picks its substate from D32in_Critical_Failure_TVPS as latched at
	''' this moment. Both branches notify the shared id first and then their own branch id.
	''' </summary>
	Private Sub RtsDefault_OPERATING()
		RtsNotify(Me, NotifyEnum.Enter, "ebc1fe67-74aa-49fe-aa85-41e1b0204296", 0, NullString)
		RtsNotify(Me, NotifyEnum.Exit, "ebc1fe67-74aa-49fe-aa85-41e1b0204296", 0, NullString)
		RtsEnter_OPERATING()
		' Example: if the critical-failure input is latched True when boot finishes, the machine
		' goes to TECHNICALLY_DISTURBED without passing through OBSERVING, and no ChgFlg5 edge is
		' needed.
		If (D32in_Critical_Failure_TVPS.GetLatchedValue()) Then
			RtsNotify(Me, NotifyEnum.Transition, "97d0cf1e-7a28-4c9d-b5ad-43f63b94ac5a", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "02857c56-9f14-4297-bffc-81a6d52206a6", 0, NullString)
			RtsDefault_TECHNICALLY_DISTURBED()
		Else
			RtsNotify(Me, NotifyEnum.Transition, "97d0cf1e-7a28-4c9d-b5ad-43f63b94ac5a", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "6dff94e1-96c0-47fb-8b67-a0b297342541", 0, NullString)
			RtsDefault_OBSERVING()
		End If
	End Sub

	''' <summary>
	''' Enters OBSERVING, then picks OCCUPIED when D48in_Occupancy_Detected is latched True and
	''' VACANT otherwise. Called when operation starts and when a critical failure clears.
	''' </summary>
	Private Sub RtsDefault_OBSERVING()
		RtsNotify(Me, NotifyEnum.Enter, "50e5166e-c41a-434f-a691-c6fb84015aaa", 0, NullString)
		RtsNotify(Me, NotifyEnum.Exit, "50e5166e-c41a-434f-a691-c6fb84015aaa", 0, NullString)
		RtsEnter_OBSERVING()
		If (D48in_Occupancy_Detected.GetLatchedValue()) Then
			RtsNotify(Me, NotifyEnum.Transition, "9f9878be-7e22-45f1-bd0e-43eea872d616", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "21699591-6242-4ea4-bad4-5e699dfb0c8a", 0, NullString)
			RtsDefault_OCCUPIED()
		Else
			RtsNotify(Me, NotifyEnum.Transition, "9f9878be-7e22-45f1-bd0e-43eea872d616", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "32f81e61-ec42-46aa-ba54-3db0aba3eb94", 0, NullString)
			RtsDefault_VACANT()
		End If
	End Sub

	''' <summary>
	''' Enters OCCUPIED, then picks its power-monitoring leaf from the latched failure and in-use
	''' inputs.
	''' </summary>
	Private Sub RtsDefault_OCCUPIED()
		RtsNotify(Me, NotifyEnum.Enter, "4f503686-42dd-4388-936c-6f7e7bfbb18b", 0, NullString)
		RtsNotify(Me, NotifyEnum.Exit, "4f503686-42dd-4388-936c-6f7e7bfbb18b", 0, NullString)
		RtsEnter_OCCUPIED()
		' Not binds tighter than And in VB, so the second test reads (Not D49) And D50. D50 False
		' selects WITHOUT_POM whatever D49 is. With D50 True, D49 True gives POM_NOK and D49 False
		' gives POM_OK. And does not short-circuit, so both ports are read.
		If (D49in_Power_Monitoring_Failure.GetLatchedValue() And D50in_Con_POM_used.GetLatchedValue()) Then
			RtsNotify(Me, NotifyEnum.Transition, "1288873f-ebe3-414f-acf6-7afd076282f1", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "54ba4a8e-4fac-40b4-be67-b94a66ceca5e", 0, NullString)
			RtsEnter_POM_NOK()
		ElseIf (Not D49in_Power_Monitoring_Failure.GetLatchedValue() And D50in_Con_POM_used.GetLatchedValue()) Then
			RtsNotify(Me, NotifyEnum.Transition, "1288873f-ebe3-414f-acf6-7afd076282f1", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "a600a61f-c6ae-4afe-ac7e-9894e3012dd4", 0, NullString)
			RtsEnter_POM_OK()
		Else
			RtsNotify(Me, NotifyEnum.Transition, "1288873f-ebe3-414f-acf6-7afd076282f1", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "677847bd-f0e4-403c-b168-308e3d104204", 0, NullString)
			RtsEnter_WITHOUT_POM()
		End If
	End Sub

	''' <summary>
	''' The same three-way choice as RtsDefault_OCCUPIED, entering the vacant leaves; it is the
	''' target of the occupancy-falling transition.
	''' </summary>
	Private Sub RtsDefault_VACANT()
		RtsNotify(Me, NotifyEnum.Enter, "ae4c6bfe-48c1-468b-9e32-3b05989f48f3", 0, NullString)
		RtsNotify(Me, NotifyEnum.Exit, "ae4c6bfe-48c1-468b-9e32-3b05989f48f3", 0, NullString)
		RtsEnter_VACANT()
		If (D49in_Power_Monitoring_Failure.GetLatchedValue() And D50in_Con_POM_used.GetLatchedValue()) Then
			RtsNotify(Me, NotifyEnum.Transition, "cc26aa82-65ba-4d03-88b0-135d85761d53", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "e834a40e-a5eb-4969-a03e-7081c6db5b53", 0, NullString)
			RtsEnter_POM_NOK_1()
		ElseIf (Not D49in_Power_Monitoring_Failure.GetLatchedValue() And D50in_Con_POM_used.GetLatchedValue()) Then
			RtsNotify(Me, NotifyEnum.Transition, "cc26aa82-65ba-4d03-88b0-135d85761d53", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "b14b43b3-6d0c-4c01-a1a2-1d52ea594982", 0, NullString)
			RtsEnter_POM_OK_1()
		Else
			RtsNotify(Me, NotifyEnum.Transition, "cc26aa82-65ba-4d03-88b0-135d85761d53", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "355be845-45f5-4608-9ca2-36d8f70327c3", 0, NullString)
			RtsEnter_WITHOUT_POM_1()
		End If
	End Sub

	''' <summary>
	''' The same three-way choice again for the disturbed leaves.
	''' </summary>
	Private Sub RtsDefault_TECHNICALLY_DISTURBED()
		RtsNotify(Me, NotifyEnum.Enter, "462007e4-6241-4ec0-b438-a52bd19f2134", 0, NullString)
		RtsNotify(Me, NotifyEnum.Exit, "462007e4-6241-4ec0-b438-a52bd19f2134", 0, NullString)
		RtsEnter_TECHNICALLY_DISTURBED()
		If (D49in_Power_Monitoring_Failure.GetLatchedValue() And D50in_Con_POM_used.GetLatchedValue()) Then
			RtsNotify(Me, NotifyEnum.Transition, "305017b5-009a-4a70-b2e5-bf0f4ba2cd3f", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "0d029d5e-e0e5-4279-9cd3-9fdba3904840", 0, NullString)
			RtsEnter_POM_NOK_2()
		ElseIf (Not D49in_Power_Monitoring_Failure.GetLatchedValue() And D50in_Con_POM_used.GetLatchedValue()) Then
			RtsNotify(Me, NotifyEnum.Transition, "305017b5-009a-4a70-b2e5-bf0f4ba2cd3f", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "a6af5844-3506-400c-b995-f26a0e4da8a3", 0, NullString)
			RtsEnter_POM_OK_2()
		Else
			RtsNotify(Me, NotifyEnum.Transition, "305017b5-009a-4a70-b2e5-bf0f4ba2cd3f", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "936607ee-785c-4a04-a64d-d43f72bc5dc1", 0, NullString)
			RtsEnter_WITHOUT_POM_2()
		End If
	End Sub

	Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Observe_Track_Circuits)
	End Sub

	''' <summary>
	''' Callback for reading state by name. Region fields and RtsBusy are written into Value as
	''' text, and RetValue takes the converter's result. An unknown name leaves RetValue 0 and Value
	''' unchanged.
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, buflen As Integer, ByRef pInstance As F_Observe_Track_Circuits)
		RetValue = 0
		If Name = "RtsCurrent_F_Observe_Track_Circuits" Then RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Track_Circuits,"RtsF_Observe_Track_Circuits_States")
		If Name = "RtsCurrent_REPORT_OCCUPANCY_STATUS" Then RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORT_OCCUPANCY_STATUS,"RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States")
		If Name = "RtsCurrent_OPERATING" Then RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING,"RtsF_Observe_Track_CircuitsOPERATING_States")
		If Name = "RtsCurrent_OBSERVING" Then RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OBSERVING,"RtsF_Observe_Track_CircuitsOBSERVING_States")
		If Name = "RtsCurrent_OCCUPIED" Then RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OCCUPIED,"RtsF_Observe_Track_CircuitsOCCUPIED_States")
		If Name = "RtsCurrent_VACANT" Then RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_VACANT,"RtsF_Observe_Track_CircuitsVACANT_States")
		If Name = "RtsCurrent_TECHNICALLY_DISTURBED" Then RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_TECHNICALLY_DISTURBED,"RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States")
		If Name = "RtsBusy" Then RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy,"SMSupport.RtsSemaphore")
		If (Name = "RtsCurrent_F_Observe_Track_Circuits") Then
			RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Track_Circuits,"RtsF_Observe_Track_Circuits_States")
		End If
		If (Name = "RtsCurrent_REPORT_OCCUPANCY_STATUS") Then
			RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORT_OCCUPANCY_STATUS,"RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States")
		End If
		If (Name = "RtsCurrent_OPERATING") Then
			RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING,"RtsF_Observe_Track_CircuitsOPERATING_States")
		End If
		If (Name = "RtsCurrent_OBSERVING") Then
			RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OBSERVING,"RtsF_Observe_Track_CircuitsOBSERVING_States")
		End If
		If (Name = "RtsCurrent_OCCUPIED") Then
			RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OCCUPIED,"RtsF_Observe_Track_CircuitsOCCUPIED_States")
		End If
		If (Name = "RtsCurrent_VACANT") Then
			RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_VACANT,"RtsF_Observe_Track_CircuitsVACANT_States")
		End If
		If (Name = "RtsCurrent_TECHNICALLY_DISTURBED") Then
			RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_TECHNICALLY_DISTURBED,"RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States")
		End If
		If (Name = "RtsBusy") Then
			RetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy,"SMSupport.RtsSemaphore")
		End If
		' Names starting with $ fill Value with fixed identifiers and leave RetValue 0. The model
		' id here matches the one SMGInitialize passes to SimSetModelId.
		If (Name = "$ClassID") Then
			Value = "5c93ee27-7cd8-4109-94a8-70601e0b7497"
		End If
		If (Name = "$Model") Then
			Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		End If
		' The format is a count first, then each name preceded by a pipe. A reader can split on
		' the pipe and take the first part as the number of names that follow, here 16.
		If Name = "$AttributeNames" Then
			Value = "16"
			Value = Value & "|" & "RtsCurrent_F_Observe_Track_Circuits"
			Value = Value & "|" & "RtsCurrent_REPORT_OCCUPANCY_STATUS"
			Value = Value & "|" & "RtsCurrent_OPERATING"
			Value = Value & "|" & "RtsCurrent_OBSERVING"
			Value = Value & "|" & "RtsCurrent_OCCUPIED"
			Value = Value & "|" & "RtsCurrent_VACANT"
			Value = Value & "|" & "RtsCurrent_TECHNICALLY_DISTURBED"
			Value = Value & "|" & "RtsBusy"
			Value = Value & "|" & "RtsCurrent_F_Observe_Track_Circuits"
			Value = Value & "|" & "RtsCurrent_REPORT_OCCUPANCY_STATUS"
			Value = Value & "|" & "RtsCurrent_OPERATING"
			Value = Value & "|" & "RtsCurrent_OBSERVING"
			Value = Value & "|" & "RtsCurrent_OCCUPIED"
			Value = Value & "|" & "RtsCurrent_VACANT"
			Value = Value & "|" & "RtsCurrent_TECHNICALLY_DISTURBED"
			Value = Value & "|" & "RtsBusy"
		End If

	End Sub

	''' <summary>
	''' Writes region fields directly from text without running exit or entry actions. The outputs
	''' and OperatedStates do not follow such a change until the next transition. RetValue takes the
	''' converter's result for a known name and stays 0 otherwise.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_Track_Circuits)
		RetValue = 0
		If Name = "RtsCurrent_F_Observe_Track_Circuits" Then RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Observe_Track_Circuits, Value, "RtsF_Observe_Track_Circuits_States", GetType(RtsF_Observe_Track_Circuits_States))
		If Name = "RtsCurrent_REPORT_OCCUPANCY_STATUS" Then RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_REPORT_OCCUPANCY_STATUS, Value, "RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States", GetType(RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States))
		If Name = "RtsCurrent_OPERATING" Then RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OPERATING, Value, "RtsF_Observe_Track_CircuitsOPERATING_States", GetType(RtsF_Observe_Track_CircuitsOPERATING_States))
		If Name = "RtsCurrent_OBSERVING" Then RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OBSERVING, Value, "RtsF_Observe_Track_CircuitsOBSERVING_States", GetType(RtsF_Observe_Track_CircuitsOBSERVING_States))
		If Name = "RtsCurrent_OCCUPIED" Then RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OCCUPIED, Value, "RtsF_Observe_Track_CircuitsOCCUPIED_States", GetType(RtsF_Observe_Track_CircuitsOCCUPIED_States))
		If Name = "RtsCurrent_VACANT" Then RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_VACANT, Value, "RtsF_Observe_Track_CircuitsVACANT_States", GetType(RtsF_Observe_Track_CircuitsVACANT_States))
		If Name = "RtsCurrent_TECHNICALLY_DISTURBED" Then RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_TECHNICALLY_DISTURBED, Value, "RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States", GetType(RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States))
		If Name = "RtsBusy" Then RetValue = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
	End Sub

#End Region

#Region " Transition functions "

	''' <summary>
	''' RtsExitSSOf_ methods record the state id and exit the active child, if there is one, through
	''' its RtsExit_ method; the leaf versions only record the id.
	''' </summary>
	Private Sub RtsExitSSOf_FALLBACK_MODE()
		If Not OperatedStates.Contains("c9da880f-fdb0-4a61-97fe-bc6f8c80338a|") Then OperatedStates = OperatedStates & "c9da880f-fdb0-4a61-97fe-bc6f8c80338a|"
	End Sub

	''' <summary>
	''' The Select picks whichever substate is active; a NotIn value matches no case, so nothing
	''' more is exited.
	''' </summary>
	Private Sub RtsExitSSOf_REPORT_OCCUPANCY_STATUS()
		If Not OperatedStates.Contains("4fd8ab57-069a-4d30-b269-efc4ab84e0e3|") Then OperatedStates = OperatedStates & "4fd8ab57-069a-4d30-b269-efc4ab84e0e3|"
		Select Case RtsCurrent_REPORT_OCCUPANCY_STATUS
			Case RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_WAITING_FOR_FINISHED_BOOTING
				RtsExit_WAITING_FOR_FINISHED_BOOTING()
			Case RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_OPERATING
				RtsExit_OPERATING()
		End Select
		' Reset after the child exit on purpose: while the child's RtsExit_ runs, this field must
		' still name the child, or the child's guard would skip the exit.
		RtsCurrent_REPORT_OCCUPANCY_STATUS = RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States.RtsF_Observe_Track_CircuitsREPORT_OCCUPANCY_STATUS_States_NotIn_REPORT_OCCUPANCY_STATUS
	End Sub

	Private Sub RtsExitSSOf_WAITING_FOR_FINISHED_BOOTING()
		If Not OperatedStates.Contains("271328e9-c39f-4583-866a-96e42878240e|") Then OperatedStates = OperatedStates & "271328e9-c39f-4583-866a-96e42878240e|"
	End Sub

	Private Sub RtsExitSSOf_OPERATING()
		If Not OperatedStates.Contains("99bdb05e-5483-4bf1-800a-9753677aef15|") Then OperatedStates = OperatedStates & "99bdb05e-5483-4bf1-800a-9753677aef15|"
		Select Case RtsCurrent_OPERATING
			Case RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_OBSERVING
				RtsExit_OBSERVING()
			Case RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_TECHNICALLY_DISTURBED
				RtsExit_TECHNICALLY_DISTURBED()
		End Select
		RtsCurrent_OPERATING = RtsF_Observe_Track_CircuitsOPERATING_States.RtsF_Observe_Track_CircuitsOPERATING_States_NotIn_OPERATING
	End Sub

	Private Sub RtsExitSSOf_OBSERVING()
		If Not OperatedStates.Contains("b6cd1970-76c2-45e0-a48d-f3da60143214|") Then OperatedStates = OperatedStates & "b6cd1970-76c2-45e0-a48d-f3da60143214|"
		Select Case RtsCurrent_OBSERVING
			Case RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_OCCUPIED
				RtsExit_OCCUPIED()
			Case RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_VACANT
				RtsExit_VACANT()
		End Select
		RtsCurrent_OBSERVING = RtsF_Observe_Track_CircuitsOBSERVING_States.RtsF_Observe_Track_CircuitsOBSERVING_States_NotIn_OBSERVING
	End Sub

	Private Sub RtsExitSSOf_TECHNICALLY_DISTURBED()
		If Not OperatedStates.Contains("4287ce96-32d9-4732-8492-e12227b8b11e|") Then OperatedStates = OperatedStates & "4287ce96-32d9-4732-8492-e12227b8b11e|"
		Select Case RtsCurrent_TECHNICALLY_DISTURBED
			Case RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_NOK_2
				RtsExit_POM_NOK_2()
			Case RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_POM_OK_2
				RtsExit_POM_OK_2()
			Case RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_WITHOUT_POM_2
				RtsExit_WITHOUT_POM_2()
		End Select
		RtsCurrent_TECHNICALLY_DISTURBED = RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States.RtsF_Observe_Track_CircuitsTECHNICALLY_DISTURBED_States_NotIn_TECHNICALLY_DISTURBED
	End Sub

	Private Sub RtsExitSSOf_OCCUPIED()
		If Not OperatedStates.Contains("830c273b-b168-40ac-b613-ceaec0c98810|") Then OperatedStates = OperatedStates & "830c273b-b168-40ac-b613-ceaec0c98810|"
		Select Case RtsCurrent_OCCUPIED
			Case RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_OK
				RtsExit_POM_OK()
			Case RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_POM_NOK
				RtsExit_POM_NOK()
			Case RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_WITHOUT_POM
				RtsExit_WITHOUT_POM()
		End Select
		RtsCurrent_OCCUPIED = RtsF_Observe_Track_CircuitsOCCUPIED_States.RtsF_Observe_Track_CircuitsOCCUPIED_States_NotIn_OCCUPIED
	End Sub

	Private Sub RtsExitSSOf_VACANT()
		If Not OperatedStates.Contains("ef1460f4-8092-4bdf-8b8b-20135f37e8f6|") Then OperatedStates = OperatedStates & "ef1460f4-8092-4bdf-8b8b-20135f37e8f6|"
		Select Case RtsCurrent_VACANT
			Case RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_NOK_1
				RtsExit_POM_NOK_1()
			Case RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_POM_OK_1
				RtsExit_POM_OK_1()
			Case RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_WITHOUT_POM_1
				RtsExit_WITHOUT_POM_1()
		End Select
		RtsCurrent_VACANT = RtsF_Observe_Track_CircuitsVACANT_States.RtsF_Observe_Track_CircuitsVACANT_States_NotIn_VACANT
	End Sub

	Private Sub RtsExitSSOf_POM_OK()
		If Not OperatedStates.Contains("d5446c19-d25b-4495-863f-d0d9dce93774|") Then OperatedStates = OperatedStates & "d5446c19-d25b-4495-863f-d0d9dce93774|"
	End Sub

	Private Sub RtsExitSSOf_POM_NOK()
		If Not OperatedStates.Contains("df3572ac-cfa8-4681-809d-8ababd84ad8d|") Then OperatedStates = OperatedStates & "df3572ac-cfa8-4681-809d-8ababd84ad8d|"
	End Sub

	Private Sub RtsExitSSOf_WITHOUT_POM()
		If Not OperatedStates.Contains("b4aad49b-6caa-41f3-9190-6afcbc54bf61|") Then OperatedStates = OperatedStates & "b4aad49b-6caa-41f3-9190-6afcbc54bf61|"
	End Sub

	Private Sub RtsExitSSOf_POM_NOK_1()
		If Not OperatedStates.Contains("e4a4b115-8208-4e20-ba1b-e251a9378ba8|") Then OperatedStates = OperatedStates & "e4a4b115-8208-4e20-ba1b-e251a9378ba8|"
	End Sub

	Private Sub RtsExitSSOf_POM_OK_1()
		If Not OperatedStates.Contains("b3cc28df-3833-4170-b5ed-1d358eb0e030|") Then OperatedStates = OperatedStates & "b3cc28df-3833-4170-b5ed-1d358eb0e030|"
	End Sub

	Private Sub RtsExitSSOf_WITHOUT_POM_1()
		If Not OperatedStates.Contains("279fe379-37a5-4bb7-88ac-9ff6ce640eda|") Then OperatedStates = OperatedStates & "279fe379-37a5-4bb7-88ac-9ff6ce640eda|"
	End Sub

	Private Sub RtsExitSSOf_POM_NOK_2()
		If Not OperatedStates.Contains("2a663d5e-237c-459e-8e14-5fead38365db|") Then OperatedStates = OperatedStates & "2a663d5e-237c-459e-8e14-5fead38365db|"
	End Sub

	Private Sub RtsExitSSOf_POM_OK_2()
		If Not OperatedStates.Contains("845afb53-1bcc-4d47-b9ae-3a9671f5a26f|") Then OperatedStates = OperatedStates & "845afb53-1bcc-4d47-b9ae-3a9671f5a26f|"
	End Sub

	Private Sub RtsExitSSOf_WITHOUT_POM_2()
		If Not OperatedStates.Contains("288bf4bc-b394-4eff-8eb4-7383ed36eb8d|") Then OperatedStates = OperatedStates & "288bf4bc-b394-4eff-8eb4-7383ed36eb8d|"
	End Sub
#End Region

	''' <summary>
	''' Stores the new time and returns a time-to-live that does not depend on state, so the caller
	''' gets the same 10000.0 every step.
	''' </summary>
	Public Sub SMStep(NewCurrentTime As Time, ByRef TTL As Duration)
		Dim ANTIDEADLOCK As Duration = CType(10000.0, Duration)
		CurrentTime = NewCurrentTime
		TTL = ANTIDEADLOCK
	End Sub

    ''' <summary>
    ''' One cycle. On the first call it drives the machine from NotIn into its initial
    ''' configuration; then it dispatches queued messages, records the time and evaluates change
    ''' events. Precondition: SMGInitialize has run. The CurrentTime parameter hides the field of
    ''' the same name, and SMStep copies it into the field.
    ''' </summary>
    Public Sub SMQueueStep(CurrentTime As Time, ByRef TTL As Duration)
        If Not SMStarted Then
            Dim TakeASingleStep As Boolean = True
            'This is a r2c deviation, maybe a bug in Rhapsody.
            ' It should be one step per cycle, according to Rhapsody.
            'But taking all steps would skip states without triggers.
            While TakeASingleStep
                ' Example: the first call finds NotIn, takes the initial transition and sets the
                ' flag True. The second call, with ChangeEventsActive False, finds no enabled
                ' transition and sets it False, so the loop ends after one transition.
                RtsRunToCompletion(TakeASingleStep, False)
            End While
            SMStarted = True
        End If
        GetQueue().DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
		' Change events are evaluated last, after the queue is drained and the time is stored.
		RunChangeEvents()

    End Sub

	''' <summary>
	''' Works in two phases. First, all 14 expressions are sampled from the latched ports, rising
	''' edges become ChgFlg values, and up to 14 RtsRunToCompletion calls let a chain of transitions
	''' run, after which the samples become the new ChgFlgLast values. Second, while
	''' DecrementInPorts returns True, edges that show only with the ports unmasked are replayed one
	''' flag at a time.
	''' </summary>
	Public Sub RunChangeEvents()
		Dim MoreActions As Boolean = False
		Dim Expr_10 As Boolean
		' Each expression compares a latched port value with a constant, and EvalTrigger turns it
		' into an edge flag using the value saved at the end of the previous pass.
		Expr_10 = D49in_Power_Monitoring_Failure.GetLatchedValue() = False
		ChgFlg10 = EvalTrigger(Expr_10, ChgFlgLast10)
		Dim Expr_6 As Boolean
		Expr_6 = D48in_Occupancy_Detected.GetLatchedValue() = False
		ChgFlg6 = EvalTrigger(Expr_6, ChgFlgLast6)
		Dim Expr_12 As Boolean
		Expr_12 = D32in_Critical_Failure_TVPS.GetLatchedValue() = False
		ChgFlg12 = EvalTrigger(Expr_12, ChgFlgLast12)
		Dim Expr_11 As Boolean
		Expr_11 = D49in_Power_Monitoring_Failure.GetLatchedValue() = True
		ChgFlg11 = EvalTrigger(Expr_11, ChgFlgLast11)
		Dim Expr_5 As Boolean
		Expr_5 = D32in_Critical_Failure_TVPS.GetLatchedValue() = True
		ChgFlg5 = EvalTrigger(Expr_5, ChgFlgLast5)
		Dim Expr_3 As Boolean
		Expr_3 = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
		ChgFlg3 = EvalTrigger(Expr_3, ChgFlgLast3)
		Dim Expr_4 As Boolean
		' Pair 4 fires when the port takes either value. A change directly between BOOTING and
		' NO_OPERATING_VOLTAGE keeps the expression True and raises no new edge.
		Expr_4 = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE"
		ChgFlg4 = EvalTrigger(Expr_4, ChgFlgLast4)
		Dim Expr_9 As Boolean
		Expr_9 = D48in_Occupancy_Detected.GetLatchedValue() = True
		ChgFlg9 = EvalTrigger(Expr_9, ChgFlgLast9)
		Dim Expr_7 As Boolean
		Expr_7 = D49in_Power_Monitoring_Failure.GetLatchedValue() = True
		ChgFlg7 = EvalTrigger(Expr_7, ChgFlgLast7)
		Dim Expr_14 As Boolean
		Expr_14 = D49in_Power_Monitoring_Failure.GetLatchedValue() = True
		ChgFlg14 = EvalTrigger(Expr_14, ChgFlgLast14)
		Dim Expr_1 As Boolean
		' BOOTING raises both ChgFlg1 and ChgFlg4, but pair 1 acts only in FALLBACK_MODE and pair
		' 4 only in OPERATING, so at most one of them leads to a transition.
		Expr_1 = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
		ChgFlg1 = EvalTrigger(Expr_1, ChgFlgLast1)
		Dim Expr_13 As Boolean
		Expr_13 = D49in_Power_Monitoring_Failure.GetLatchedValue() = False
		ChgFlg13 = EvalTrigger(Expr_13, ChgFlgLast13)
		Dim Expr_8 As Boolean
		Expr_8 = D49in_Power_Monitoring_Failure.GetLatchedValue() = False
		ChgFlg8 = EvalTrigger(Expr_8, ChgFlgLast8)
		Dim Expr_2 As Boolean
		Expr_2 = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
		ChgFlg2 = EvalTrigger(Expr_2, ChgFlgLast2)
		' Cleared here so the once-per-state guard in SenseTrigger covers exactly the batch that
		' follows.
		OperatedStates = ""
		' Fourteen calls, one for each source state of a triggered transition. Each such state can
		' be left at most once per batch, so this covers the longest possible chain; surplus calls
		' return False and change nothing.
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		RtsRunToCompletion(MoreActions, True)
		' The last values are stored only after the transitions, so this batch saw edges relative
		' to the previous pass. Example: D48 False last pass and True now gives Expr_9 True with
		' ChgFlgLast9 False, an edge; on the next pass both are True and there is no edge.
		ChgFlgLast10 = Expr_10
		ChgFlgLast6 = Expr_6
		ChgFlgLast12 = Expr_12
		ChgFlgLast11 = Expr_11
		ChgFlgLast5 = Expr_5
		ChgFlgLast3 = Expr_3
		ChgFlgLast4 = Expr_4
		ChgFlgLast9 = Expr_9
		ChgFlgLast7 = Expr_7
		ChgFlgLast14 = Expr_14
		ChgFlgLast1 = Expr_1
		ChgFlgLast13 = Expr_13
		ChgFlgLast8 = Expr_8
		ChgFlgLast2 = Expr_2
		' Repeats while at least one input port's Decrement reports True, letting first-phase
		' edges be replayed one at a time.
		While DecrementInPorts()
			' Each expression is sampled twice, masked as the _nc values and unmasked as the _cm
			' values; MaskInPorts(False) leaves the ports unmasked afterwards.
			MaskInPorts(True)
			Dim Expr_10_nc As Boolean
			Expr_10_nc = D49in_Power_Monitoring_Failure.GetLatchedValue() = False
			Dim Expr_6_nc As Boolean
			Expr_6_nc = D48in_Occupancy_Detected.GetLatchedValue() = False
			Dim Expr_12_nc As Boolean
			Expr_12_nc = D32in_Critical_Failure_TVPS.GetLatchedValue() = False
			Dim Expr_11_nc As Boolean
			Expr_11_nc = D49in_Power_Monitoring_Failure.GetLatchedValue() = True
			Dim Expr_5_nc As Boolean
			Expr_5_nc = D32in_Critical_Failure_TVPS.GetLatchedValue() = True
			Dim Expr_3_nc As Boolean
			Expr_3_nc = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
			Dim Expr_4_nc As Boolean
			Expr_4_nc = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE"
			Dim Expr_9_nc As Boolean
			Expr_9_nc = D48in_Occupancy_Detected.GetLatchedValue() = True
			Dim Expr_7_nc As Boolean
			Expr_7_nc = D49in_Power_Monitoring_Failure.GetLatchedValue() = True
			Dim Expr_14_nc As Boolean
			Expr_14_nc = D49in_Power_Monitoring_Failure.GetLatchedValue() = True
			Dim Expr_1_nc As Boolean
			Expr_1_nc = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
			Dim Expr_13_nc As Boolean
			Expr_13_nc = D49in_Power_Monitoring_Failure.GetLatchedValue() = False
			Dim Expr_8_nc As Boolean
			Expr_8_nc = D49in_Power_Monitoring_Failure.GetLatchedValue() = False
			Dim Expr_2_nc As Boolean
			Expr_2_nc = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
			MaskInPorts(False)
			Dim Expr_10_cm As Boolean
			Expr_10_cm = D49in_Power_Monitoring_Failure.GetLatchedValue() = False
			Dim Expr_6_cm As Boolean
			Expr_6_cm = D48in_Occupancy_Detected.GetLatchedValue() = False
			Dim Expr_12_cm As Boolean
			Expr_12_cm = D32in_Critical_Failure_TVPS.GetLatchedValue() = False
			Dim Expr_11_cm As Boolean
			Expr_11_cm = D49in_Power_Monitoring_Failure.GetLatchedValue() = True
			Dim Expr_5_cm As Boolean
			Expr_5_cm = D32in_Critical_Failure_TVPS.GetLatchedValue() = True
			Dim Expr_3_cm As Boolean
			Expr_3_cm = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
			Dim Expr_4_cm As Boolean
			Expr_4_cm = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE"
			Dim Expr_9_cm As Boolean
			Expr_9_cm = D48in_Occupancy_Detected.GetLatchedValue() = True
			Dim Expr_7_cm As Boolean
			Expr_7_cm = D49in_Power_Monitoring_Failure.GetLatchedValue() = True
			Dim Expr_14_cm As Boolean
			Expr_14_cm = D49in_Power_Monitoring_Failure.GetLatchedValue() = True
			Dim Expr_1_cm As Boolean
			Expr_1_cm = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
			Dim Expr_13_cm As Boolean
			Expr_13_cm = D49in_Power_Monitoring_Failure.GetLatchedValue() = False
			Dim Expr_8_cm As Boolean
			Expr_8_cm = D49in_Power_Monitoring_Failure.GetLatchedValue() = False
			Dim Expr_2_cm As Boolean
			Expr_2_cm = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
			' Copies of the flags taken before any block below runs. Each firing block rewrites
			' all 14 flags, so later blocks in this iteration still test the flags as they stood
			' at its start.
			Dim Expr_10_old As Boolean
			Expr_10_old = ChgFlg10
			Dim Expr_6_old As Boolean
			Expr_6_old = ChgFlg6
			Dim Expr_12_old As Boolean
			Expr_12_old = ChgFlg12
			Dim Expr_11_old As Boolean
			Expr_11_old = ChgFlg11
			Dim Expr_5_old As Boolean
			Expr_5_old = ChgFlg5
			Dim Expr_3_old As Boolean
			Expr_3_old = ChgFlg3
			Dim Expr_4_old As Boolean
			Expr_4_old = ChgFlg4
			Dim Expr_9_old As Boolean
			Expr_9_old = ChgFlg9
			Dim Expr_7_old As Boolean
			Expr_7_old = ChgFlg7
			Dim Expr_14_old As Boolean
			Expr_14_old = ChgFlg14
			Dim Expr_1_old As Boolean
			Expr_1_old = ChgFlg1
			Dim Expr_13_old As Boolean
			Expr_13_old = ChgFlg13
			Dim Expr_8_old As Boolean
			Expr_8_old = ChgFlg8
			Dim Expr_2_old As Boolean
			Expr_2_old = ChgFlg2
			' A flag is replayed when its edge is still flagged, its expression holds with the
			' ports unmasked and fails with them masked. Only that flag is set, OperatedStates is
			' cleared and a single RtsRunToCompletion call runs, so at most one transition
			' results. After any firing, only the last firing block's flag stays True, so later
			' iterations can replay at most that one.
			If Expr_10_old And Expr_10_cm And Not Expr_10_nc Then
				ChgFlg10 = True
				ChgFlg6 = False
				ChgFlg12 = False
				ChgFlg11 = False
				ChgFlg5 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg14 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg8 = False
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			' The same replay for pair 6, the occupancy input falling; it can take OCCUPIED to
			' VACANT.
			If Expr_6_old And Expr_6_cm And Not Expr_6_nc Then
				ChgFlg10 = False
				ChgFlg6 = True
				ChgFlg12 = False
				ChgFlg11 = False
				ChgFlg5 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg14 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg8 = False
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			If Expr_12_old And Expr_12_cm And Not Expr_12_nc Then
				ChgFlg10 = False
				ChgFlg6 = False
				ChgFlg12 = True
				ChgFlg11 = False
				ChgFlg5 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg14 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg8 = False
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			If Expr_11_old And Expr_11_cm And Not Expr_11_nc Then
				ChgFlg10 = False
				ChgFlg6 = False
				ChgFlg12 = False
				ChgFlg11 = True
				ChgFlg5 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg14 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg8 = False
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			If Expr_5_old And Expr_5_cm And Not Expr_5_nc Then
				ChgFlg10 = False
				ChgFlg6 = False
				ChgFlg12 = False
				ChgFlg11 = False
				ChgFlg5 = True
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg14 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg8 = False
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			If Expr_3_old And Expr_3_cm And Not Expr_3_nc Then
				ChgFlg10 = False
				ChgFlg6 = False
				ChgFlg12 = False
				ChgFlg11 = False
				ChgFlg5 = False
				ChgFlg3 = True
				ChgFlg4 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg14 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg8 = False
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			' Replay for pair 4; it can take OPERATING back to WAITING_FOR_FINISHED_BOOTING within
			' this loop.
			If Expr_4_old And Expr_4_cm And Not Expr_4_nc Then
				ChgFlg10 = False
				ChgFlg6 = False
				ChgFlg12 = False
				ChgFlg11 = False
				ChgFlg5 = False
				ChgFlg3 = False
				ChgFlg4 = True
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg14 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg8 = False
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			If Expr_9_old And Expr_9_cm And Not Expr_9_nc Then
				ChgFlg10 = False
				ChgFlg6 = False
				ChgFlg12 = False
				ChgFlg11 = False
				ChgFlg5 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg9 = True
				ChgFlg7 = False
				ChgFlg14 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg8 = False
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			If Expr_7_old And Expr_7_cm And Not Expr_7_nc Then
				ChgFlg10 = False
				ChgFlg6 = False
				ChgFlg12 = False
				ChgFlg11 = False
				ChgFlg5 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg9 = False
				ChgFlg7 = True
				ChgFlg14 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg8 = False
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			If Expr_14_old And Expr_14_cm And Not Expr_14_nc Then
				ChgFlg10 = False
				ChgFlg6 = False
				ChgFlg12 = False
				ChgFlg11 = False
				ChgFlg5 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg14 = True
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg8 = False
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			If Expr_1_old And Expr_1_cm And Not Expr_1_nc Then
				ChgFlg10 = False
				ChgFlg6 = False
				ChgFlg12 = False
				ChgFlg11 = False
				ChgFlg5 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg14 = False
				ChgFlg1 = True
				ChgFlg13 = False
				ChgFlg8 = False
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			If Expr_13_old And Expr_13_cm And Not Expr_13_nc Then
				ChgFlg10 = False
				ChgFlg6 = False
				ChgFlg12 = False
				ChgFlg11 = False
				ChgFlg5 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg14 = False
				ChgFlg1 = False
				ChgFlg13 = True
				ChgFlg8 = False
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			If Expr_8_old And Expr_8_cm And Not Expr_8_nc Then
				ChgFlg10 = False
				ChgFlg6 = False
				ChgFlg12 = False
				ChgFlg11 = False
				ChgFlg5 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg14 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg8 = True
				ChgFlg2 = False
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
			' Replay for pair 2, the only top-level exit to fallback; it is checked last in each
			' iteration.
			If Expr_2_old And Expr_2_cm And Not Expr_2_nc Then
				ChgFlg10 = False
				ChgFlg6 = False
				ChgFlg12 = False
				ChgFlg11 = False
				ChgFlg5 = False
				ChgFlg3 = False
				ChgFlg4 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg14 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg8 = False
				ChgFlg2 = True
				OperatedStates = ""
				RtsRunToCompletion(MoreActions, True)
			End If
		End While

		'Reset all change Flags to false, cause scheduler to jump to the change event
		ChgFlg10 = False
		ChgFlg6 = False
		ChgFlg12 = False
		ChgFlg11 = False
		ChgFlg5 = False
		ChgFlg3 = False
		ChgFlg4 = False
		ChgFlg9 = False
		ChgFlg7 = False
		ChgFlg14 = False
		ChgFlg1 = False
		ChgFlg13 = False
		ChgFlg8 = False
		ChgFlg2 = False
	End Sub


	''' <summary>
	''' Returns True only when change events are active, ThisState has not been entered or exited in
	''' this batch, and the edge flag passed as ExprValue is set. Callers pass a ChgFlg value, not
	''' the raw expression.
	''' </summary>
	Private Function SenseTrigger(ExprValue As Boolean, ChangeEventActive As Boolean, ThisState As String) As Boolean
		SenseTrigger = False
		If ChangeEventActive AndAlso Not OperatedStates.Contains(ThisState & "|") Then
			If ExprValue Then SenseTrigger = True
			'Don't set it back to false to prevent actions from being executed twice, even it that shall happen e.g. with following  connectors.
		End If

	End Function
	''' <summary>
	''' Rising-edge detector. Example: last False and now True gives True; last True and now True
	''' gives False, and any call with now False gives False.
	''' </summary>
	Public Function EvalTrigger(ExprValue As Boolean, LastExprValue As Boolean) As Boolean
		EvalTrigger = False
		If ExprValue And Not LastExprValue Then EvalTrigger = True
	End Function

	''' <summary>
	''' Output ports written by the entry actions: d45 and d47 carry text, d46 a Boolean.
	''' </summary>
	Protected d45out_Report_TVPS_Occupancy_Status As SySimFWK.OOutputPort (Of String)
	Protected d46out_Report_Ability_To_Be_Forced_To_Clear As SySimFWK.OOutputPort (Of Boolean)
	''' <summary>
	''' Input ports; this class uses them only through GetLatchedValue, Decrement and Mask.
	''' </summary>
	Protected D32in_Critical_Failure_TVPS As SySimFWK.OInputPort (Of Boolean)
	Protected D48in_Occupancy_Detected As SySimFWK.OInputPort (Of Boolean)
	''' <summary>
	''' Declared as an input port of strings; its text drives pairs 1 to 4.
	''' </summary>
	Protected d51out_EST_EfeS_State As SySimFWK.OInputPort (Of String)
	Protected D49in_Power_Monitoring_Failure As SySimFWK.OInputPort (Of Boolean)
	Protected d47out_Report_POM_Status As SySimFWK.OOutputPort (Of String)
	''' <summary>
	''' Read only by the three-way RtsDefault_ choices and by no change expression, so toggling it
	''' alone triggers no transition.
	''' </summary>
	Protected D50in_Con_POM_used As SySimFWK.OInputPort (Of Boolean)
	''' <summary>
	''' Or does not short-circuit in VB, so Decrement is called on all five input ports every time,
	''' and the result is True if any of them returned True. The assignment to the function name is
	''' overridden by the Return.
	''' </summary>
	Public Function DecrementInPorts() As Boolean
		DecrementInPorts = False
		Return False Or Me.D32in_Critical_Failure_TVPS.Decrement() Or Me.D48in_Occupancy_Detected.Decrement() Or Me.D49in_Power_Monitoring_Failure.Decrement() Or Me.D50in_Con_POM_used.Decrement() Or Me.d51out_EST_EfeS_State.Decrement()
	End Function

	''' <summary>
	''' Applies one mask setting to all five input ports. RunChangeEvents masks only to sample the
	''' _nc values and unmasks straight after.
	''' </summary>
	Public Sub MaskInPorts(What As Boolean)
		Me.D32in_Critical_Failure_TVPS.Mask(What)
		Me.D48in_Occupancy_Detected.Mask(What)
		Me.D49in_Power_Monitoring_Failure.Mask(What)
		Me.D50in_Con_POM_used.Mask(What)
		Me.d51out_EST_EfeS_State.Mask(What)
	End Sub

	''' <summary>
	''' Overridable so a derived class can supply a different queue; SMQueueStep always dispatches
	''' through this method.
	''' </summary>
	Public Overridable Function GetQueue() As SMSupport.SMQueue
		Return TheQueue
	End Function


    ''' <summary>
    ''' Receives each entered state's id and qualified name from the RtsEnter_ methods.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
End Class
End Namespace

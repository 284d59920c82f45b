' Runs a two-level state machine that sets the Boolean output d13out_Able_To_Be_Forced_To_Clear
' from six input ports: the outer level moves among booting, observing, disturbance and fallback
' states, and while observing an inner level switches between ABLE and NOT_ABLE. SMGInitialize
' parks both state fields at their NotIn values, and the first SMQueueStep drains
' RtsRunToCompletion into WAITING_FOR_FINISH_BOOTING. Each SMQueueStep then calls RunChangeEvents,
' which turns latched port values into rising-edge flags and lets RtsRunToCompletion fire matching
' transitions. Enter and exit methods record state ids in OperatedStates, which SenseTrigger
' checks so a state touched in the current pass cannot fire again.
Imports System.ComponentModel
Imports SySimFWK
Imports VBSimLibs
Imports SMSupport
Imports SMSupport.RtsBase
Imports SimSupport
Imports SimSupport.SimPrimitives

Namespace Simulation_Package

<ToolboxItem(False)>  _
Public Class F_Observe_Ability_to_be_Forced_to_clear
	Inherits SMSupport.SMQueued


    ''' Initialisation Actions
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)

        ' Must run before any SMQueueStep. Until this method sets them to NotIn, the two state
        ' fields hold enum value 0, which is FALLBACK_MODE and ABLE_TO_BE_FORCED_TO_CLEAR. Only
        ' the NotIn value lets RtsRunToCompletion take its initial-state branch. The model id set
        ' here is the same string RtsGetAttributeValue returns for $Model.
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")

	SimInitialize()
    
        ' CurrentTime starts as a fresh Time; SMStep overwrites it on every queued step with the
        ' time the caller passes in.
        CurrentTime = New Time()
        ' Registers this instance synchronously with the runtime. It passes the class id that
        ' RtsGetAttributeValue also reports for $ClassID, plus the addresses of the three shared
        ' callbacks, so the runtime can inject events, read attributes and write attributes by
        ' name.
        RtsNotifySynchronous(Me, NotifyEnum._dInitialize, "d00a881f-2756-469e-9aa0-d4cab528388f", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

	' The semaphore is created and then held while both state fields are reset, and is released
	' right after; RtsBusy is also exposed by name through the get and set callbacks.
	RtsCreateSemaphore(RtsBusy)
	RtsLock(RtsBusy)

        ' Both levels start at NotIn. The outer NotIn value is what the initial-state branch of
        ' RtsRunToCompletion tests for, and the inner NotIn value keeps every sub-state branch
        ' from matching until OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR is entered.
        RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_NotIn_F_Observe_Ability_to_be_Forced_to_clear
        RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NotIn_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR

	RtsUnlock(RtsBusy)
    End Sub
    

    ''' Public Termination Action
    Public Sub SMGTerminate()

        ' Removes this instance from the runtime registration made by RtsNotifySynchronous in
        ' SMGInitialize; the state fields are left as they are.
        RtsUnregister(Me)

    End Sub

    ''' Private state entry actions
    Private Sub RtsEnter_FALLBACK_MODE()
	' Each state id is appended once, with a trailing pipe, to OperatedStates. The pipe lets
	' SenseTrigger test for the whole id with Contains, and the Contains guard keeps the string
	' from growing when a state is entered more than once between clears.
	If Not OperatedStates.Contains("ff712efd-1128-4c0a-856a-ccf430db568e|") Then
   	OperatedStates = OperatedStates +"ff712efd-1128-4c0a-856a-ccf430db568e|"
	End If

	' Reports the entry to the runtime, then to the simulation core with a readable state name,
	' and only then updates the outer state field, so the field still holds the previous state
	' while both notifications run.
	RtsNotify(Me, NotifyEnum._dEnter, "ff712efd-1128-4c0a-856a-ccf430db568e", 0, NullString)
	SimCore.EnterState("ff712efd-1128-4c0a-856a-ccf430db568e", "FALLBACK_MODE")
        RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_FALLBACK_MODE
    End Sub
    ''' <summary>
    ''' Sets only the outer field. The inner field stays as it was, which is NotIn after
    ''' SMGInitialize or after the composite was last exited. Entering this state alone therefore
    ''' picks neither sub-state; RtsDefault_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR calls this and
    ''' then enters one.
    ''' </summary>
    Private Sub RtsEnter_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
	If Not OperatedStates.Contains("eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7|") Then
   	OperatedStates = OperatedStates +"eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7|"
	End If

	RtsNotify(Me, NotifyEnum._dEnter, "eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7", 0, NullString)
	SimCore.EnterState("eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7", "OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR")
        RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
    End Sub
    Private Sub RtsEnter_TECHNICAL_DISTURBANCE()
	If Not OperatedStates.Contains("995435af-2956-4f15-a4f1-8a71891bdbb1|") Then
   	OperatedStates = OperatedStates +"995435af-2956-4f15-a4f1-8a71891bdbb1|"
	End If

	RtsNotify(Me, NotifyEnum._dEnter, "995435af-2956-4f15-a4f1-8a71891bdbb1", 0, NullString)
	SimCore.EnterState("995435af-2956-4f15-a4f1-8a71891bdbb1", "TECHNICAL_DISTURBANCE")
        RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_TECHNICAL_DISTURBANCE
	' Entering the disturbance state forces the output to False. The FALLBACK_MODE and
	' WAITING_FOR_FINISH_BOOTING entries do not write the output, so after them it keeps whatever
	' value was last set.
	d13out_Able_To_Be_Forced_To_Clear.SetValue(False)
    End Sub
    ''' <summary>
    ''' Entered both from the initial branch and on returns from other outer states; its entry
    ''' writes no output.
    ''' </summary>
    Private Sub RtsEnter_WAITING_FOR_FINISH_BOOTING()
	If Not OperatedStates.Contains("59a46040-8aed-4241-94e7-1b7570f8410d|") Then
   	OperatedStates = OperatedStates +"59a46040-8aed-4241-94e7-1b7570f8410d|"
	End If

	RtsNotify(Me, NotifyEnum._dEnter, "59a46040-8aed-4241-94e7-1b7570f8410d", 0, NullString)
	SimCore.EnterState("59a46040-8aed-4241-94e7-1b7570f8410d", "WAITING_FOR_FINISH_BOOTING")
        RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_WAITING_FOR_FINISH_BOOTING
    End Sub
    Private Sub RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
	If Not OperatedStates.Contains("36deab2a-005f-4bc8-811a-d2061c81d282|") Then
   	OperatedStates = OperatedStates +"36deab2a-005f-4bc8-811a-d2061c81d282|"
	End If

	RtsNotify(Me, NotifyEnum._dEnter, "36deab2a-005f-4bc8-811a-d2061c81d282", 0, NullString)
	' The readable name given to SimCore is qualified with the parent composite, and this method
	' writes only the inner field. The outer field must already be
	' OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR; every caller here ensures this, either by entering
	' the composite first or by acting only while a sub-state is active.
	SimCore.EnterState("36deab2a-005f-4bc8-811a-d2061c81d282", "OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR::ABLE_TO_BE_FORCED_TO_CLEAR")
        RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_ABLE_TO_BE_FORCED_TO_CLEAR
	' ABLE_TO_BE_FORCED_TO_CLEAR is the only state whose entry sets the output to True;
	' NOT_ABLE_TO_BE_FORCED_TO_CLEAR and TECHNICAL_DISTURBANCE set it back to False.
	d13out_Able_To_Be_Forced_To_Clear.SetValue(True)
    End Sub
    Private Sub RtsEnter_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
	If Not OperatedStates.Contains("501cad7f-9609-48f2-b549-85a0bb83fbaa|") Then
   	OperatedStates = OperatedStates +"501cad7f-9609-48f2-b549-85a0bb83fbaa|"
	End If

	RtsNotify(Me, NotifyEnum._dEnter, "501cad7f-9609-48f2-b549-85a0bb83fbaa", 0, NullString)
	SimCore.EnterState("501cad7f-9609-48f2-b549-85a0bb83fbaa", "OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR::NOT_ABLE_TO_BE_FORCED_TO_CLEAR")
        RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR
	' Clears the output both on a transition out of ABLE_TO_BE_FORCED_TO_CLEAR and on a default
	' entry made while the variant-A input is False.
	d13out_Able_To_Be_Forced_To_Clear.SetValue(False)
    End Sub

    ''' Private state exit actions
    Private Sub RtsExit_FALLBACK_MODE()
	' Exit actions run only when the outer field names this state, so a call for an inactive state
	' does nothing. The field itself is not reset here; the RtsEnter_ method that the transition
	' calls next overwrites it.
	If RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_FALLBACK_MODE Then
		RtsNotify(Me, NotifyEnum._dExit, "ff712efd-1128-4c0a-856a-ccf430db568e", 0, NullString)
		RtsExitSSOf_FALLBACK_MODE()
	End If
    End Sub
    Private Sub RtsExit_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
	' Leaving the composite first reports its own exit. Then
	' RtsExitSSOf_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR exits whichever sub-state is active and
	' resets the inner field to NotIn.
	If RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR Then
		RtsNotify(Me, NotifyEnum._dExit, "eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7", 0, NullString)
		RtsExitSSOf_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
	End If
    End Sub
    Private Sub RtsExit_TECHNICAL_DISTURBANCE()
	If RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_TECHNICAL_DISTURBANCE Then
		RtsNotify(Me, NotifyEnum._dExit, "995435af-2956-4f15-a4f1-8a71891bdbb1", 0, NullString)
		RtsExitSSOf_TECHNICAL_DISTURBANCE()
	End If
    End Sub
    ''' <summary>
    ''' Like the other outer exits, this adds the state's id to OperatedStates through its
    ''' RtsExitSSOf_ helper, so the state cannot fire again later in the same change-event pass.
    ''' </summary>
    Private Sub RtsExit_WAITING_FOR_FINISH_BOOTING()
	If RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_WAITING_FOR_FINISH_BOOTING Then
		RtsNotify(Me, NotifyEnum._dExit, "59a46040-8aed-4241-94e7-1b7570f8410d", 0, NullString)
		RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
	End If
    End Sub
    Private Sub RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
	' Inner exits test the inner field rather than the outer one.
	' RtsExitSSOf_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR calls them before resetting that field, so
	' the test still sees the active sub-state.
	If RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_ABLE_TO_BE_FORCED_TO_CLEAR Then
		RtsNotify(Me, NotifyEnum._dExit, "36deab2a-005f-4bc8-811a-d2061c81d282", 0, NullString)
		RtsExitSSOf_ABLE_TO_BE_FORCED_TO_CLEAR()
	End If
    End Sub
    Private Sub RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
	If RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR Then
		RtsNotify(Me, NotifyEnum._dExit, "501cad7f-9609-48f2-b549-85a0bb83fbaa", 0, NullString)
		RtsExitSSOf_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
	End If
    End Sub

    ''' Default entry of the composite state OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
    Private Sub RtsDefault_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
	' The paired enter and exit notifications with a single id report passage through a transient
	' point before the composite state itself is entered.
	RtsNotify(Me, NotifyEnum._dEnter, "cf774fbe-50e6-42b0-a53a-9e4bcf40bdff", 0, NullString)
	RtsNotify(Me, NotifyEnum._dExit, "cf774fbe-50e6-42b0-a53a-9e4bcf40bdff", 0, NullString)
	' The outer field becomes OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR before any sub-state is
	' entered, so parent and child are entered in that order.
	RtsEnter_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
	' The latched variant-A input chooses the starting sub-state. True enters
	' ABLE_TO_BE_FORCED_TO_CLEAR and sets the output True; False enters
	' NOT_ABLE_TO_BE_FORCED_TO_CLEAR and sets it False. Both branches report the same first
	' transition id and then an id specific to the branch.
	If D26in_Con_Variant_A_is_used.GetLatchedValue() Then
		RtsNotify(Me, NotifyEnum._dInternalTransition, "1f14bbbd-4297-418f-b950-2e02f0c855e5", 0, NullString)
		RtsNotify(Me, NotifyEnum._dInternalTransition, "62aecb41-4815-4d74-956f-5dee45719145", 0, NullString)
		RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
	Else
		RtsNotify(Me, NotifyEnum._dInternalTransition, "1f14bbbd-4297-418f-b950-2e02f0c855e5", 0, NullString)
		RtsNotify(Me, NotifyEnum._dInternalTransition, "b6e2eebc-7c3f-4a0c-9979-1968f7e920a7", 0, NullString)
		RtsEnter_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
	End If
    End Sub

    ''' Event injection entry point
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Observe_Ability_to_be_Forced_to_clear)
    End Sub

    ''' Attribute read access
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Observe_Ability_to_be_Forced_to_clear)
	' Result stays 0 unless a state field or the semaphore is converted. The $ClassID, $Model and
	' $AttributeNames queries only fill Value, and an unknown name leaves Value untouched and
	' returns 0.
	Dim Result As Integer = 0
	If Name = "RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear" Then
		' The enum is passed as its Integer value together with the enum's type name. With the
		' declaration order FALLBACK_MODE=0 through NotIn=4, an instance in
		' WAITING_FOR_FINISH_BOOTING passes 3.
		Result = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear), "RtsF_Observe_Ability_to_be_Forced_to_clear_States")
	End If
	If Name = "RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR" Then
		Result = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR), "RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States")
	End If
	' The semaphore goes to the converter as an Object with its type name, unlike the two state
	' fields, which go as Integers.
	If Name = "RtsBusy" Then
		Result = SMSupport.TypeConverterBase.ConvertToString(Value, CObj(pInstance.RtsBusy), "SMSupport.RtsSemaphore")
	End If
	' Every If is tested in turn with no early exit, so a name that matches twice is converted
	' twice, and the later conversion's result is the one returned.
	If Name = "RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear" Then
		Result = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear), "RtsF_Observe_Ability_to_be_Forced_to_clear_States")
	End If
	If Name = "RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR" Then
		Result = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR), "RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States")
	End If
	If Name = "RtsBusy" Then
		Result = SMSupport.TypeConverterBase.ConvertToString(Value, CObj(pInstance.RtsBusy), "SMSupport.RtsSemaphore")
	End If
	' $ClassID returns the same id string that SMGInitialize passes to RtsNotifySynchronous.
	If Name = "$ClassID" Then
		Value = "d00a881f-2756-469e-9aa0-d4cab528388f"
	End If
	' $Model returns the id that SMGInitialize sets with SimSetModelId.
	If Name = "$Model" Then
		Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
	End If
	If Name = "$AttributeNames" Then
		' The reply is pipe-separated. The leading 6 matches the six names appended after it, in
		' which each of the three attributes appears twice.
		Value = "6"
		Value = Value & "|RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear"
		Value = Value & "|RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR"
		Value = Value & "|RtsBusy"
		Value = Value & "|RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear"
		Value = Value & "|RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR"
		Value = Value & "|RtsBusy"
	End If
	' Only the conversion result goes back through RetValue; any text meant for the caller travels
	' in the ByRef Value argument.
	RetValue = Result
    End Sub

    ''' Attribute write access
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_Ability_to_be_Forced_to_clear)
	' Mirror of RtsGetAttributeValue for writes. The field is passed ByRef to ConvertFromString
	' with its target type, and the converter's result code is returned. An unrecognised name
	' changes nothing and returns 0. Writing a state field this way runs no entry or exit action
	' and sets no output.
	Dim Result As Integer = 0
	If Name = "RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear" Then
		Result = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear, Value, "RtsF_Observe_Ability_to_be_Forced_to_clear_States", GetType(RtsF_Observe_Ability_to_be_Forced_to_clear_States))
	End If
	If Name = "RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR" Then
		Result = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR, Value, "RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States", GetType(RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States))
	End If
	' RtsBusy is writable by name as well, converted with the RtsSemaphore type.
	If Name = "RtsBusy" Then
		Result = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
	End If
	RetValue = Result
    End Sub

    ''' Private exit actions of the sub states
    Private Sub RtsExitSSOf_FALLBACK_MODE()
	' Leaf exit helpers only add their id to OperatedStates. The entry method already added the
	' same id, so when a state is entered and left within one pass, the Contains guard keeps a
	' single copy.
	If Not OperatedStates.Contains("ff712efd-1128-4c0a-856a-ccf430db568e|") Then
   	OperatedStates = OperatedStates +"ff712efd-1128-4c0a-856a-ccf430db568e|"
	End If
    End Sub
    Private Sub RtsExitSSOf_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
	If Not OperatedStates.Contains("eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7|") Then
   	OperatedStates = OperatedStates +"eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7|"
	End If
	' Exits the active sub-state before the inner field is reset; when the field is already NotIn,
	' neither case matches and nothing is exited.
	Select Case RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
		Case RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_ABLE_TO_BE_FORCED_TO_CLEAR
			RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
		Case RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR
			RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
	End Select
        ' Resetting to NotIn makes every sub-state branch in RtsRunToCompletion skip while the
        ' outer machine is elsewhere. It also lets
        ' RtsDefault_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR choose a fresh sub-state on the next
        ' entry.
        RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NotIn_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
    End Sub
    Private Sub RtsExitSSOf_TECHNICAL_DISTURBANCE()
	If Not OperatedStates.Contains("995435af-2956-4f15-a4f1-8a71891bdbb1|") Then
   	OperatedStates = OperatedStates +"995435af-2956-4f15-a4f1-8a71891bdbb1|"
	End If
    End Sub
    Private Sub RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
	If Not OperatedStates.Contains("59a46040-8aed-4241-94e7-1b7570f8410d|") Then
   	OperatedStates = OperatedStates +"59a46040-8aed-4241-94e7-1b7570f8410d|"
	End If
    End Sub
    Private Sub RtsExitSSOf_ABLE_TO_BE_FORCED_TO_CLEAR()
	If Not OperatedStates.Contains("36deab2a-005f-4bc8-811a-d2061c81d282|") Then
   	OperatedStates = OperatedStates +"36deab2a-005f-4bc8-811a-d2061c81d282|"
	End If
    End Sub
    Private Sub RtsExitSSOf_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
	If Not OperatedStates.Contains("501cad7f-9609-48f2-b549-85a0bb83fbaa|") Then
   	OperatedStates = OperatedStates +"501cad7f-9609-48f2-b549-85a0bb83fbaa|"
	End If
    End Sub

    ''' Private run-to-completion step to sense and act on triggered transitions.
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)

	' Generated Run-to-Completion Step : Step Number 0

	Dim TheStateOneShotThatCausedTheTrigger as String = Nothing


	' Generated State Machine : OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR

	If RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_ABLE_TO_BE_FORCED_TO_CLEAR

		' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: ABLE_TO_BE_FORCED_TO_CLEAR to state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR

		TheStateOneShotThatCausedTheTrigger = "36deab2a-005f-4bc8-811a-d2061c81d282"
		' Each call fires at most one transition. Blocks are tested in order, inner sub-states
		' first and outer states after; the first trigger SenseTrigger accepts exits the source,
		' notifies, enters the target, sets RetValue True and returns. If nothing fires, RetValue
		' ends False. This first exit from ABLE_TO_BE_FORCED_TO_CLEAR uses ChgFlg5, the rising
		' edge of the monitoring-time input.
		If SenseTrigger(ChgFlg5, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			' The source is exited before the transition is reported and the target entered. The
			' exit adds the ABLE id to OperatedStates and the entry adds the NOT_ABLE id, so
			' neither sub-state can fire again until OperatedStates is cleared.
			RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "f4a8f0a7-bcc8-4ec1-9882-0d0c4d7d287d", 0, NullString)


		    ' Entering NOT_ABLE_TO_BE_FORCED_TO_CLEAR sets the output to False; the outer field
		    ' stays OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR because only the inner level changes.
		    RtsEnter_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()

			' SMQueueStep keeps calling while this is True, whereas RunChangeEvents makes a fixed
			' series of calls.
			RetValue = True
			Exit Sub
		End If


		' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: ABLE_TO_BE_FORCED_TO_CLEAR to state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR

		TheStateOneShotThatCausedTheTrigger = "36deab2a-005f-4bc8-811a-d2061c81d282"
		' Second exit from ABLE_TO_BE_FORCED_TO_CLEAR, on the rising edge of the
		' d18in_Perform_FC_P_Or_FC_P_A input.
		If SenseTrigger(ChgFlg6, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "becdd275-019f-43cb-886b-5502aabf8418", 0, NullString)


		    RtsEnter_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()

			RetValue = True
			Exit Sub
		End If


		' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: ABLE_TO_BE_FORCED_TO_CLEAR to state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR

		TheStateOneShotThatCausedTheTrigger = "36deab2a-005f-4bc8-811a-d2061c81d282"
		' Third exit, taken when the occupancy status changes to the exact string "vacant"; a
		' status that was already "vacant" at the previous pass does not fire again.
		If SenseTrigger(ChgFlg7, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "0348da10-f6a9-4455-8f73-85da0d372d0a", 0, NullString)


		    RtsEnter_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()

			RetValue = True
			Exit Sub
		End If

	End If


	' Eight blocks follow for NOT_ABLE_TO_BE_FORCED_TO_CLEAR, each pairing one edge flag with
	' level guards read from the latched ports. Because And in Visual Basic does not
	' short-circuit, SenseTrigger is called even when a guard is False; it only reads state, so
	' this changes nothing.
	If RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR

		' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR

		TheStateOneShotThatCausedTheTrigger = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
		' Fires when occupancy becomes "occupied out" while the monitoring-time and perform inputs
		' are both False. Example: both False and the status changes from "vacant" to "occupied
		' out". ChgFlg8 is True and the guard holds, so the sub-state moves to ABLE and the output
		' goes True.
		If (Not d14n_Monitoring_Time.GetLatchedValue() And Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()) And SenseTrigger(ChgFlg8, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "244431c0-dd3e-4612-8cbf-63f51f6422ff", 0, NullString)


		    RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()

			RetValue = True
			Exit Sub
		End If

	End If


	If RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR

		' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR

		TheStateOneShotThatCausedTheTrigger = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
		' Same guard as the previous block, triggered instead by occupancy becoming "unreliable
		' out".
		If (Not d14n_Monitoring_Time.GetLatchedValue() And Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()) And SenseTrigger(ChgFlg9, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "d9a2294b-2acc-4624-b9c7-316dddf2e4c6", 0, NullString)


		    RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()

			RetValue = True
			Exit Sub
		End If

	End If


	If RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR

		' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR

		TheStateOneShotThatCausedTheTrigger = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
		' Here the trigger is the monitoring-time input falling (ChgFlg10 is the rising edge of
		' its negation). Occupancy must already read "occupied out", with perform False.
		If d9in_Occupancy_Status.GetLatchedValue() = "occupied out" And (Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()) And SenseTrigger(ChgFlg10, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "5e72e6ec-60d0-4fab-93c4-f071e2e6ebd9", 0, NullString)


		    RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()

			RetValue = True
			Exit Sub
		End If

	End If


	If RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR

		' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR

		TheStateOneShotThatCausedTheTrigger = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
		' Monitoring time falling again, but with occupancy "unreliable in" the move to ABLE also
		' needs the variant-A input True and perform False.
		If d9in_Occupancy_Status.GetLatchedValue() = "unreliable in" And D26in_Con_Variant_A_is_used.GetLatchedValue() And (Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()) And SenseTrigger(ChgFlg11, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "b5ec8aab-f379-41a5-93d1-c0b97dddcce3", 0, NullString)


		    RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()

			RetValue = True
			Exit Sub
		End If

	End If


	If RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR

		' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR

		TheStateOneShotThatCausedTheTrigger = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
		' Monitoring time falling, with occupancy "unreliable out" and perform False; variant A is
		' not consulted for this status.
		If d9in_Occupancy_Status.GetLatchedValue() = "unreliable out" And (Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()) And SenseTrigger(ChgFlg12, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "6fc867dc-0fc1-40f7-a403-c7fd010754c9", 0, NullString)


		    RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()

			RetValue = True
			Exit Sub
		End If

	End If


	If RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR

		' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR

		TheStateOneShotThatCausedTheTrigger = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
		' The trigger is the perform input falling (ChgFlg13), and the guard needs monitoring
		' False, occupancy "unreliable in" and variant A True. Example: perform goes from True to
		' False while those three hold, so the sub-state becomes ABLE and the output True.
		If (Not d14n_Monitoring_Time.GetLatchedValue() And d9in_Occupancy_Status.GetLatchedValue() = "unreliable in") And D26in_Con_Variant_A_is_used.GetLatchedValue() And SenseTrigger(ChgFlg13, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "c0cceb1b-a328-4d3d-8236-32d18636b9cc", 0, NullString)


		    RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()

			RetValue = True
			Exit Sub
		End If

	End If


	If RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR

		' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR

		TheStateOneShotThatCausedTheTrigger = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
		' Perform falling (ChgFlg14), with occupancy "unreliable out" and monitoring False.
		If d9in_Occupancy_Status.GetLatchedValue() = "unreliable out" And Not d14n_Monitoring_Time.GetLatchedValue() And SenseTrigger(ChgFlg14, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "615493cc-e4fd-4074-bde6-e07e67e26b15", 0, NullString)


		    RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()

			RetValue = True
			Exit Sub
		End If

	End If


	If RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR

		' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR

		TheStateOneShotThatCausedTheTrigger = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
		' Perform falling (ChgFlg15), with monitoring False and occupancy "occupied out". Across
		' the eight blocks, "occupied out" and "unreliable out" can each be reached by the status
		' change, by monitoring falling or by perform falling, while "unreliable in" is reached
		' only by one of the two falling edges.
		If Not d14n_Monitoring_Time.GetLatchedValue() And d9in_Occupancy_Status.GetLatchedValue() = "occupied out" And SenseTrigger(ChgFlg15, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "d38213c7-01b4-4085-a18a-41174dd0ad9b", 0, NullString)


		    RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()

			RetValue = True
			Exit Sub
		End If

	End If


	' Generated State Machine : F_Observe_Ability_to_be_Forced_to_clear

	If RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_FALLBACK_MODE

		' State F_Observe_Ability_to_be_Forced_to_clear.FALLBACK_MODE Transition from state: FALLBACK_MODE to state: WAITING_FOR_FINISH_BOOTING

		TheStateOneShotThatCausedTheTrigger = "ff712efd-1128-4c0a-856a-ccf430db568e"
		' The outer machine is checked only after no sub-state transition fired. From
		' FALLBACK_MODE the single way out is the EfeS state input changing to "BOOTING", which
		' leads to WAITING_FOR_FINISH_BOOTING.
		If SenseTrigger(ChgFlg1, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_FALLBACK_MODE()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "af05333f-8dfb-4282-a89c-1d4f4db22dbb", 0, NullString)


		    RtsEnter_WAITING_FOR_FINISH_BOOTING()

			RetValue = True
			Exit Sub
		End If

	End If


	' The initial branch does not call SenseTrigger, so it fires even when change events are
	' inactive; the startup loop in SMQueueStep relies on this to leave NotIn. It fires only if
	' SMGInitialize has set the outer field to NotIn.
	If RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_NotIn_F_Observe_Ability_to_be_Forced_to_clear

	    ' Initial state

		TheStateOneShotThatCausedTheTrigger = "29f2f01f-3515-471b-b2cb-0c005bfddfbb"
		' Reports the enter and exit of the initial point and the initial transition before
		' WAITING_FOR_FINISH_BOOTING is entered; no output is written on this path.
		RtsNotify(Me, NotifyEnum._dEnter, "29f2f01f-3515-471b-b2cb-0c005bfddfbb", 0, NullString)
		RtsNotify(Me, NotifyEnum._dExit, "29f2f01f-3515-471b-b2cb-0c005bfddfbb", 0, NullString)
		RtsNotify(Me, NotifyEnum._dInternalTransition, "46284eb1-ea33-4776-9be1-efc1cf51f58d", 0, NullString)
	    RtsEnter_WAITING_FOR_FINISH_BOOTING()

		RetValue = True
		Exit Sub

	End If

	' Three edges lead out of OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR. A sub-state transition fired
	' earlier in the same pass does not block them, because it adds only sub-state ids to
	' OperatedStates, not the composite's id.
	If RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR

		' State F_Observe_Ability_to_be_Forced_to_clear.OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR Transition from state: OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR to state: TECHNICAL_DISTURBANCE

		TheStateOneShotThatCausedTheTrigger = "eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7"
		' The critical-failure input rising leads to TECHNICAL_DISTURBANCE; the exit cascades into
		' the active sub-state, and the entry writes False to the output.
		If SenseTrigger(ChgFlg2, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "a8e111d2-6629-44c0-8afe-49a5d1e71f82", 0, NullString)


		    RtsEnter_TECHNICAL_DISTURBANCE()

			RetValue = True
			Exit Sub
		End If


		' State F_Observe_Ability_to_be_Forced_to_clear.OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR Transition from state: OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR to state: WAITING_FOR_FINISH_BOOTING

		TheStateOneShotThatCausedTheTrigger = "eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7"
		' The EfeS state changing to "BOOTING" or "NO_OPERATING_VOLTAGE" returns to
		' WAITING_FOR_FINISH_BOOTING. The flag is the rising edge of the combined Or, so moving
		' directly from one of those strings to the other does not fire. The output keeps its last
		' value there.
		If SenseTrigger(ChgFlg3, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "7bf7ca37-a9bf-4974-93f4-314bce4731f8", 0, NullString)


		    RtsEnter_WAITING_FOR_FINISH_BOOTING()

			RetValue = True
			Exit Sub
		End If


		' State F_Observe_Ability_to_be_Forced_to_clear.OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR Transition from state: OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR to state: FALLBACK_MODE

		TheStateOneShotThatCausedTheTrigger = "eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7"
		' The EfeS state changing to "FALLBACK_MODE" leads to FALLBACK_MODE. ChgFlg4 and ChgFlg16
		' come from the same comparison but are separate flags, one for each source state.
		If SenseTrigger(ChgFlg4, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "683ff643-1e81-4c4b-9432-f15a2bb6dff3", 0, NullString)


		    RtsEnter_FALLBACK_MODE()

			RetValue = True
			Exit Sub
		End If

	End If


	If RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_TECHNICAL_DISTURBANCE

		' State F_Observe_Ability_to_be_Forced_to_clear.TECHNICAL_DISTURBANCE Transition from state: TECHNICAL_DISTURBANCE to state: FALLBACK_MODE

		TheStateOneShotThatCausedTheTrigger = "995435af-2956-4f15-a4f1-8a71891bdbb1"
		' From TECHNICAL_DISTURBANCE, the EfeS state changing to "FALLBACK_MODE" leads to
		' FALLBACK_MODE; the output stays False from the disturbance entry.
		If SenseTrigger(ChgFlg16, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_TECHNICAL_DISTURBANCE()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "5f3b0905-1712-4fea-944d-7331b72b07a8", 0, NullString)


		    RtsEnter_FALLBACK_MODE()

			RetValue = True
			Exit Sub
		End If


		' State F_Observe_Ability_to_be_Forced_to_clear.TECHNICAL_DISTURBANCE Transition from state: TECHNICAL_DISTURBANCE to state: OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR

		TheStateOneShotThatCausedTheTrigger = "995435af-2956-4f15-a4f1-8a71891bdbb1"
		' The critical-failure input clearing (the rising edge of its negation) re-enters the
		' composite through its default entry. The starting sub-state and the output are therefore
		' chosen again from the variant-A input.
		If SenseTrigger(ChgFlg17, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_TECHNICAL_DISTURBANCE()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "08d84afe-a999-486a-9ad2-6299faa59070", 0, NullString)


		    RtsDefault_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()

			RetValue = True
			Exit Sub
		End If

	End If


	If RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_WAITING_FOR_FINISH_BOOTING

		' State F_Observe_Ability_to_be_Forced_to_clear.WAITING_FOR_FINISH_BOOTING Transition from state: WAITING_FOR_FINISH_BOOTING to state: TECHNICAL_DISTURBANCE

		TheStateOneShotThatCausedTheTrigger = "59a46040-8aed-4241-94e7-1b7570f8410d"
		' Both exits from WAITING_FOR_FINISH_BOOTING use one flag: the EfeS state changing to
		' "INITIALISING". This block also needs the critical-failure input True and leads to
		' TECHNICAL_DISTURBANCE; its two notifications share their first id with the next block.
		If SenseTrigger(ChgFlg18, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) And D32in_Critical_Failure_TVPS.GetLatchedValue() Then

			RtsExit_WAITING_FOR_FINISH_BOOTING()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "0c19c03b-667a-455c-9909-785bb2e66bbf", 0, NullString)
			RtsNotify(Me, NotifyEnum._dInternalTransition, "e703c6fc-3714-4d04-9460-ef3d8576b551", 0, NullString)


		    RtsEnter_TECHNICAL_DISTURBANCE()

			RetValue = True
			Exit Sub
		End If


		' State F_Observe_Ability_to_be_Forced_to_clear.WAITING_FOR_FINISH_BOOTING Transition from state: WAITING_FOR_FINISH_BOOTING to state: WAITING_FOR_FINISH_BOOTING

		TheStateOneShotThatCausedTheTrigger = "59a46040-8aed-4241-94e7-1b7570f8410d"
		' With the same flag, this block is reached only when the one above did not fire, so an
		' "INITIALISING" edge without a critical failure enters the composite by default. Example:
		' EfeS goes from "BOOTING" to "INITIALISING" with failure False and variant A True. The
		' machine lands in ABLE_TO_BE_FORCED_TO_CLEAR with output True.
		If SenseTrigger(ChgFlg18, ChangeEventsActive, TheStateOneShotThatCausedTheTrigger) Then

			RtsExit_WAITING_FOR_FINISH_BOOTING()

			RtsNotify(Me, NotifyEnum._dInternalTransition, "0c19c03b-667a-455c-9909-785bb2e66bbf", 0, NullString)
			RtsNotify(Me, NotifyEnum._dInternalTransition, "d56b27c2-d937-409f-b773-50548f4d7fe4", 0, NullString)


		    RtsDefault_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()

			RetValue = True
			Exit Sub
		End If

	End If

    ' No block fired, so callers that loop stop here. Once the initial branch has been taken, this
    ' includes every call made with change events inactive.
    RetValue = False
    End Sub
    ''' <summary>
    ''' Stores the caller's time and hands back a fixed time-to-live. It does not run the state
    ''' machine; SMQueueStep drives that through RunChangeEvents.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)

		Dim DefaultTTL As Duration = 10000

	CurrentTime = NewCurrentTime

	' The TTL is set to the same 10000 Duration on every step, whatever the state or input
	' activity.
	TTL = DefaultTTL


    End Sub

    '
    ' Asynchronous step entry point from QueueStep
    '
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)

	' We are not going to run the initial run to completion until the state
	' machine is started by another state machine, because, when we set the
	' initial state in the enter actions, there may be still no interaction
	' point with another state machine, so the actions will have no effect. 

	If SMStarted = False Then

		' On the first queued step, RtsRunToCompletion runs with change events inactive until it
		' reports no transition. After SMGInitialize this takes exactly two calls. The first fires
		' the initial branch into WAITING_FOR_FINISH_BOOTING and returns True; the second finds no
		' accepted trigger and returns False.
		Dim DoRunToCompletion As Boolean = True

		While DoRunToCompletion = True

			RtsRunToCompletion(DoRunToCompletion)

		End While

		' SMStarted is assigned only here, so the startup loop runs once per instance.
		SMStarted = True
	End If
	' Queued messages are dispatched before the time update and change evaluation. DispatchOne
	' records the sender and calls no transition method, so messages do not move the state machine
	' directly.
	GetQueue.DispatchAllExisting(Me)
        ' Inside this method, CurrentTime names the parameter, which shadows the field; the field
        ' is updated only through SMStep.
        SMStep(CurrentTime, TTL)
        ' Change evaluation runs last, after the time is set; every transition other than the
        ' initial one fires inside it.
        RunChangeEvents()

    End Sub

    ''' This execution step executes the state machine step-by-step.
    Public Sub RunChangeEvents()
	' InternalChangeEventsActive receives RtsRunToCompletion's ByRef return flag on each call. Its
	' value is not read afterwards, so this method does not loop on it.
	Dim InternalChangeEventsActive as Boolean = False

	' Each latched expression is compared with its value from the previous pass, and EvalTrigger
	' yields True only on a change from False to True. The ChgFlgLast fields start False, so an
	' expression already True counts as an edge on the first pass. With monitoring time False at
	' start, ChgFlg12, ChgFlg10 and ChgFlg11 are all set.
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR as Boolean = Not d14n_Monitoring_Time.GetLatchedValue()
	ChgFlg12 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR, ChgFlgLast12)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED as Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
	ChgFlg13 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED, ChgFlgLast13)
	' ChgFlg9 is the rising edge of occupancy equal to "unreliable out", ChgFlg7 of "vacant" and
	' ChgFlg8 of "occupied out"; the local names do not tell which transition uses each flag.
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR as Boolean = d9in_Occupancy_Status.GetLatchedValue() = "unreliable out"
	ChgFlg9 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR, ChgFlgLast9)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_3 as Boolean = d9in_Occupancy_Status.GetLatchedValue() = "vacant"
	ChgFlg7 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_3, ChgFlgLast7)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_4 as Boolean = Not d14n_Monitoring_Time.GetLatchedValue()
	ChgFlg10 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_4, ChgFlgLast10)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_4 as Boolean = d9in_Occupancy_Status.GetLatchedValue() = "occupied out"
	ChgFlg8 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_4, ChgFlgLast8)

	' Five flags watch the EfeS state string: ChgFlg18 for "INITIALISING", ChgFlg1 for "BOOTING",
	' ChgFlg3 for "BOOTING" or "NO_OPERATING_VOLTAGE", and ChgFlg4 and ChgFlg16 both for
	' "FALLBACK_MODE".
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
	ChgFlg18 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING, ChgFlgLast18)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_2 as Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
	ChgFlg15 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_2, ChgFlgLast15)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_5 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
	ChgFlg4 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_5, ChgFlgLast4)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_6 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
	ChgFlg1 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_6, ChgFlgLast1)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_5 as Boolean = d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
	ChgFlg6 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_5, ChgFlgLast6)
	' ChgFlg2 and ChgFlg17 are the rising and falling edges of the critical-failure input, used to
	' leave and re-enter the composite state.
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR as Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue()
	ChgFlg2 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR, ChgFlgLast2)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE as Boolean = Not D32in_Critical_Failure_TVPS.GetLatchedValue()
	ChgFlg17 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE, ChgFlgLast17)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_3 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING" or d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE"
	ChgFlg3 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_3, ChgFlgLast3)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_7 as Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
	ChgFlg14 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_7, ChgFlgLast14)
	' ChgFlg5 is the rising edge of monitoring time, and ChgFlg10, ChgFlg11 and ChgFlg12 are each
	' its falling edge. ChgFlg6 is the perform input rising, and ChgFlg13, ChgFlg14 and ChgFlg15
	' are its falling edge. The copies give each transition its own flag.
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_8 as Boolean = d14n_Monitoring_Time.GetLatchedValue()
	ChgFlg5 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_8, ChgFlgLast5)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_8 as Boolean = Not d14n_Monitoring_Time.GetLatchedValue()
	ChgFlg11 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_8, ChgFlgLast11)
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE_8 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
	ChgFlg16 = EvalTrigger(ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE_8, ChgFlgLast16)


	' OperatedStates is cleared once before the first series of calls, so within the series a
	' state entered or exited by one call cannot fire in a later call. Each of the 18 calls fires
	' whichever accepted trigger comes first, not the transition named in the comment above it,
	' and at most one.
	OperatedStates = ""
	' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: ABLE_TO_BE_FORCED_TO_CLEAR to state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: ABLE_TO_BE_FORCED_TO_CLEAR to state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: ABLE_TO_BE_FORCED_TO_CLEAR to state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.NOT_ABLE_TO_BE_FORCED_TO_CLEAR Transition from state: NOT_ABLE_TO_BE_FORCED_TO_CLEAR to state: ABLE_TO_BE_FORCED_TO_CLEAR
	RtsRunToCompletion(InternalChangeEventsActive, True)

	' State F_Observe_Ability_to_be_Forced_to_clear.FALLBACK_MODE Transition from state: FALLBACK_MODE to state: WAITING_FOR_FINISH_BOOTING
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State F_Observe_Ability_to_be_Forced_to_clear.OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR Transition from state: OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR to state: TECHNICAL_DISTURBANCE
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State F_Observe_Ability_to_be_Forced_to_clear.OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR Transition from state: OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR to state: WAITING_FOR_FINISH_BOOTING
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State F_Observe_Ability_to_be_Forced_to_clear.OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR Transition from state: OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR to state: FALLBACK_MODE
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State F_Observe_Ability_to_be_Forced_to_clear.TECHNICAL_DISTURBANCE Transition from state: TECHNICAL_DISTURBANCE to state: FALLBACK_MODE
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State F_Observe_Ability_to_be_Forced_to_clear.TECHNICAL_DISTURBANCE Transition from state: TECHNICAL_DISTURBANCE to state: OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State F_Observe_Ability_to_be_Forced_to_clear.WAITING_FOR_FINISH_BOOTING Transition from state: WAITING_FOR_FINISH_BOOTING to state: TECHNICAL_DISTURBANCE
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' State F_Observe_Ability_to_be_Forced_to_clear.WAITING_FOR_FINISH_BOOTING Transition from state: WAITING_FOR_FINISH_BOOTING to state: WAITING_FOR_FINISH_BOOTING
	RtsRunToCompletion(InternalChangeEventsActive, True)


	' The current values become the previous values only after the first series has run, so edges
	' are measured between passes, not within this one.
	ChgFlgLast12 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR
	ChgFlgLast13 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED
	ChgFlgLast9 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR
	ChgFlgLast7 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_3
	ChgFlgLast10 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_4
	ChgFlgLast8 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_4
	ChgFlgLast18 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING
	ChgFlgLast15 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_2
	ChgFlgLast4 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_5
	ChgFlgLast1 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_6
	ChgFlgLast6 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_5
	ChgFlgLast2 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
	ChgFlgLast17 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE
	ChgFlgLast3 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_3
	ChgFlgLast14 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_7
	ChgFlgLast5 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_8
	ChgFlgLast11 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_8
	ChgFlgLast16 = ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE_8
    	' DecrementInPorts calls Decrement on every input port, and the loop repeats while any
    	' returns True. Each round reads every expression twice, masked and unmasked. A flag is
    	' replayed only where the first series saw the edge, the unmasked value is True and the
    	' masked value is False.
    	while DecrementInPorts()
		' Maskinports is MaskInPorts, since Visual Basic names are case-insensitive; the _9 and
		' _10 locals that follow are read with the mask on.
		Maskinports(True)

	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_9 as Boolean = Not d14n_Monitoring_Time.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_9 as Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_9 as Boolean = d9in_Occupancy_Status.GetLatchedValue() = "unreliable out"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_3_9 as Boolean = d9in_Occupancy_Status.GetLatchedValue() = "vacant"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_4_9 as Boolean = Not d14n_Monitoring_Time.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_4_9 as Boolean = d9in_Occupancy_Status.GetLatchedValue() = "occupied out"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_10 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_2_10 as Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_5_10 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_6_10 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_5_10 as Boolean = d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_10 as Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE_10 as Boolean = Not D32in_Critical_Failure_TVPS.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_3_10 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING" or d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_7_10 as Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_8_10 as Boolean = d14n_Monitoring_Time.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_8_10 as Boolean = Not d14n_Monitoring_Time.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE_8_10 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
		' Mask removed; the _11 and _12 locals below hold the same expressions read without it.
		Maskinports(False)

	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_11 as Boolean = Not d14n_Monitoring_Time.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_11 as Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_11 as Boolean = d9in_Occupancy_Status.GetLatchedValue() = "unreliable out"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_3_11 as Boolean = d9in_Occupancy_Status.GetLatchedValue() = "vacant"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_4_11 as Boolean = Not d14n_Monitoring_Time.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_4_11 as Boolean = d9in_Occupancy_Status.GetLatchedValue() = "occupied out"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_12 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_2_12 as Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_5_12 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_6_12 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_5_12 as Boolean = d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_12 as Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE_12 as Boolean = Not D32in_Critical_Failure_TVPS.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_3_12 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING" or d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE"
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_7_12 as Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_8_12 as Boolean = d14n_Monitoring_Time.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_8_12 as Boolean = Not d14n_Monitoring_Time.GetLatchedValue()
	Dim ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE_8_12 as Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"

	' Snapshot of the flags before any replay in this round. Each replay rewrites all flags, so
	' the next round's snapshot holds at most one True flag, the last one replayed, or the same
	' values as before if nothing was replayed.
	Dim ChgFlgSaved12 as Boolean = ChgFlg12
	Dim ChgFlgSaved13 as Boolean = ChgFlg13
	Dim ChgFlgSaved9 as Boolean = ChgFlg9
	Dim ChgFlgSaved7 as Boolean = ChgFlg7
	Dim ChgFlgSaved10 as Boolean = ChgFlg10
	Dim ChgFlgSaved8 as Boolean = ChgFlg8
	Dim ChgFlgSaved18 as Boolean = ChgFlg18
	Dim ChgFlgSaved15 as Boolean = ChgFlg15
	Dim ChgFlgSaved4 as Boolean = ChgFlg4
	Dim ChgFlgSaved1 as Boolean = ChgFlg1
	Dim ChgFlgSaved6 as Boolean = ChgFlg6
	Dim ChgFlgSaved2 as Boolean = ChgFlg2
	Dim ChgFlgSaved17 as Boolean = ChgFlg17
	Dim ChgFlgSaved3 as Boolean = ChgFlg3
	Dim ChgFlgSaved14 as Boolean = ChgFlg14
	Dim ChgFlgSaved5 as Boolean = ChgFlg5
	Dim ChgFlgSaved11 as Boolean = ChgFlg11
	Dim ChgFlgSaved16 as Boolean = ChgFlg16

		' Replay condition for ChgFlg12, monitoring time falling. Example: saved True, unmasked
		' Not-monitoring True and masked False gives a replay; if the masked read is also True,
		' nothing is replayed.
		If ChgFlgSaved12 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_11 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_9 Then

			' Only the replayed flag stays True, so in the call below SenseTrigger can accept just
			' this trigger. The snapshot keeps the original values for the remaining Ifs of this
			' round.
			ChgFlg12 = True	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			' OperatedStates is cleared for each replay, so states touched in the first series or
			' by an earlier replay may fire again here.
			OperatedStates = ""

		    ' One call per replay, so each replayed flag fires at most one transition.
		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		' Same pattern for ChgFlg13, perform falling. Each following If tests one flag against its
		' own masked and unmasked pair, in the order the first series assigned them.
		If ChgFlgSaved13 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_11 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_9 Then

			ChgFlg12 = False	
			ChgFlg13 = True	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		If ChgFlgSaved9 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_11 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_9 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = True	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		If ChgFlgSaved7 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_3_11 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_3_9 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = True	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		If ChgFlgSaved10 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_4_11 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_4_9 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = True	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		If ChgFlgSaved8 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_4_11 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_4_9 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = True	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		' Replay for ChgFlg18. The critical-failure guard of the WAITING_FOR_FINISH_BOOTING exits
		' is read live inside RtsRunToCompletion, not from these locals.
		If ChgFlgSaved18 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_12 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_10 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = True	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		If ChgFlgSaved15 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_2_12 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_2_10 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = True	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		' ChgFlg4 and ChgFlg16 come from one comparison, so both can be replayed in the same
		' round. Each replay isolates its own flag, and only the one whose source state is active
		' can fire.
		If ChgFlgSaved4 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_5_12 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_5_10 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = True	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		If ChgFlgSaved1 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_6_12 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_6_10 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = True	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		If ChgFlgSaved6 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_5_12 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_5_10 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = True	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		' Replay for ChgFlg2, the critical-failure rising edge that leaves the composite for
		' TECHNICAL_DISTURBANCE.
		If ChgFlgSaved2 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_12 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_10 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = True	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		If ChgFlgSaved17 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE_12 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE_10 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = True	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		If ChgFlgSaved3 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_3_12 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_WAITING_FOR_FINISH_BOOTING_3_10 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = True	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		If ChgFlgSaved14 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_7_12 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_NOT_ABLE_TO_BE_FORCED_TO_CLEAR_7_10 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = True	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		If ChgFlgSaved5 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_8_12 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_8_10 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = True	
			ChgFlg11 = False	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		If ChgFlgSaved11 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_8_12 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_ABLE_TO_BE_FORCED_TO_CLEAR_LOCKED_8_10 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = True	
			ChgFlg16 = False	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
		' Last replay check of the round; after it the loop calls DecrementInPorts again.
		If ChgFlgSaved16 And ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE_8_12 And Not ExprValue_InputGuards_plus_Transitions_plus_DelayVector_TECHNICAL_DISTURBANCE_8_10 Then

			ChgFlg12 = False	
			ChgFlg13 = False	
			ChgFlg9 = False	
			ChgFlg7 = False	
			ChgFlg10 = False	
			ChgFlg8 = False	
			ChgFlg18 = False	
			ChgFlg15 = False	
			ChgFlg4 = False	
			ChgFlg1 = False	
			ChgFlg6 = False	
			ChgFlg2 = False	
			ChgFlg17 = False	
			ChgFlg3 = False	
			ChgFlg14 = False	
			ChgFlg5 = False	
			ChgFlg11 = False	
			ChgFlg16 = True	
			OperatedStates = ""

		    RtsRunToCompletion(InternalChangeEventsActive, True)

		End If
      	End While 'DecrementInPorts

	' After the masked rounds, all edge flags are cleared, so none stays True outside this method;
	' the next call rebuilds them from the stored ChgFlgLast values.
	ChgFlg12 = False	
	ChgFlg13 = False	
	ChgFlg9 = False	
	ChgFlg7 = False	
	ChgFlg10 = False	
	ChgFlg8 = False	
	ChgFlg18 = False	
	ChgFlg15 = False	
	ChgFlg4 = False	
	ChgFlg1 = False	
	ChgFlg6 = False	
	ChgFlg2 = False	
	ChgFlg17 = False	
	ChgFlg3 = False	
	ChgFlg14 = False	
	ChgFlg5 = False	
	ChgFlg11 = False	
	ChgFlg16 = False	
    End Sub

    ''' <summary>
    ''' Its ExprValue argument is an edge flag from RunChangeEvents. It returns False whatever the
    ''' flag when ChangeEventActive is False, and also when the state's id with its trailing pipe is
    ''' in OperatedStates. Example: after ABLE has been exited and NOT_ABLE entered, both ids are
    ''' present, so a NOT_ABLE trigger is refused until the string is cleared.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
	SenseTrigger = False
	If (ChangeEventActive) Then

		' Check Transient State State
		If OperatedStates.Contains(ThisState +"|") Then
			Return SenseTrigger
		End If

		' Check Expression
		If (ExprValue) Then
			SenseTrigger = True
		End If
	End If
	Return SenseTrigger
    End Function

    ''' <summary>
    ''' Rising-edge test: True only when ExprValue is True and LastExprValue is False; True/True,
    ''' False/True and False/False all give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean,ByVal LastExprValue As Boolean) As Boolean

	EvalTrigger = False

	If(ExprValue And Not LastExprValue) Then
		EvalTrigger = True
	End If

	Return EvalTrigger

    End Function

    ''' <summary>
    ''' Result starts False and is combined with each port's Decrement using Or. In Visual Basic, Or
    ''' evaluates both sides, so all six ports are decremented on every call, even after one returns
    ''' True, and the function returns True if any did.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean

	Dim Result As Boolean = False

	Return 	Result Or
		d14n_Monitoring_Time.Decrement() Or
		d18in_Perform_FC_P_Or_FC_P_A.Decrement() Or
		D26in_Con_Variant_A_is_used.Decrement() Or
		D32in_Critical_Failure_TVPS.Decrement() Or
		d51out_EST_EfeS_State.Decrement() Or
		d9in_Occupancy_Status.Decrement()
    End Function

    ''' <summary>
    ''' Applies the same mask setting to all six input ports; the output port is not masked.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        d14n_Monitoring_Time.Mask(What)
        d18in_Perform_FC_P_Or_FC_P_A.Mask(What)
        D26in_Con_Variant_A_is_used.Mask(What)
        D32in_Critical_Failure_TVPS.Mask(What)
        d51out_EST_EfeS_State.Mask(What)
        d9in_Occupancy_Status.Mask(What)
    End Sub


#Region "Sub members for general SM inheritance (queue and virtual methods)"


    ''' <summary>
    ''' Returns the queue created with the instance. SMQueueStep dispatches through this method, so
    ''' an override can supply another queue.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue
        GetQueue = TheQueue
    End Function

    Protected Class F_Observe_Ability_to_be_Forced_to_clearSMQueue
        Inherits SMQueue

        ''' <summary>
        ''' Called for each queued message. The target is cast to this class, and CType raises
        ''' InvalidCastException for any other type. The message's sender is stored in Sender, and
        ''' no transition is run from here.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim fsm As F_Observe_Ability_to_be_Forced_to_clear = CType(Target, F_Observe_Ability_to_be_Forced_to_clear)

            ' Set the Sender property
            fsm.Sender = Msg.GetSender()

            Dim MsgId As String = Msg.GetId()

        End Sub
    End Class

    ''' <summary>
    ''' Each instance gets its own queue when constructed.
    ''' </summary>
    Private TheQueue As F_Observe_Ability_to_be_Forced_to_clearSMQueue = New F_Observe_Ability_to_be_Forced_to_clearSMQueue()

    ''' <summary>
    ''' Holds the sender of the most recently dispatched message, as set by DispatchOne.
    ''' </summary>
    Protected Sender As Object

    ''' <summary>
    ''' Adds nothing to its base; the attribute callbacks call SMSupport.TypeConverterBase directly.
    ''' </summary>
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase

    End Class


#End Region

    ''' <summary>
    ''' Enumerated datatype with the names of the states
    ''' </summary>
    Public Enum RtsF_Observe_Ability_to_be_Forced_to_clear_States
''' <summary>
''' No explicit values are given, so the members number 0 to 4 in declaration order; these are the
''' Integers RtsGetAttributeValue passes. A field of this type reads 0, FALLBACK_MODE, until
''' SMGInitialize sets it to NotIn.
''' </summary>
RtsF_Observe_Ability_to_be_Forced_to_clear_States_FALLBACK_MODE
RtsF_Observe_Ability_to_be_Forced_to_clear_States_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
RtsF_Observe_Ability_to_be_Forced_to_clear_States_TECHNICAL_DISTURBANCE
RtsF_Observe_Ability_to_be_Forced_to_clear_States_WAITING_FOR_FINISH_BOOTING
''' <summary>
''' The value before the machine has started; RtsRunToCompletion's initial branch fires only from
''' it.
''' </summary>
RtsF_Observe_Ability_to_be_Forced_to_clear_States_NotIn_F_Observe_Ability_to_be_Forced_to_clear
    End Enum

    ''' <summary>
    ''' Current state holder
    ''' </summary>
    Private RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear As RtsF_Observe_Ability_to_be_Forced_to_clear_States

    ''' <summary>
    ''' Enumerated datatype with the names of the states
    ''' </summary>
    Public Enum RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States
''' <summary>
''' Numbered 0 to 2. ABLE is 0, so before SMGInitialize the inner field reads as
''' ABLE_TO_BE_FORCED_TO_CLEAR.
''' </summary>
RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_ABLE_TO_BE_FORCED_TO_CLEAR
RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR
''' <summary>
''' Means the outer machine is not in the composite state;
''' RtsExitSSOf_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR restores it on each exit of the composite.
''' </summary>
RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NotIn_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
    End Enum

    ''' <summary>
    ''' Current state holder
    ''' </summary>
    Private RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR As RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States

    ''' <summary>
    ''' Busy semaphore
    ''' </summary>
    Private RtsBusy As RtsSemaphore

'Changed Expression Flag Holders
Dim  ChgFlgLast12 as Boolean 
''' <summary>
''' Each ChgFlgN is the edge flag an If in RtsRunToCompletion tests, and ChgFlgLastN holds that
''' expression's value from the previous RunChangeEvents pass. Both start False, so an expression
''' that is True at the first pass registers as an edge.
''' </summary>
Dim  ChgFlg12 As Boolean 
Dim  ChgFlgLast13 as Boolean 
Dim  ChgFlg13 As Boolean 
Dim  ChgFlgLast9 as Boolean 
Dim  ChgFlg9 As Boolean 
Dim  ChgFlgLast7 as Boolean 
Dim  ChgFlg7 As Boolean 
Dim  ChgFlgLast10 as Boolean 
Dim  ChgFlg10 As Boolean 
Dim  ChgFlgLast8 as Boolean 
Dim  ChgFlg8 As Boolean 
Dim  ChgFlgLast18 as Boolean 
Dim  ChgFlg18 As Boolean 
Dim  ChgFlgLast15 as Boolean 
Dim  ChgFlg15 As Boolean 
Dim  ChgFlgLast4 as Boolean 
Dim  ChgFlg4 As Boolean 
Dim  ChgFlgLast1 as Boolean 
Dim  ChgFlg1 As Boolean 
Dim  ChgFlgLast6 as Boolean 
Dim  ChgFlg6 As Boolean 
Dim  ChgFlgLast2 as Boolean 
Dim  ChgFlg2 As Boolean 
Dim  ChgFlgLast17 as Boolean 
Dim  ChgFlg17 As Boolean 
Dim  ChgFlgLast3 as Boolean 
Dim  ChgFlg3 As Boolean 
Dim  ChgFlgLast14 as Boolean 
Dim  ChgFlg14 As Boolean 
Dim  ChgFlgLast5 as Boolean 
Dim  ChgFlg5 As Boolean 
Dim  ChgFlgLast11 as Boolean 
Dim  ChgFlg11 As Boolean 
Dim  ChgFlgLast16 as Boolean 
Dim  ChgFlg16 As Boolean 

''' The time divider that defines the rate of the parent time.
Private Const TickDivider As Single = 0.05F

' Current simulation time
Private CurrentTime As Time

    ''' <summary>
    ''' Pipe-terminated list of state ids entered or exited since it was last cleared.
    ''' RunChangeEvents clears it before its first series and before each replay, and SenseTrigger
    ''' reads it.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' False until the first SMQueueStep has run the startup loop.
    ''' </summary>
    Private SMStarted As Boolean 

    ' Simulation device core
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore

    ' Interaction ports
    Protected d13out_Able_To_Be_Forced_To_Clear As SySimFWK.OOutputPort(Of Boolean)
    ''' <summary>
    ''' Monitoring-time input: its rise moves ABLE to NOT_ABLE, and while it is True no
    ''' NOT_ABLE-to-ABLE transition can fire, since each one needs it False or falling.
    ''' </summary>
    Protected d14n_Monitoring_Time As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' Variant-A input: it picks the default sub-state and is required for both "unreliable in"
    ''' transitions to ABLE. It is read only as a level, not as an edge.
    ''' </summary>
    Protected D26in_Con_Variant_A_is_used As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' String port compared against exact literals such as "vacant", "occupied out", "unreliable
    ''' in" and "unreliable out"; any other value satisfies no occupancy guard or trigger.
    ''' </summary>
    Protected d9in_Occupancy_Status As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' Critical-failure input: its edges leave and re-enter the composite through
    ''' TECHNICAL_DISTURBANCE, and its level chooses between the two exits of
    ''' WAITING_FOR_FINISH_BOOTING.
    ''' </summary>
    Protected D32in_Critical_Failure_TVPS As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' String input whose changes trigger every outer transition except the two triggered by the
    ''' critical-failure input.
    ''' </summary>
    Protected d51out_EST_EfeS_State As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' Perform input: its rise moves ABLE to NOT_ABLE, and while it is True no NOT_ABLE-to-ABLE
    ''' transition can fire, since each one needs it False or falling.
    ''' </summary>
    Protected d18in_Perform_FC_P_Or_FC_P_A As SySimFWK.OInputPort(Of Boolean)

End Class
End Namespace

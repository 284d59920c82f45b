' Runs a three-level state machine that turns eight input ports into an aspect text on
' D7out_Set_Signal_Aspect and a dark flag on D8out_Set_Intentionally_Dark. SMGInitialize registers
' the attribute handlers and places every level outside any state; the first SMQueueStep then runs
' RtsRunToCompletion until it reports no transition, which lands in NATIONAL_ASPECT. Each
' SMQueueStep dispatches the queue, updates the time and calls RunChangeEvents, which turns rising
' edges of 32 input expressions into ChgFlg flags and feeds them to RtsRunToCompletion, one
' transition per call. The shared OperatedStates string stops a state entered or left during a
' pass from reacting again in that pass.
Imports System.ComponentModel
Imports SySimFWK
Imports SimSupport
Imports SMSupport
Imports VBSimLibs
Imports SySimControls

Namespace Simulation_Package
''' <summary>
''' Marked ToolboxItem(False), which keeps the class off the designer toolbox, and implements
''' SMQueued through GetQueue. SMQueueStep relies on SMGInitialize having run first, since only
''' SMGInitialize puts the three state fields at their NotIn values.
''' </summary>
<ToolboxItem(False)> Public Class F_Control_Signal_Aspect
    Implements SMQueued

    ''' <summary>
    ''' Innermost level: the four aspect states inside CONTROLLING_SIGNAL_ASPECT, plus
    ''' NotIn_CONTROLLING_SIGNAL_ASPECT for when that composite is not active. SIGNAL_ASPECT_2 is
    ''' the first member and so has the value 0, which means a field of this type that was never
    ''' assigned reads as SIGNAL_ASPECT_2 rather than NotIn. SMGInitialize therefore assigns NotIn
    ''' explicitly; without that, RtsRunToCompletion would test the SIGNAL_ASPECT_2 transitions on a
    ''' fresh instance.
    ''' </summary>
    Public Enum RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States
        RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2
        RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_MOST_RESTRICTIVE_ASPECT
        RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT_LAMP_FAILURE
        RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1
        RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_NotIn_CONTROLLING_SIGNAL_ASPECT
    End Enum
    ''' <summary>
    ''' Middle level: the children of OPERATING_VOLTAGE, which are normal aspect control and the
    ''' luminosity failure state, plus NotIn_OPERATING_VOLTAGE for when OPERATING_VOLTAGE is not
    ''' active. RtsExitSSOf_OPERATING_VOLTAGE writes NotIn here every time OPERATING_VOLTAGE is
    ''' left.
    ''' </summary>
    Public Enum RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States
        RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_CONTROLLING_SIGNAL_ASPECT
        RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE
        RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_NotIn_OPERATING_VOLTAGE
    End Enum
    ''' <summary>
    ''' Top level: NATIONAL_ASPECT or OPERATING_VOLTAGE, or NotIn_F_Control_Signal_Aspect before the
    ''' first run-to-completion. Apart from SMGInitialize and the attribute write handler, nothing
    ''' in the class writes NotIn to this level, so the trigger-free start transition in
    ''' RtsRunToCompletion fires once after each initialization.
    ''' </summary>
    Public Enum RtsF_Control_Signal_Aspect_States
        RtsF_Control_Signal_Aspect_States_NATIONAL_ASPECT
        RtsF_Control_Signal_Aspect_States_OPERATING_VOLTAGE
        RtsF_Control_Signal_Aspect_States_NotIn_F_Control_Signal_Aspect
    End Enum

    ''' <summary>
    ''' One current-state field per nesting level. The exit code keeps this rule: a level's field is
    ''' NotIn whenever its parent is not active, because RtsExitSSOf_OPERATING_VOLTAGE and
    ''' RtsExitSSOf_CONTROLLING_SIGNAL_ASPECT reset the child field on the way out. Leaf exits do
    ''' not reset their own field. The entry that follows in the same transition overwrites it, so
    ''' an exit must not be left without a matching entry.
    ''' </summary>
    Dim RtsCurrent_F_Control_Signal_Aspect As RtsF_Control_Signal_Aspect_States
    Dim RtsCurrent_OPERATING_VOLTAGE As RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States
    Dim RtsCurrent_CONTROLLING_SIGNAL_ASPECT As RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States
    ''' <summary>
    ''' Semaphore that SMGInitialize creates, locks and releases around the reset of the three state
    ''' fields; no other method in the class takes it. The attribute handlers can also read and
    ''' write it under the name "RtsBusy".
    ''' </summary>
    Dim RtsBusy As RtsSemaphore
    ''' <summary>
    ''' Change-event bookkeeping, one pair per numbered trigger. ChgFlgN is True when expression N
    ''' rose from False to True, and the matching check in RtsRunToCompletion tests it. ChgFlgLastN
    ''' holds expression N's value from the end of the previous RunChangeEvents pass and is the
    ''' baseline for the next rising-edge test. Both start False, so an expression that is already
    ''' True on the first pass counts as a rise.
    ''' </summary>
    Dim ChgFlgLast28 As Boolean
    Dim ChgFlg28 As Boolean
    Dim ChgFlgLast26 As Boolean
    Dim ChgFlg26 As Boolean
    Dim ChgFlgLast27 As Boolean
    Dim ChgFlg27 As Boolean
    Dim ChgFlgLast21 As Boolean
    Dim ChgFlg21 As Boolean
    Dim ChgFlgLast13 As Boolean
    Dim ChgFlg13 As Boolean
    Dim ChgFlgLast23 As Boolean
    Dim ChgFlg23 As Boolean
    Dim ChgFlgLast14 As Boolean
    Dim ChgFlg14 As Boolean
    Dim ChgFlgLast7 As Boolean
    Dim ChgFlg7 As Boolean
    Dim ChgFlgLast3 As Boolean
    Dim ChgFlg3 As Boolean
    Dim ChgFlgLast20 As Boolean
    Dim ChgFlg20 As Boolean
    Dim ChgFlgLast19 As Boolean
    Dim ChgFlg19 As Boolean
    Dim ChgFlgLast25 As Boolean
    Dim ChgFlg25 As Boolean
    Dim ChgFlgLast11 As Boolean
    Dim ChgFlg11 As Boolean
    Dim ChgFlgLast2 As Boolean
    Dim ChgFlg2 As Boolean
    Dim ChgFlgLast10 As Boolean
    Dim ChgFlg10 As Boolean
    Dim ChgFlgLast30 As Boolean
    Dim ChgFlg30 As Boolean
    Dim ChgFlgLast24 As Boolean
    Dim ChgFlg24 As Boolean
    Dim ChgFlgLast22 As Boolean
    Dim ChgFlg22 As Boolean
    Dim ChgFlgLast5 As Boolean
    Dim ChgFlg5 As Boolean
    Dim ChgFlgLast18 As Boolean
    Dim ChgFlg18 As Boolean
    Dim ChgFlgLast16 As Boolean
    Dim ChgFlg16 As Boolean
    Dim ChgFlgLast9 As Boolean
    Dim ChgFlg9 As Boolean
    Dim ChgFlgLast17 As Boolean
    Dim ChgFlg17 As Boolean
    Dim ChgFlgLast32 As Boolean
    Dim ChgFlg32 As Boolean
    Dim ChgFlgLast4 As Boolean
    Dim ChgFlg4 As Boolean
    Dim ChgFlgLast15 As Boolean
    Dim ChgFlg15 As Boolean
    Dim ChgFlgLast12 As Boolean
    Dim ChgFlg12 As Boolean
    Dim ChgFlgLast31 As Boolean
    Dim ChgFlg31 As Boolean
    Dim ChgFlgLast29 As Boolean
    Dim ChgFlg29 As Boolean
    Dim ChgFlgLast1 As Boolean
    Dim ChgFlg1 As Boolean
    Dim ChgFlgLast6 As Boolean
    Dim ChgFlg6 As Boolean
    Dim ChgFlgLast8 As Boolean
    Dim ChgFlg8 As Boolean
    Const TickDivider As Single = 0.05

    ''' <summary>
    ''' Simulation time last handed to SMStep; SMGInitialize gives it a fresh Time. SMQueueStep has
    ''' a parameter with the same name that shadows this field, so only SMStep updates it.
    ''' </summary>
    Private CurrentTime As Time
    ''' <summary>
    ''' State ids touched in the current pass, each stored as the id followed by '|'. Entry and exit
    ''' code appends ids, and SenseTrigger refuses any trigger whose source state is listed.
    ''' RunChangeEvents clears the string before each pass and before each single firing. Because
    ''' the separator is part of the search text, Contains has to match a whole id followed by its
    ''' separator.
    ''' </summary>
    Private OperatedStates As String = ""

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Control_Signal_Aspect)

    End Sub

    ''' <summary>
    ''' Name-keyed read handler, registered with the host as a delegate in SMGInitialize. For a
    ''' state or semaphore field, it asks TypeConverterBase.ConvertToString to render the field into
    ''' Value under the given type name, and keeps that call's result in Res. The $-prefixed names
    ''' return fixed text instead. A name that matches no branch leaves Value as it was passed in
    ''' and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Control_Signal_Aspect)
        Dim Res As Integer = 0
        If Name = "RtsCurrent_F_Control_Signal_Aspect" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Control_Signal_Aspect, "RtsF_Control_Signal_Aspect_States")
        End If
        If Name = "RtsCurrent_OPERATING_VOLTAGE" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING_VOLTAGE, "RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States")
        End If
        If Name = "RtsCurrent_CONTROLLING_SIGNAL_ASPECT" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_CONTROLLING_SIGNAL_ASPECT, "RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States")
        End If
        If Name = "RtsBusy" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If


        If Name = "RtsCurrent_F_Control_Signal_Aspect" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Control_Signal_Aspect, "RtsF_Control_Signal_Aspect_States")
        End If
        If Name = "RtsCurrent_OPERATING_VOLTAGE" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OPERATING_VOLTAGE, "RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States")
        End If
        If Name = "RtsCurrent_CONTROLLING_SIGNAL_ASPECT" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_CONTROLLING_SIGNAL_ASPECT, "RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States")
        End If
        If Name = "RtsBusy" Then
            Res = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        ' "$ClassID" yields the same id that SMGInitialize passes to RtsNotifySynchronous, and
        ' "$Model" the same id that it gives to SimSetModelId. Changing either id means changing
        ' both places together.
        If Name = "$ClassID" Then
            Value = "d190bf33-2e09-4bf8-aa6c-fbc431e77d42"  'must match the value in DeviceClass.cd 
        End If
        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"  'must match the value in DeviceClass.cd 
        End If
        ' "$AttributeNames" builds a single string: the count first, then each name prefixed by
        ' '|'. Value starts as "8" and gains "|RtsCurrent_F_Control_Signal_Aspect",
        ' "|RtsCurrent_OPERATING_VOLTAGE" and so on, eight appended names in all, so the leading
        ' count equals the number of names that follow. Adding an attribute means appending its
        ' name and raising the leading count by one.
        If Name = "$AttributeNames" Then
            Value = "8"   'this number must be equal to the number of attributes
            Value = Value & ("|RtsCurrent_F_Control_Signal_Aspect")
            Value = Value & ("|RtsCurrent_OPERATING_VOLTAGE")
            Value = Value & ("|RtsCurrent_CONTROLLING_SIGNAL_ASPECT")
            Value = Value & ("|RtsBusy")

            Value = Value & ("|RtsCurrent_F_Control_Signal_Aspect")
            Value = Value & ("|RtsCurrent_OPERATING_VOLTAGE")
            Value = Value & ("|RtsCurrent_CONTROLLING_SIGNAL_ASPECT")
            Value = Value & ("|RtsBusy") 'this must be placed at the end of the list, to reach the base class attribute names

        End If
        ' Res holds the converter result from the matching field branch; for the $-prefixed names
        ' it stays 0, so RetValue is 0 there as well.
        RetValue = Res

    End Sub

    ''' <summary>
    ''' Name-keyed write handler, the counterpart of RtsGetAttributeValue. ConvertFromString parses
    ''' Value into the named field using both the type name and the enum or semaphore Type. Writing
    ''' a state field this way changes only the field: no RtsEnter or RtsExit method runs, so no
    ''' notification is sent, no output port is written and OperatedStates is not updated. The next
    ''' RtsRunToCompletion simply continues from the written state.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Control_Signal_Aspect)
        Dim Res As Integer = 0
        If Name = "RtsCurrent_F_Control_Signal_Aspect" Then
            Res = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Control_Signal_Aspect, Value, "RtsF_Control_Signal_Aspect_States", GetType(RtsF_Control_Signal_Aspect_States))
        End If
        If Name = "RtsCurrent_OPERATING_VOLTAGE" Then
            Res = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OPERATING_VOLTAGE, Value, "RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States", GetType(RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States))
        End If
        If Name = "RtsCurrent_CONTROLLING_SIGNAL_ASPECT" Then
            Res = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_CONTROLLING_SIGNAL_ASPECT, Value, "RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States", GetType(RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States))
        End If
        If Name = "RtsBusy" Then
            Res = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
        End If
        ' Names that match no branch, including the $-prefixed ones that only the read handler
        ' answers, leave Res at 0.
        RetValue = Res
    End Sub

    ''' <summary>
    ''' Entry into NATIONAL_ASPECT, reached from the start transition and from OPERATING_VOLTAGE on
    ''' ChgFlg3. Every RtsEnter method follows the same order: record the id in OperatedStates, send
    ''' the Entering notification, report the state path to SimCore.EnterState, set the parent
    ''' level's current-state field, then run the state's port writes. Here the aspect text becomes
    ''' "National Aspect" and Mem_Set_Aspect is emptied, while D8out_Set_Intentionally_Dark keeps
    ''' its value.
    ''' </summary>
    Private Sub RtsEnter_NATIONAL_ASPECT()
        ' Recording the id blocks every further change-event transition out of this state for the
        ' rest of the pass, because SenseTrigger checks OperatedStates. The Contains test keeps
        ' the id from being appended twice.
        If Not OperatedStates.Contains("4930cc08-8c24-4dab-b8f6-11f452cde596|") Then
            OperatedStates = OperatedStates & "4930cc08-8c24-4dab-b8f6-11f452cde596|"
        End If
        RtsNotify(Me, NotifyEnum.Entering, "4930cc08-8c24-4dab-b8f6-11f452cde596", 0, NullString) 'state class
        'IMPLEMENTATION
        SimCore.EnterState("4930cc08-8c24-4dab-b8f6-11f452cde596", "NATIONAL_ASPECT")
        'IMPLEMENTATION
        RtsCurrent_F_Control_Signal_Aspect = RtsF_Control_Signal_Aspect_States.RtsF_Control_Signal_Aspect_States_NATIONAL_ASPECT
        'user code
        Me.D7out_Set_Signal_Aspect.SetValue("National Aspect")
        'end user code
        Me.Mem_Set_Aspect = ""
    End Sub

    ''' <summary>
    ''' Entry into OPERATING_VOLTAGE sets only the top-level field and chooses no child. Its only
    ''' caller, RtsDefault_OPERATING_VOLTAGE, goes on to RtsDefault_CONTROLLING_SIGNAL_ASPECT.
    ''' Called alone, it would leave the middle level at NotIn, and the only checks in
    ''' RtsRunToCompletion that could then match would be the top-level ChgFlg2 and ChgFlg3 ones.
    ''' </summary>
    Private Sub RtsEnter_OPERATING_VOLTAGE()
        If Not OperatedStates.Contains("eea56ac8-9224-426d-aab8-a710cf649718|") Then
            OperatedStates = OperatedStates & "eea56ac8-9224-426d-aab8-a710cf649718|"
        End If
        'no completion notifications
        RtsNotify(Me, NotifyEnum.Entering, "eea56ac8-9224-426d-aab8-a710cf649718", 0, NullString) 'state class
        'IMPLEMENTATION
        SimCore.EnterState("eea56ac8-9224-426d-aab8-a710cf649718", "OPERATING_VOLTAGE")
        'IMPLEMENTATION
        RtsCurrent_F_Control_Signal_Aspect = RtsF_Control_Signal_Aspect_States.RtsF_Control_Signal_Aspect_States_OPERATING_VOLTAGE
    End Sub

    ''' <summary>
    ''' Entry into CONTROLLING_SIGNAL_ASPECT writes the middle-level field. Its only caller,
    ''' RtsDefault_CONTROLLING_SIGNAL_ASPECT, chooses the leaf afterwards. The path given to
    ''' SimCore.EnterState joins the nesting levels with "::".
    ''' </summary>
    Private Sub RtsEnter_CONTROLLING_SIGNAL_ASPECT()
        If Not OperatedStates.Contains("68f0b219-cfb1-4970-abec-e6589a7adbbd|") Then
            OperatedStates = OperatedStates & "68f0b219-cfb1-4970-abec-e6589a7adbbd|"
        End If
        'no completion notifications
        RtsNotify(Me, NotifyEnum.Entering, "68f0b219-cfb1-4970-abec-e6589a7adbbd", 0, NullString) 'state class
        'IMPLEMENTATION
        SimCore.EnterState("68f0b219-cfb1-4970-abec-e6589a7adbbd", "OPERATING_VOLTAGE::CONTROLLING_SIGNAL_ASPECT")
        'IMPLEMENTATION
        RtsCurrent_OPERATING_VOLTAGE = RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States.RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_CONTROLLING_SIGNAL_ASPECT
    End Sub

    ''' <summary>
    ''' Reached from CONTROLLING_SIGNAL_ASPECT when ChgFlg4 fires. It replaces the aspect text but
    ''' leaves D8out_Set_Intentionally_Dark and Mem_Set_Aspect alone, so Mem_Set_Aspect still holds
    ''' the text of the leaf that was active before. The leaf level is already NotIn at this point,
    ''' because the preceding exit reset it.
    ''' </summary>
    Private Sub RtsEnter_SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE()
        If Not OperatedStates.Contains("34046f39-53b5-4f76-acd9-09b98809f8fb|") Then
            OperatedStates = OperatedStates & "34046f39-53b5-4f76-acd9-09b98809f8fb|"
        End If
        'no completion notifications
        RtsNotify(Me, NotifyEnum.Entering, "34046f39-53b5-4f76-acd9-09b98809f8fb", 0, NullString) 'state class
        'IMPLEMENTATION
        SimCore.EnterState("34046f39-53b5-4f76-acd9-09b98809f8fb", "OPERATING_VOLTAGE::SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE")
        'IMPLEMENTATION
        RtsCurrent_OPERATING_VOLTAGE = RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States.RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE
        'user code
        Me.D7out_Set_Signal_Aspect.SetValue("No Signal Aspect - luminosity failure")
        'end user code
    End Sub

    ''' <summary>
    ''' Entry into SIGNAL_ASPECT_2. It is reached on a rise of the request to "Signal Aspect 2" with
    ''' D5in_Fault_Lamps_Aspect_2 False, or on a request for "Signal Aspect 1" or a D4in rise while
    ''' D4in_Fault_Lamps_Aspect_1 is True and both D5in and D10in are False. The text written to
    ''' D7out_Set_Signal_Aspect and Mem_Set_Aspect is the same string that RunChangeEvents compares
    ''' d2in_Required_Signal_Aspect against.
    ''' </summary>
    Private Sub RtsEnter_SIGNAL_ASPECT_2()
        If Not OperatedStates.Contains("6454ff2a-6e62-4410-af56-cdf32a2e08ec|") Then
            OperatedStates = OperatedStates & "6454ff2a-6e62-4410-af56-cdf32a2e08ec|"
        End If
        'no completion notifications
        RtsNotify(Me, NotifyEnum.Entering, "6454ff2a-6e62-4410-af56-cdf32a2e08ec", 0, NullString) 'state class
        'IMPLEMENTATION
        SimCore.EnterState("6454ff2a-6e62-4410-af56-cdf32a2e08ec", "OPERATING_VOLTAGE::CONTROLLING_SIGNAL_ASPECT::SIGNAL_ASPECT_2")
        'IMPLEMENTATION
        RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2
        'user code
        Me.D7out_Set_Signal_Aspect.SetValue("Signal Aspect 2")
        ' The dark output copies the current dark request on entry. The internal dark transitions
        ' react only to a later rise of d3in or of its negation, and the newly entered state is
        ' blocked for the rest of the pass. Without this copy, a dark change that arrived in the
        ' same pass as the aspect change would never reach the output, because the next pass's
        ' baseline already holds it.
        Me.D8out_Set_Intentionally_Dark.SetValue(Me.d3in_Required_Intentionally_Dark.GetLatchedValue())
        'end user code
        Me.Mem_Set_Aspect = "Signal Aspect 2"
    End Sub

    ''' <summary>
    ''' Entry into MOST_RESTRICTIVE_ASPECT. It is the default leaf when
    ''' D6in_Fault_Lamps_Most_Restrict is False. It is also the target from the other leaves
    ''' whenever their guards require D6in False, and from NO_SIGNAL_ASPECT_LAMP_FAILURE when D6in
    ''' falls. It writes "Most Restrict Aspect", the same string compared against
    ''' d2in_Required_Signal_Aspect, and copies the dark request as the other lit aspects do.
    ''' </summary>
    Private Sub RtsEnter_MOST_RESTRICTIVE_ASPECT()
        If Not OperatedStates.Contains("aadf20dc-7a96-464a-8215-c83727b96113|") Then
            OperatedStates = OperatedStates & "aadf20dc-7a96-464a-8215-c83727b96113|"
        End If
        'no completion notifications
        RtsNotify(Me, NotifyEnum.Entering, "aadf20dc-7a96-464a-8215-c83727b96113", 0, NullString) 'state class
        'IMPLEMENTATION
        SimCore.EnterState("aadf20dc-7a96-464a-8215-c83727b96113", "OPERATING_VOLTAGE::CONTROLLING_SIGNAL_ASPECT::MOST_RESTRICTIVE_ASPECT")
        'IMPLEMENTATION
        RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_MOST_RESTRICTIVE_ASPECT
        'user code
        Me.D7out_Set_Signal_Aspect.SetValue("Most Restrict Aspect")
        Me.D8out_Set_Intentionally_Dark.SetValue(Me.d3in_Required_Intentionally_Dark.GetLatchedValue())
        'end user code
        Me.Mem_Set_Aspect = "Most Restrict Aspect"
    End Sub

    ''' <summary>
    ''' Entry into NO_SIGNAL_ASPECT_LAMP_FAILURE. It is the default leaf when
    ''' D6in_Fault_Lamps_Most_Restrict is True, and the target of the guards that require D6in True
    ''' or see it rise. Unlike the lit aspects, it does not touch D8out_Set_Intentionally_Dark, and
    ''' the state has no internal dark transitions, so the dark output keeps its last value while
    ''' the machine stays here.
    ''' </summary>
    Private Sub RtsEnter_NO_SIGNAL_ASPECT_LAMP_FAILURE()
        If Not OperatedStates.Contains("5a0ca427-377b-47ac-ae8e-797edae98da2|") Then
            OperatedStates = OperatedStates & "5a0ca427-377b-47ac-ae8e-797edae98da2|"
        End If
        'no completion notifications
        RtsNotify(Me, NotifyEnum.Entering, "5a0ca427-377b-47ac-ae8e-797edae98da2", 0, NullString) 'state class
        'IMPLEMENTATION
        SimCore.EnterState("5a0ca427-377b-47ac-ae8e-797edae98da2", "OPERATING_VOLTAGE::CONTROLLING_SIGNAL_ASPECT::NO_SIGNAL_ASPECT_LAMP_FAILURE")
        'IMPLEMENTATION
        RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT_LAMP_FAILURE
        'user code
        Me.D7out_Set_Signal_Aspect.SetValue("No Signal Aspect - lamp failure")
        'end user code
        Me.Mem_Set_Aspect = "No Signal Aspect - lamp failure"
    End Sub

    ''' <summary>
    ''' Entry into SIGNAL_ASPECT_1. It is reached only on a rise of the request to "Signal Aspect 1"
    ''' while D4in_Fault_Lamps_Aspect_1 is False, from any of the other three leaves. Its port
    ''' writes follow SIGNAL_ASPECT_2's, using its own text.
    ''' </summary>
    Private Sub RtsEnter_SIGNAL_ASPECT_1()
        If Not OperatedStates.Contains("3310d5d4-d50d-4084-8434-e044c7498742|") Then
            OperatedStates = OperatedStates & "3310d5d4-d50d-4084-8434-e044c7498742|"
        End If
        'no completion notifications
        RtsNotify(Me, NotifyEnum.Entering, "3310d5d4-d50d-4084-8434-e044c7498742", 0, NullString) 'state class
        'IMPLEMENTATION
        SimCore.EnterState("3310d5d4-d50d-4084-8434-e044c7498742", "OPERATING_VOLTAGE::CONTROLLING_SIGNAL_ASPECT::SIGNAL_ASPECT_1")
        'IMPLEMENTATION
        RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1
        'user code
        Me.D7out_Set_Signal_Aspect.SetValue("Signal Aspect 1")
        Me.D8out_Set_Intentionally_Dark.SetValue(Me.d3in_Required_Intentionally_Dark.GetLatchedValue())
        'end user code
        Me.Mem_Set_Aspect = "Signal Aspect 1"
    End Sub

    ''' <summary>
    ''' Leaves NATIONAL_ASPECT only if it is the active top-level state, so a call made while
    ''' elsewhere sends nothing. Like the leaf exits, it does not change the current-state field;
    ''' the caller's next entry does that.
    ''' </summary>
    Private Sub RtsExit_NATIONAL_ASPECT()
        If Me.RtsCurrent_F_Control_Signal_Aspect = RtsF_Control_Signal_Aspect_States.RtsF_Control_Signal_Aspect_States_NATIONAL_ASPECT Then
            RtsNotify(Me, NotifyEnum.Exiting, "4930cc08-8c24-4dab-b8f6-11f452cde596", 0, NullString) 'state class
            RtsExitSSOf_NATIONAL_ASPECT()
        End If
    End Sub

    ''' <summary>
    ''' The exit of OPERATING_VOLTAGE sends its own Exiting notification before its children's.
    ''' Traced from SIGNAL_ASPECT_1, the notifications come in this order: OPERATING_VOLTAGE, then
    ''' CONTROLLING_SIGNAL_ASPECT, then SIGNAL_ASPECT_1; after that the leaf field and then the
    ''' middle field become NotIn. The top-level field keeps OPERATING_VOLTAGE until the caller
    ''' enters NATIONAL_ASPECT or enters OPERATING_VOLTAGE again.
    ''' </summary>
    Private Sub RtsExit_OPERATING_VOLTAGE()
        If Me.RtsCurrent_F_Control_Signal_Aspect = RtsF_Control_Signal_Aspect_States.RtsF_Control_Signal_Aspect_States_OPERATING_VOLTAGE Then
            RtsNotify(Me, NotifyEnum.Exiting, "eea56ac8-9224-426d-aab8-a710cf649718", 0, NullString) 'state class
            RtsExitSSOf_OPERATING_VOLTAGE()
        End If
    End Sub

    ''' <summary>
    ''' Exit of the composite CONTROLLING_SIGNAL_ASPECT. RtsExitSSOf_CONTROLLING_SIGNAL_ASPECT then
    ''' leaves whichever leaf is active and sets the leaf level to NotIn. It is used both by the
    ''' ChgFlg4 transition and from inside the OPERATING_VOLTAGE exit.
    ''' </summary>
    Private Sub RtsExit_CONTROLLING_SIGNAL_ASPECT()
        If Me.RtsCurrent_OPERATING_VOLTAGE = RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States.RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_CONTROLLING_SIGNAL_ASPECT Then
            RtsNotify(Me, NotifyEnum.Exiting, "68f0b219-cfb1-4970-abec-e6589a7adbbd", 0, NullString) 'state class
            RtsExitSSOf_CONTROLLING_SIGNAL_ASPECT()
        End If
    End Sub

    ''' <summary>
    ''' Exit of the luminosity failure state, guarded by the middle-level field. The state has no
    ''' children, so only its id is recorded.
    ''' </summary>
    Private Sub RtsExit_SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE()
        If Me.RtsCurrent_OPERATING_VOLTAGE = RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States.RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE Then
            RtsNotify(Me, NotifyEnum.Exiting, "34046f39-53b5-4f76-acd9-09b98809f8fb", 0, NullString) 'state class
            RtsExitSSOf_SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE()
        End If
    End Sub

    ''' <summary>
    ''' The four aspect leaf exits share one shape: a guard on the leaf field, an Exiting
    ''' notification, then recording the id so that the state cannot react again in this pass.
    ''' </summary>
    Private Sub RtsExit_SIGNAL_ASPECT_2()
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2 Then
            RtsNotify(Me, NotifyEnum.Exiting, "6454ff2a-6e62-4410-af56-cdf32a2e08ec", 0, NullString) 'state class
            RtsExitSSOf_SIGNAL_ASPECT_2()
        End If
    End Sub

    Private Sub RtsExit_MOST_RESTRICTIVE_ASPECT()
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_MOST_RESTRICTIVE_ASPECT Then
            RtsNotify(Me, NotifyEnum.Exiting, "aadf20dc-7a96-464a-8215-c83727b96113", 0, NullString) 'state class
            RtsExitSSOf_MOST_RESTRICTIVE_ASPECT()
        End If
    End Sub

    Private Sub RtsExit_NO_SIGNAL_ASPECT_LAMP_FAILURE()
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT_LAMP_FAILURE Then
            RtsNotify(Me, NotifyEnum.Exiting, "5a0ca427-377b-47ac-ae8e-797edae98da2", 0, NullString) 'state class
            RtsExitSSOf_NO_SIGNAL_ASPECT_LAMP_FAILURE()
        End If
    End Sub

    Private Sub RtsExit_SIGNAL_ASPECT_1()
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1 Then
            RtsNotify(Me, NotifyEnum.Exiting, "3310d5d4-d50d-4084-8434-e044c7498742", 0, NullString) 'state class
            RtsExitSSOf_SIGNAL_ASPECT_1()
        End If
    End Sub

    ''' <summary>
    ''' Default entry into OPERATING_VOLTAGE, used by the ChgFlg1 and ChgFlg2 transitions. The first
    ''' id is reported as entered and left at once, with no field changing. Then OPERATING_VOLTAGE
    ''' is entered, a Completing notification is sent, and the CONTROLLING_SIGNAL_ASPECT default
    ''' finishes the descent to a leaf. Entering OPERATING_VOLTAGE therefore ends in
    ''' MOST_RESTRICTIVE_ASPECT or NO_SIGNAL_ASPECT_LAMP_FAILURE, never directly in SIGNAL_ASPECT_1
    ''' or SIGNAL_ASPECT_2.
    ''' </summary>
    Private Sub RtsDefault_OPERATING_VOLTAGE()
        RtsNotify(Me, NotifyEnum.Entering, "07d70957-5b5c-444c-a822-9c927b898563", 0, NullString)
        RtsNotify(Me, NotifyEnum.Exiting, "07d70957-5b5c-444c-a822-9c927b898563", 0, NullString)
        Me.RtsEnter_OPERATING_VOLTAGE()
        RtsNotify(Me, NotifyEnum.Completing, "df27c76d-bca5-45e2-8f85-5aab5f52856f", 0, NullString)
        RtsDefault_CONTROLLING_SIGNAL_ASPECT()
    End Sub

    ''' <summary>
    ''' Default entry into CONTROLLING_SIGNAL_ASPECT, used from RtsDefault_OPERATING_VOLTAGE and
    ''' when the luminosity failure clears on ChgFlg32. After entering the composite, it chooses the
    ''' leaf from the latched value of D6in_Fault_Lamps_Most_Restrict at that moment. No change flag
    ''' is involved, so the choice is made even when no edge occurred.
    ''' </summary>
    Private Sub RtsDefault_CONTROLLING_SIGNAL_ASPECT()
        RtsNotify(Me, NotifyEnum.Entering, "c5abe824-48f2-4130-a7c3-a71ae6864e40", 0, NullString)
        RtsNotify(Me, NotifyEnum.Exiting, "c5abe824-48f2-4130-a7c3-a71ae6864e40", 0, NullString)
        Me.RtsEnter_CONTROLLING_SIGNAL_ASPECT()
        ' Example: with D6in_Fault_Lamps_Most_Restrict False, the leaf is MOST_RESTRICTIVE_ASPECT,
        ' which writes "Most Restrict Aspect" and copies the dark request. With D6in True, the
        ' leaf is NO_SIGNAL_ASPECT_LAMP_FAILURE and the dark output stays unchanged. Both branches
        ' send the same first Completing id and differ in the second.
        If Not Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue() Then
            RtsNotify(Me, NotifyEnum.Completing, "5d3cdca4-b647-4304-9c59-c9f4ccefe5d6", 0, NullString)
            RtsNotify(Me, NotifyEnum.Completing, "adcdeaa1-9323-4736-8ba8-b6a5b0307c27", 0, NullString)
            Me.RtsEnter_MOST_RESTRICTIVE_ASPECT()
        Else
            RtsNotify(Me, NotifyEnum.Completing, "5d3cdca4-b647-4304-9c59-c9f4ccefe5d6", 0, NullString)
            RtsNotify(Me, NotifyEnum.Completing, "8c53e1aa-a1c0-4cdb-96b4-fa09e2b2181f", 0, NullString)
            Me.RtsEnter_NO_SIGNAL_ASPECT_LAMP_FAILURE()
        End If
    End Sub

    ''' <summary>
    ''' One run-to-completion step. It tests the transitions in a fixed order, innermost level
    ''' first, takes at most one, and returns with RetValue True as soon as one fires. A check needs
    ''' its source state active and, through SenseTrigger, change events active, the source not yet
    ''' in OperatedStates and its ChgFlg set, plus any guard on the latched inputs. RetValue is
    ''' False only when the top level is NATIONAL_ASPECT or OPERATING_VOLTAGE and nothing fired.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim ThisState As String = Nothing
        ' Internal dark transitions of SIGNAL_ASPECT_1: a rise of Not d3in sets the dark output
        ' False. No state is left or entered, so no id is recorded in OperatedStates, and the flag
        ' is cleared by hand instead. Otherwise each later call in the same pass would fire this
        ' check first, and no other transition from this state could be reached.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1 Then
            ThisState = "3310d5d4-d50d-4084-8434-e044c7498742"
            If SenseTrigger(ChgFlg23, ChangeEventsActive, ThisState) Then
                RtsNotify(Me, NotifyEnum.Completing, "25f23d8e-cbaf-4052-b99b-1643cc84f13e", 0, NullString)
                Me.D8out_Set_Intentionally_Dark.SetValue(False)
                ChgFlg23 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' A rise of d3in sets the dark output True. ChgFlg22 and ChgFlg23 track opposite edges of
        ' the same input, so one pass can carry at most one of them.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1 Then
            ThisState = "3310d5d4-d50d-4084-8434-e044c7498742"
            If SenseTrigger(ChgFlg22, ChangeEventsActive, ThisState) Then
                RtsNotify(Me, NotifyEnum.Completing, "8e30dce5-f76d-44eb-b555-52f6a07457c1", 0, NullString)
                Me.D8out_Set_Intentionally_Dark.SetValue(True)
                ChgFlg22 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' The same pair of internal dark transitions for MOST_RESTRICTIVE_ASPECT, on ChgFlg13 and
        ' ChgFlg12. They are tested before the external checks, so in a pass where both the dark
        ' request and the aspect request change, the dark output is set first and a later call
        ' takes the aspect transition. That later transition is still reachable because internal
        ' transitions leave OperatedStates alone.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_MOST_RESTRICTIVE_ASPECT Then
            ThisState = "aadf20dc-7a96-464a-8215-c83727b96113"
            If SenseTrigger(ChgFlg13, ChangeEventsActive, ThisState) Then
                RtsNotify(Me, NotifyEnum.Completing, "259d93c2-a578-474a-a39f-e11b4c0edc4b", 0, NullString)
                Me.D8out_Set_Intentionally_Dark.SetValue(False)
                ChgFlg13 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_MOST_RESTRICTIVE_ASPECT Then
            ThisState = "aadf20dc-7a96-464a-8215-c83727b96113"
            If SenseTrigger(ChgFlg12, ChangeEventsActive, ThisState) Then
                RtsNotify(Me, NotifyEnum.Completing, "d0b3202a-8845-48fd-9a02-6b9811f32950", 0, NullString)
                Me.D8out_Set_Intentionally_Dark.SetValue(True)
                ChgFlg12 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' Internal dark transitions of SIGNAL_ASPECT_2 on ChgFlg6 and ChgFlg5, with the same rule
        ' of clearing the flag by hand.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2 Then
            ThisState = "6454ff2a-6e62-4410-af56-cdf32a2e08ec"
            If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) Then
                RtsNotify(Me, NotifyEnum.Completing, "f692c895-1f54-4e26-bc8b-0ef0243b15cf", 0, NullString)
                Me.D8out_Set_Intentionally_Dark.SetValue(False)
                ChgFlg6 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2 Then
            ThisState = "6454ff2a-6e62-4410-af56-cdf32a2e08ec"
            If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then
                RtsNotify(Me, NotifyEnum.Completing, "97b5c9f7-f9c0-452e-b0dd-4411a060cb8b", 0, NullString)
                Me.D8out_Set_Intentionally_Dark.SetValue(True)
                ChgFlg5 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' ChgFlg7 and ChgFlg8 share one expression, a rise of (request = "Most Restrict Aspect" Or
        ' D5in_Fault_Lamps_Aspect_2). The guard on D6in_Fault_Lamps_Most_Restrict picks the
        ' target: True leads to NO_SIGNAL_ASPECT_LAMP_FAILURE and False to
        ' MOST_RESTRICTIVE_ASPECT. For any given D6in value exactly one of the two guards holds,
        ' so their order does not decide the outcome.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2 Then
            ThisState = "6454ff2a-6e62-4410-af56-cdf32a2e08ec"
            If Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue() And SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_2()
                RtsNotify(Me, NotifyEnum.Completing, "db4f021d-8772-4528-893b-1440bc8e6f87", 0, NullString)
                Me.RtsEnter_NO_SIGNAL_ASPECT_LAMP_FAILURE()
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2 Then
            ThisState = "6454ff2a-6e62-4410-af56-cdf32a2e08ec"
            ' In Visual Basic, Not binds tighter than And, so Not here negates only the D6in value
            ' and the SenseTrigger call stays an ordinary And operand. And on Boolean values does
            ' not short-circuit, so SenseTrigger is evaluated even when the guard is False; it
            ' only reads fields, so this has no effect.
            If Not Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue() And SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_2()
                RtsNotify(Me, NotifyEnum.Completing, "0d903818-2428-4be3-9ed4-add4fdd73b76", 0, NullString)
                Me.RtsEnter_MOST_RESTRICTIVE_ASPECT()
                RetValue = True
                Exit Sub
            End If
        End If
        ' On a rise of the request to "Signal Aspect 1", SIGNAL_ASPECT_2 has three checks. With
        ' D4in_Fault_Lamps_Aspect_1 False, it goes to SIGNAL_ASPECT_1. With D4in True and (D5in Or
        ' D10in) True, D6in picks NO_SIGNAL_ASPECT_LAMP_FAILURE or MOST_RESTRICTIVE_ASPECT. Worked
        ' case with D4in True, D5in False and D10in False: none of ChgFlg9, ChgFlg10 or ChgFlg11
        ' matches, so the state stays SIGNAL_ASPECT_2.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2 Then
            ThisState = "6454ff2a-6e62-4410-af56-cdf32a2e08ec"
            If Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue() And Not Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue() And (Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue() Or Me.D10in_Con_Downgrade_Most_Restrict.GetLatchedValue()) And SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_2()
                RtsNotify(Me, NotifyEnum.Completing, "a925e8d5-d80a-405d-a5c4-2de2a7e095f5", 0, NullString)
                Me.RtsEnter_MOST_RESTRICTIVE_ASPECT()
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2 Then
            ThisState = "6454ff2a-6e62-4410-af56-cdf32a2e08ec"
            If Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue() And Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue() And (Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue() Or Me.D10in_Con_Downgrade_Most_Restrict.GetLatchedValue()) And SenseTrigger(ChgFlg10, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_2()
                RtsNotify(Me, NotifyEnum.Completing, "0c250070-4c9a-4d9d-80d0-ace505639d42", 0, NullString)
                Me.RtsEnter_NO_SIGNAL_ASPECT_LAMP_FAILURE()
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2 Then
            ThisState = "6454ff2a-6e62-4410-af56-cdf32a2e08ec"
            If Not Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue() And SenseTrigger(ChgFlg11, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_2()
                RtsNotify(Me, NotifyEnum.Completing, "f02b2392-d62e-4a24-b041-ea5da47533d0", 0, NullString)
                Me.RtsEnter_SIGNAL_ASPECT_1()
                RetValue = True
                Exit Sub
            End If
        End If
        ' MOST_RESTRICTIVE_ASPECT leaves on a request rise. "Signal Aspect 1" with D4in False goes
        ' to SIGNAL_ASPECT_1 through ChgFlg14. "Signal Aspect 2" with D5in False goes to
        ' SIGNAL_ASPECT_2 through ChgFlg15. "Signal Aspect 1" with D4in True but D5in and D10in
        ' both False also goes to SIGNAL_ASPECT_2, through ChgFlg16. ChgFlg14 and ChgFlg16 share
        ' their expression and have exclusive guards on D4in.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_MOST_RESTRICTIVE_ASPECT Then
            ThisState = "aadf20dc-7a96-464a-8215-c83727b96113"
            If Not Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue() And SenseTrigger(ChgFlg14, ChangeEventsActive, ThisState) Then
                RtsExit_MOST_RESTRICTIVE_ASPECT()
                RtsNotify(Me, NotifyEnum.Completing, "a3c24547-e472-44a8-83e5-72eda2ae7ce5", 0, NullString)
                Me.RtsEnter_SIGNAL_ASPECT_1()
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_MOST_RESTRICTIVE_ASPECT Then
            ThisState = "aadf20dc-7a96-464a-8215-c83727b96113"
            If Not Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue() And SenseTrigger(ChgFlg15, ChangeEventsActive, ThisState) Then
                RtsExit_MOST_RESTRICTIVE_ASPECT()
                RtsNotify(Me, NotifyEnum.Completing, "ac78352c-6cf5-4a30-a058-a812ae87cf72", 0, NullString)
                Me.RtsEnter_SIGNAL_ASPECT_2()
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_MOST_RESTRICTIVE_ASPECT Then
            ThisState = "aadf20dc-7a96-464a-8215-c83727b96113"
            If Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue() And Not Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue() And Not Me.D10in_Con_Downgrade_Most_Restrict.GetLatchedValue() And SenseTrigger(ChgFlg16, ChangeEventsActive, ThisState) Then
                RtsExit_MOST_RESTRICTIVE_ASPECT()
                RtsNotify(Me, NotifyEnum.Completing, "342e023a-3c93-48e6-afe4-72608d02a5d4", 0, NullString)
                Me.RtsEnter_SIGNAL_ASPECT_2()
                RetValue = True
                Exit Sub
            End If
        End If
        ' ChgFlg17 has no guard: any rise of D6in_Fault_Lamps_Most_Restrict moves
        ' MOST_RESTRICTIVE_ASPECT to NO_SIGNAL_ASPECT_LAMP_FAILURE, once the request-driven checks
        ' above have had their turn in this call.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_MOST_RESTRICTIVE_ASPECT Then
            ThisState = "aadf20dc-7a96-464a-8215-c83727b96113"
            If SenseTrigger(ChgFlg17, ChangeEventsActive, ThisState) Then
                RtsExit_MOST_RESTRICTIVE_ASPECT()
                RtsNotify(Me, NotifyEnum.Completing, "72dd2ac3-60fc-4ece-8bdd-d81772642044", 0, NullString)
                Me.RtsEnter_NO_SIGNAL_ASPECT_LAMP_FAILURE()
                RetValue = True
                Exit Sub
            End If
        End If
        ' NO_SIGNAL_ASPECT_LAMP_FAILURE leaves on the same three request rules as
        ' MOST_RESTRICTIVE_ASPECT, through ChgFlg18, ChgFlg19 and ChgFlg20, with the same guards
        ' and targets.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT_LAMP_FAILURE Then
            ThisState = "5a0ca427-377b-47ac-ae8e-797edae98da2"
            If Not Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue() And SenseTrigger(ChgFlg18, ChangeEventsActive, ThisState) Then
                RtsExit_NO_SIGNAL_ASPECT_LAMP_FAILURE()
                RtsNotify(Me, NotifyEnum.Completing, "8187e788-a18c-4712-b1d4-dff3ba4fe575", 0, NullString)
                Me.RtsEnter_SIGNAL_ASPECT_1()
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT_LAMP_FAILURE Then
            ThisState = "5a0ca427-377b-47ac-ae8e-797edae98da2"
            If Not Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue() And SenseTrigger(ChgFlg19, ChangeEventsActive, ThisState) Then
                RtsExit_NO_SIGNAL_ASPECT_LAMP_FAILURE()
                RtsNotify(Me, NotifyEnum.Completing, "8795b315-7846-4dbd-8750-b8b6dd774110", 0, NullString)
                Me.RtsEnter_SIGNAL_ASPECT_2()
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT_LAMP_FAILURE Then
            ThisState = "5a0ca427-377b-47ac-ae8e-797edae98da2"
            If Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue() And Not Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue() And Not Me.D10in_Con_Downgrade_Most_Restrict.GetLatchedValue() And SenseTrigger(ChgFlg20, ChangeEventsActive, ThisState) Then
                RtsExit_NO_SIGNAL_ASPECT_LAMP_FAILURE()
                RtsNotify(Me, NotifyEnum.Completing, "112f3090-3707-459b-8a95-cd3fff1bd533", 0, NullString)
                Me.RtsEnter_SIGNAL_ASPECT_2()
                RetValue = True
                Exit Sub
            End If
        End If
        ' ChgFlg21 is the opposite edge of ChgFlg17: a rise of Not D6in, meaning the input fell,
        ' returns the machine to MOST_RESTRICTIVE_ASPECT. Because the two expressions are
        ' negations of each other, one pass can carry at most one of them.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT_LAMP_FAILURE Then
            ThisState = "5a0ca427-377b-47ac-ae8e-797edae98da2"
            If SenseTrigger(ChgFlg21, ChangeEventsActive, ThisState) Then
                RtsExit_NO_SIGNAL_ASPECT_LAMP_FAILURE()
                RtsNotify(Me, NotifyEnum.Completing, "221551b0-a9ac-408e-b129-48f27acaf5e4", 0, NullString)
                Me.RtsEnter_MOST_RESTRICTIVE_ASPECT()
                RetValue = True
                Exit Sub
            End If
        End If
        ' SIGNAL_ASPECT_1 on a rise of the request to "Most Restrict Aspect": D6in picks the
        ' target, True to NO_SIGNAL_ASPECT_LAMP_FAILURE through ChgFlg24, and False to
        ' MOST_RESTRICTIVE_ASPECT through ChgFlg25.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1 Then
            ThisState = "3310d5d4-d50d-4084-8434-e044c7498742"
            If Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue() And SenseTrigger(ChgFlg24, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_1()
                RtsNotify(Me, NotifyEnum.Completing, "36621a38-7ace-42d8-b2cb-719356887d5b", 0, NullString)
                Me.RtsEnter_NO_SIGNAL_ASPECT_LAMP_FAILURE()
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1 Then
            ThisState = "3310d5d4-d50d-4084-8434-e044c7498742"
            If Not Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue() And SenseTrigger(ChgFlg25, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_1()
                RtsNotify(Me, NotifyEnum.Completing, "57317e47-f4cd-48c2-bcfc-066021a32cad", 0, NullString)
                Me.RtsEnter_MOST_RESTRICTIVE_ASPECT()
                RetValue = True
                Exit Sub
            End If
        End If
        ' On a rise of the request to "Signal Aspect 2", the guards of ChgFlg26, ChgFlg27 and
        ' ChgFlg28 cover every input combination exactly once. Example: D5in True and D6in True
        ' take ChgFlg26 to NO_SIGNAL_ASPECT_LAMP_FAILURE; D5in True and D6in False take ChgFlg27
        ' to MOST_RESTRICTIVE_ASPECT; D5in False takes ChgFlg28 to SIGNAL_ASPECT_2 whatever D6in
        ' is.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1 Then
            ThisState = "3310d5d4-d50d-4084-8434-e044c7498742"
            If Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue() And Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue() And SenseTrigger(ChgFlg26, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_1()
                RtsNotify(Me, NotifyEnum.Completing, "9189d7bd-edee-4d7b-8bdf-d246826c2632", 0, NullString)
                Me.RtsEnter_NO_SIGNAL_ASPECT_LAMP_FAILURE()
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1 Then
            ThisState = "3310d5d4-d50d-4084-8434-e044c7498742"
            If Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue() And Not Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue() And SenseTrigger(ChgFlg27, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_1()
                RtsNotify(Me, NotifyEnum.Completing, "7970ff51-b752-4d8d-a93a-15c32c8375a3", 0, NullString)
                Me.RtsEnter_MOST_RESTRICTIVE_ASPECT()
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1 Then
            ThisState = "3310d5d4-d50d-4084-8434-e044c7498742"
            If Not Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue() And SenseTrigger(ChgFlg28, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_1()
                RtsNotify(Me, NotifyEnum.Completing, "17b60812-ea4c-4904-94d3-0cdc75f0f559", 0, NullString)
                Me.RtsEnter_SIGNAL_ASPECT_2()
                RetValue = True
                Exit Sub
            End If
        End If
        ' A rise of D4in_Fault_Lamps_Aspect_1 while in SIGNAL_ASPECT_1 is split three ways by the
        ' guards of ChgFlg29, ChgFlg30 and ChgFlg31, which cover every case exactly once. Example:
        ' D5in False, D10in True and D6in False give MOST_RESTRICTIVE_ASPECT through ChgFlg29. The
        ' same inputs with D6in True give NO_SIGNAL_ASPECT_LAMP_FAILURE through ChgFlg30. D5in and
        ' D10in both False give SIGNAL_ASPECT_2 through ChgFlg31.
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1 Then
            ThisState = "3310d5d4-d50d-4084-8434-e044c7498742"
            If Not Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue() And (Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue() Or Me.D10in_Con_Downgrade_Most_Restrict.GetLatchedValue()) And SenseTrigger(ChgFlg29, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_1()
                RtsNotify(Me, NotifyEnum.Completing, "f5cb1440-01c1-4386-8ec4-886db2cde97d", 0, NullString)
                Me.RtsEnter_MOST_RESTRICTIVE_ASPECT()
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1 Then
            ThisState = "3310d5d4-d50d-4084-8434-e044c7498742"
            If Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue() And (Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue() Or Me.D10in_Con_Downgrade_Most_Restrict.GetLatchedValue()) And SenseTrigger(ChgFlg30, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_1()
                RtsNotify(Me, NotifyEnum.Completing, "22e363a5-041d-426d-8451-322720db606a", 0, NullString)
                Me.RtsEnter_NO_SIGNAL_ASPECT_LAMP_FAILURE()
                RetValue = True
                Exit Sub
            End If
        End If
        If Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1 Then
            ThisState = "3310d5d4-d50d-4084-8434-e044c7498742"
            If Not Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue() And Not Me.D10in_Con_Downgrade_Most_Restrict.GetLatchedValue() And SenseTrigger(ChgFlg31, ChangeEventsActive, ThisState) Then
                RtsExit_SIGNAL_ASPECT_1()
                RtsNotify(Me, NotifyEnum.Completing, "122fa383-3950-4a2f-8c42-7ca032073f0c", 0, NullString)
                Me.RtsEnter_SIGNAL_ASPECT_2()
                RetValue = True
                Exit Sub
            End If
        End If
        ' The middle-level checks run only when no leaf check fired in this call. ChgFlg4, which
        ' rises when the luminosity input becomes "Undefined", leaves CONTROLLING_SIGNAL_ASPECT
        ' together with its active leaf and enters the luminosity failure state. Leaf transitions
        ' do not record the CONTROLLING_SIGNAL_ASPECT id, so this check still works later in a
        ' pass where a leaf has already moved.
        If Me.RtsCurrent_OPERATING_VOLTAGE = RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States.RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_CONTROLLING_SIGNAL_ASPECT Then
            ThisState = "68f0b219-cfb1-4970-abec-e6589a7adbbd"
            If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then
                RtsExit_CONTROLLING_SIGNAL_ASPECT()
                RtsNotify(Me, NotifyEnum.Completing, "f2d881a5-ca9f-4ae0-a227-7d7df5e28c3e", 0, NullString)
                Me.RtsEnter_SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE()
                RetValue = True
                Exit Sub
            End If
        End If
        ' ChgFlg32 fires when the luminosity input leaves "Undefined". The machine returns through
        ' RtsDefault_CONTROLLING_SIGNAL_ASPECT, so the leaf is chosen afresh from D6in rather than
        ' restored from the leaf that was active before the failure.
        If Me.RtsCurrent_OPERATING_VOLTAGE = RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States.RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE Then
            ThisState = "34046f39-53b5-4f76-acd9-09b98809f8fb"
            If SenseTrigger(ChgFlg32, ChangeEventsActive, ThisState) Then
                RtsExit_SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE()
                RtsNotify(Me, NotifyEnum.Completing, "b152a427-1cce-4076-abb8-88eb9ae87554", 0, NullString)
                RtsDefault_CONTROLLING_SIGNAL_ASPECT()
                RetValue = True
                Exit Sub
            End If
        End If
        ' Start transition. After SMGInitialize, the top level stays NotIn until this branch runs,
        ' and the branch needs no trigger, so it is the only one that can fire while
        ' ChangeEventsActive is False. It reports the initial id as entered and left, then enters
        ' NATIONAL_ASPECT.
        If Me.RtsCurrent_F_Control_Signal_Aspect = RtsF_Control_Signal_Aspect_States.RtsF_Control_Signal_Aspect_States_NotIn_F_Control_Signal_Aspect Then
            ThisState = "0ab99ed7-6641-44fa-87ae-67768c1c5a2b"
            RtsNotify(Me, NotifyEnum.Entering, "0ab99ed7-6641-44fa-87ae-67768c1c5a2b", 0, NullString)
            RtsNotify(Me, NotifyEnum.Exiting, "0ab99ed7-6641-44fa-87ae-67768c1c5a2b", 0, NullString)
            RtsNotify(Me, NotifyEnum.Completing, "b42fa271-362c-4b16-8259-bb4daa23bbea", 0, NullString)
            Me.RtsEnter_NATIONAL_ASPECT()
            RetValue = True
        Else
            ' ChgFlg1 rises when d51in_EST_EfeS_State becomes "BOOTING", and it takes
            ' NATIONAL_ASPECT into OPERATING_VOLTAGE by the default path. The same value also
            ' makes the ChgFlg2 expression rise. But OPERATING_VOLTAGE has just been entered and
            ' recorded, so SenseTrigger refuses the re-entry check below for the rest of that
            ' pass.
            If Me.RtsCurrent_F_Control_Signal_Aspect = RtsF_Control_Signal_Aspect_States.RtsF_Control_Signal_Aspect_States_NATIONAL_ASPECT Then
                ThisState = "4930cc08-8c24-4dab-b8f6-11f452cde596"
                If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then
                    RtsExit_NATIONAL_ASPECT()
                    RtsNotify(Me, NotifyEnum.Completing, "94279479-b51e-4948-b586-31568473c81a", 0, NullString)
                    RtsDefault_OPERATING_VOLTAGE()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' ChgFlg2 rises when the input becomes "BOOTING" or "INITIALISING". It leaves
            ' OPERATING_VOLTAGE and enters it again through the default path, so aspect control
            ' restarts from MOST_RESTRICTIVE_ASPECT or NO_SIGNAL_ASPECT_LAMP_FAILURE. The
            ' expression rises only when neither value was present before, so a change from
            ' "BOOTING" to "INITIALISING" keeps it True and fires nothing.
            If Me.RtsCurrent_F_Control_Signal_Aspect = RtsF_Control_Signal_Aspect_States.RtsF_Control_Signal_Aspect_States_OPERATING_VOLTAGE Then
                ThisState = "eea56ac8-9224-426d-aab8-a710cf649718"
                If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then
                    RtsExit_OPERATING_VOLTAGE()
                    RtsNotify(Me, NotifyEnum.Completing, "ff103cf0-f210-4155-a8b8-6c4f86cc6ab2", 0, NullString)
                    ' Mem_Set_Aspect is emptied between the exit and the re-entry; the default
                    ' entry then stores the new leaf's text.
                    Me.Mem_Set_Aspect = ""
                    RtsDefault_OPERATING_VOLTAGE()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' ChgFlg3 rises when the input becomes "NO_OPERATING_VOLTAGE" or "FALLBACK_MODE". It
            ' leaves OPERATING_VOLTAGE with all its nested states and shows the national aspect.
            ' The ChgFlg2 and ChgFlg3 expressions test disjoint values of the same input, so one
            ' pass cannot carry both.
            If Me.RtsCurrent_F_Control_Signal_Aspect = RtsF_Control_Signal_Aspect_States.RtsF_Control_Signal_Aspect_States_OPERATING_VOLTAGE Then
                ThisState = "eea56ac8-9224-426d-aab8-a710cf649718"
                If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then
                    RtsExit_OPERATING_VOLTAGE()
                    RtsNotify(Me, NotifyEnum.Completing, "49e1b646-3e0c-4a4d-832e-d4be2d8b7ded", 0, NullString)
                    Me.RtsEnter_NATIONAL_ASPECT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' One-time setup. It gives SimCore the model id, links the core services, and registers the
    ''' three shared handlers as delegates together with the class id. It then resets the state
    ''' fields while holding RtsBusy. It enters no state; the first SMQueueStep does that.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize() 'needed, links this DQ device to core services  
        CurrentTime = New Time
        RtsNotifySynchronous(Me, NotifyEnum.StartProcedural, "d190bf33-2e09-4bf8-aa6c-fbc431e77d42", 0, NullString, New DInjectEvent(AddressOf F_Control_Signal_Aspect.RtsInjectEvent), New DGetAttribute(AddressOf F_Control_Signal_Aspect.RtsGetAttributeValue), New DSetAttribute(AddressOf F_Control_Signal_Aspect.RtsSetAttributeValue))
        RtsCreateSemaphore(RtsBusy)
        RtsLock(RtsBusy)
        ' All three levels start at NotIn. An enum field defaults to its first member, which is a
        ' real state at every level. Without these writes, RtsRunToCompletion would treat a fresh
        ' instance as already being in NATIONAL_ASPECT and would never take the start transition.
        RtsCurrent_F_Control_Signal_Aspect = RtsF_Control_Signal_Aspect_States.RtsF_Control_Signal_Aspect_States_NotIn_F_Control_Signal_Aspect
        RtsCurrent_OPERATING_VOLTAGE = RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States.RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_NotIn_OPERATING_VOLTAGE
        RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_NotIn_CONTROLLING_SIGNAL_ASPECT
        RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' Calls RtsUnregister with the instance and changes nothing else: state fields, flags and
    ''' ports keep their values.
    ''' </summary>
    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub
    ''' <summary>
    ''' Exit bookkeeping for NATIONAL_ASPECT: it records the id in OperatedStates, since the state
    ''' has no substates to leave. The other leaf RtsExitSSOf methods below do the same for their
    ''' own ids.
    ''' </summary>
    Private Sub RtsExitSSOf_NATIONAL_ASPECT()
        If Not OperatedStates.Contains("4930cc08-8c24-4dab-b8f6-11f452cde596|") Then
            OperatedStates = OperatedStates & "4930cc08-8c24-4dab-b8f6-11f452cde596|"
        End If
    End Sub

    ''' <summary>
    ''' Leaves whichever child of OPERATING_VOLTAGE is active, then marks the middle level NotIn. If
    ''' the middle field is already NotIn, no Case matches and only the reset runs.
    ''' </summary>
    Private Sub RtsExitSSOf_OPERATING_VOLTAGE()
        If Not OperatedStates.Contains("eea56ac8-9224-426d-aab8-a710cf649718|") Then
            OperatedStates = OperatedStates & "eea56ac8-9224-426d-aab8-a710cf649718|"
        End If
        Select Case Me.RtsCurrent_OPERATING_VOLTAGE
            Case RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States.RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_CONTROLLING_SIGNAL_ASPECT
                RtsExit_CONTROLLING_SIGNAL_ASPECT()
            Case RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States.RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE
                RtsExit_SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE()
        End Select
        Me.RtsCurrent_OPERATING_VOLTAGE = RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States.RtsF_Control_Signal_AspectOPERATING_VOLTAGE_States_NotIn_OPERATING_VOLTAGE
    End Sub

    ''' <summary>
    ''' The same pattern one level down. It exits the active aspect leaf, so the leaf's Exiting
    ''' notification follows the composite's, then marks the leaf level NotIn. That stops every leaf
    ''' check in RtsRunToCompletion from matching while the composite is inactive.
    ''' </summary>
    Private Sub RtsExitSSOf_CONTROLLING_SIGNAL_ASPECT()
        If Not OperatedStates.Contains("68f0b219-cfb1-4970-abec-e6589a7adbbd|") Then
            OperatedStates = OperatedStates & "68f0b219-cfb1-4970-abec-e6589a7adbbd|"
        End If
        Select Case Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT
            Case RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_2
                RtsExit_SIGNAL_ASPECT_2()
            Case RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_MOST_RESTRICTIVE_ASPECT
                RtsExit_MOST_RESTRICTIVE_ASPECT()
            Case RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_NO_SIGNAL_ASPECT_LAMP_FAILURE
                RtsExit_NO_SIGNAL_ASPECT_LAMP_FAILURE()
            Case RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_SIGNAL_ASPECT_1
                RtsExit_SIGNAL_ASPECT_1()
        End Select
        Me.RtsCurrent_CONTROLLING_SIGNAL_ASPECT = RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States.RtsF_Control_Signal_AspectCONTROLLING_SIGNAL_ASPECT_States_NotIn_CONTROLLING_SIGNAL_ASPECT
    End Sub

    Private Sub RtsExitSSOf_SET_NO_SIGNAL_ASPECT_LUMINOSITY_FAILURE()
        If Not OperatedStates.Contains("34046f39-53b5-4f76-acd9-09b98809f8fb|") Then
            OperatedStates = OperatedStates & "34046f39-53b5-4f76-acd9-09b98809f8fb|"
        End If
    End Sub

    Private Sub RtsExitSSOf_SIGNAL_ASPECT_2()
        If Not OperatedStates.Contains("6454ff2a-6e62-4410-af56-cdf32a2e08ec|") Then
            OperatedStates = OperatedStates & "6454ff2a-6e62-4410-af56-cdf32a2e08ec|"
        End If
    End Sub

    Private Sub RtsExitSSOf_MOST_RESTRICTIVE_ASPECT()
        If Not OperatedStates.Contains("aadf20dc-7a96-464a-8215-c83727b96113|") Then
            OperatedStates = OperatedStates & "aadf20dc-7a96-464a-8215-c83727b96113|"
        End If
    End Sub

    Private Sub RtsExitSSOf_NO_SIGNAL_ASPECT_LAMP_FAILURE()
        If Not OperatedStates.Contains("5a0ca427-377b-47ac-ae8e-797edae98da2|") Then
            OperatedStates = OperatedStates & "5a0ca427-377b-47ac-ae8e-797edae98da2|"
        End If
    End Sub

    Private Sub RtsExitSSOf_SIGNAL_ASPECT_1()
        If Not OperatedStates.Contains("3310d5d4-d50d-4084-8434-e044c7498742|") Then
            OperatedStates = OperatedStates & "3310d5d4-d50d-4084-8434-e044c7498742|"
        End If
    End Sub

    ''' <summary>
    ''' Time step of the machine: stores the new time and returns a fixed TTL of 10000.0 converted
    ''' to Duration on every call. No state affects it.
    ''' </summary>
    Public Sub SMStep(NewCurrentTime As Time, ByRef TTL As Duration)
        Dim Duration1 As Duration = CType(10000.0, Duration)
        CurrentTime = NewCurrentTime
        TTL = Duration1
    End Sub

    ''' <summary>
    ''' Set once the start loop in SMQueueStep has run, so that loop happens on the first call only.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Sender of the message being dispatched, written by
    ''' F_Control_Signal_AspectSMQueue.DispatchOne.
    ''' </summary>
    Protected Sender As Object

    ''' <summary>
    ''' Per-step entry point. Within each call the order is: the start loop (first call only), then
    ''' queued messages, then SMStep for the time, then RunChangeEvents, which reads the inputs and
    ''' moves the machine. State transitions therefore run after the queue and the time have been
    ''' updated for the step.
    ''' </summary>
    Public Sub SMQueueStep(CurrentTime As Time, ByRef TTL As Duration)
        If Not SMStarted Then
            Dim RTCFlag As Boolean = True
            ' Start loop, run with ChangeEventsActive left False so that no change trigger can
            ' fire. Trace after SMGInitialize: the first call takes the start transition into
            ' NATIONAL_ASPECT and returns True. The second call finds NATIONAL_ASPECT with no
            ' accepted trigger and returns False, which ends the loop after two calls. SMStarted
            ' is set after the loop, on the same line.
            Do While RTCFlag : Me.RtsRunToCompletion(RTCFlag) : Loop : SMStarted = True
        End If
        Me.GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub
    ''' <summary>
    ''' Change-event pass, the only place where change triggers are raised. It evaluates 32 boolean
    ''' expressions over the latched inputs, turns rising edges into ChgFlg flags, runs
    ''' RtsRunToCompletion 32 times with change events active, and stores the values as the next
    ''' baseline. It then loops while DecrementInPorts reports True, firing single triggers that
    ''' rose between a masked and an unmasked read of the ports. Every flag is False when it
    ''' returns.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RTCFlag As Boolean = False
        ' Several flags share one expression; for example, ChgFlg26, ChgFlg27 and ChgFlg28 all
        ' test request = "Signal Aspect 2". Each still has its own flag and baseline, because each
        ' drives a different guarded check in RtsRunToCompletion. Editing one of these expressions
        ' does not change its siblings.
        Dim ExprValue28 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
        ChgFlg28 = Me.EvalTrigger(ExprValue28, ChgFlgLast28)
        Dim ExprValue26 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
        ChgFlg26 = Me.EvalTrigger(ExprValue26, ChgFlgLast26)
        Dim ExprValue27 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
        ChgFlg27 = Me.EvalTrigger(ExprValue27, ChgFlgLast27)
        Dim ExprValue21 As Boolean = Not Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue()
        ChgFlg21 = Me.EvalTrigger(ExprValue21, ChgFlgLast21)
        Dim ExprValue13 As Boolean = Not Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
        ChgFlg13 = Me.EvalTrigger(ExprValue13, ChgFlgLast13)
        Dim ExprValue23 As Boolean = Not Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
        ChgFlg23 = Me.EvalTrigger(ExprValue23, ChgFlgLast23)
        Dim ExprValue14 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
        ChgFlg14 = Me.EvalTrigger(ExprValue14, ChgFlgLast14)
        Dim ExprValue7 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Most Restrict Aspect" Or Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue()
        ChgFlg7 = Me.EvalTrigger(ExprValue7, ChgFlgLast7)
        ' Both comparisons read the same input, so the expression rises when d51in_EST_EfeS_State
        ' moves from any other value to "NO_OPERATING_VOLTAGE" or "FALLBACK_MODE". Moving between
        ' these two values keeps it True and raises nothing.
        Dim ExprValue3 As Boolean = Me.d51in_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE" Or Me.d51in_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
        ChgFlg3 = Me.EvalTrigger(ExprValue3, ChgFlgLast3)
        Dim ExprValue20 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
        ChgFlg20 = Me.EvalTrigger(ExprValue20, ChgFlgLast20)
        Dim ExprValue19 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
        ChgFlg19 = Me.EvalTrigger(ExprValue19, ChgFlgLast19)
        Dim ExprValue25 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Most Restrict Aspect"
        ChgFlg25 = Me.EvalTrigger(ExprValue25, ChgFlgLast25)
        Dim ExprValue11 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
        ChgFlg11 = Me.EvalTrigger(ExprValue11, ChgFlgLast11)
        Dim ExprValue2 As Boolean = Me.d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING" Or Me.d51in_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
        ChgFlg2 = Me.EvalTrigger(ExprValue2, ChgFlgLast2)
        Dim ExprValue10 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
        ChgFlg10 = Me.EvalTrigger(ExprValue10, ChgFlgLast10)
        Dim ExprValue30 As Boolean = Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue()
        ChgFlg30 = Me.EvalTrigger(ExprValue30, ChgFlgLast30)
        Dim ExprValue24 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Most Restrict Aspect"
        ChgFlg24 = Me.EvalTrigger(ExprValue24, ChgFlgLast24)
        Dim ExprValue22 As Boolean = Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
        ChgFlg22 = Me.EvalTrigger(ExprValue22, ChgFlgLast22)
        Dim ExprValue5 As Boolean = Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
        ChgFlg5 = Me.EvalTrigger(ExprValue5, ChgFlgLast5)
        Dim ExprValue18 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
        ChgFlg18 = Me.EvalTrigger(ExprValue18, ChgFlgLast18)
        Dim ExprValue16 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
        ChgFlg16 = Me.EvalTrigger(ExprValue16, ChgFlgLast16)
        Dim ExprValue9 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
        ChgFlg9 = Me.EvalTrigger(ExprValue9, ChgFlgLast9)
        Dim ExprValue17 As Boolean = Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue()
        ChgFlg17 = Me.EvalTrigger(ExprValue17, ChgFlgLast17)
        ' ChgFlg32 and ChgFlg4 watch the luminosity input leaving and reaching "Undefined". They
        ' are exact negations of one comparison, so a pass can raise at most one of them.
        Dim ExprValue32 As Boolean = Me.d9in_Set_Luminosity.GetLatchedValue() <> "Undefined"
        ChgFlg32 = Me.EvalTrigger(ExprValue32, ChgFlgLast32)
        Dim ExprValue4 As Boolean = Me.d9in_Set_Luminosity.GetLatchedValue() = "Undefined"
        ChgFlg4 = Me.EvalTrigger(ExprValue4, ChgFlgLast4)
        Dim ExprValue15 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
        ChgFlg15 = Me.EvalTrigger(ExprValue15, ChgFlgLast15)
        Dim ExprValue12 As Boolean = Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
        ChgFlg12 = Me.EvalTrigger(ExprValue12, ChgFlgLast12)
        Dim ExprValue31 As Boolean = Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue()
        ChgFlg31 = Me.EvalTrigger(ExprValue31, ChgFlgLast31)
        Dim ExprValue29 As Boolean = Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue()
        ChgFlg29 = Me.EvalTrigger(ExprValue29, ChgFlgLast29)
        Dim ExprValue1 As Boolean = Me.d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING"
        ChgFlg1 = Me.EvalTrigger(ExprValue1, ChgFlgLast1)
        Dim ExprValue6 As Boolean = Not Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
        ChgFlg6 = Me.EvalTrigger(ExprValue6, ChgFlgLast6)
        Dim ExprValue8 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Most Restrict Aspect" Or Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue()
        ChgFlg8 = Me.EvalTrigger(ExprValue8, ChgFlgLast8)

        ' Cleared so that every state may react once in this pass, whatever the start loop or the
        ' previous pass recorded.
        OperatedStates = ""
        ' Thirty-two calls, one per change flag, each taking at most one transition. Example: in
        ' SIGNAL_ASPECT_1 with ChgFlg22 and ChgFlg3 set, the first call sets the dark output True
        ' and clears ChgFlg22. The second call leaves OPERATING_VOLTAGE for NATIONAL_ASPECT. The
        ' remaining calls find nothing they can accept.
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        Me.RtsRunToCompletion(RTCFlag, True)
        ' Baselines are stored only after the 32 calls, using the values computed before them. The
        ' next pass therefore detects edges against the inputs as they stood at the start of this
        ' pass.
        ChgFlgLast28 = ExprValue28
        ChgFlgLast26 = ExprValue26
        ChgFlgLast27 = ExprValue27
        ChgFlgLast21 = ExprValue21
        ChgFlgLast13 = ExprValue13
        ChgFlgLast23 = ExprValue23
        ChgFlgLast14 = ExprValue14
        ChgFlgLast7 = ExprValue7
        ChgFlgLast3 = ExprValue3
        ChgFlgLast20 = ExprValue20
        ChgFlgLast19 = ExprValue19
        ChgFlgLast25 = ExprValue25
        ChgFlgLast11 = ExprValue11
        ChgFlgLast2 = ExprValue2
        ChgFlgLast10 = ExprValue10
        ChgFlgLast30 = ExprValue30
        ChgFlgLast24 = ExprValue24
        ChgFlgLast22 = ExprValue22
        ChgFlgLast5 = ExprValue5
        ChgFlgLast18 = ExprValue18
        ChgFlgLast16 = ExprValue16
        ChgFlgLast9 = ExprValue9
        ChgFlgLast17 = ExprValue17
        ChgFlgLast32 = ExprValue32
        ChgFlgLast4 = ExprValue4
        ChgFlgLast15 = ExprValue15
        ChgFlgLast12 = ExprValue12
        ChgFlgLast31 = ExprValue31
        ChgFlgLast29 = ExprValue29
        ChgFlgLast1 = ExprValue1
        ChgFlgLast6 = ExprValue6
        ChgFlgLast8 = ExprValue8

        ' The inner loop runs while DecrementInPorts reports True for any port. Each round
        ' compares a masked read of all 32 expressions with an unmasked one. The loop does not
        ' touch ChgFlgLast, so the baselines stay as stored above.
        Do While Me.DecrementInPorts 'here input ports may be decremented, some events are generated   
            ' The mask goes on for all eight inputs before the first set of reads and comes off
            ' right after it, so both sets of reads belong to the same round.
            Me.MaskInPorts(True)
            Dim ExprChgFlg28 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
            Dim ExprChgFlg26 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
            Dim ExprChgFlg27 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
            Dim ExprChgFlg21 As Boolean = Not Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue()
            Dim ExprChgFlg13 As Boolean = Not Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
            Dim ExprChgFlg23 As Boolean = Not Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
            Dim ExprChgFlg14 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim ExprChgFlg7 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Most Restrict Aspect" Or Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue()
            Dim ExprChgFlg3 As Boolean = Me.d51in_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE" Or Me.d51in_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
            Dim ExprChgFlg20 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim ExprChgFlg19 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
            Dim ExprChgFlg25 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Most Restrict Aspect"
            Dim ExprChgFlg11 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim ExprChgFlg2 As Boolean = Me.d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING" Or Me.d51in_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
            Dim ExprChgFlg10 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim ExprChgFlg30 As Boolean = Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue()
            Dim ExprChgFlg24 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Most Restrict Aspect"
            Dim ExprChgFlg22 As Boolean = Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
            Dim ExprChgFlg5 As Boolean = Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
            Dim ExprChgFlg18 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim ExprChgFlg16 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim ExprChgFlg9 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim ExprChgFlg17 As Boolean = Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue()
            Dim ExprChgFlg32 As Boolean = Me.d9in_Set_Luminosity.GetLatchedValue() <> "Undefined"
            Dim ExprChgFlg4 As Boolean = Me.d9in_Set_Luminosity.GetLatchedValue() = "Undefined"
            Dim ExprChgFlg15 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
            Dim ExprChgFlg12 As Boolean = Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
            Dim ExprChgFlg31 As Boolean = Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue()
            Dim ExprChgFlg29 As Boolean = Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue()
            Dim ExprChgFlg1 As Boolean = Me.d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING"
            Dim ExprChgFlg6 As Boolean = Not Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
            Dim ExprChgFlg8 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Most Restrict Aspect" Or Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue()

            Me.MaskInPorts(False)

            'nota di controllo sugli ingressi disabilitati

            Dim NewExprChgFlg28 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
            Dim NewExprChgFlg26 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
            Dim NewExprChgFlg27 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
            Dim NewExprChgFlg21 As Boolean = Not Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue()
            Dim NewExprChgFlg13 As Boolean = Not Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
            Dim NewExprChgFlg23 As Boolean = Not Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
            Dim NewExprChgFlg14 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim NewExprChgFlg7 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Most Restrict Aspect" Or Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue()
            Dim NewExprChgFlg3 As Boolean = Me.d51in_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE" Or Me.d51in_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
            Dim NewExprChgFlg20 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim NewExprChgFlg19 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
            Dim NewExprChgFlg25 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Most Restrict Aspect"
            Dim NewExprChgFlg11 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim NewExprChgFlg2 As Boolean = Me.d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING" Or Me.d51in_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
            Dim NewExprChgFlg10 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim NewExprChgFlg30 As Boolean = Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue()
            Dim NewExprChgFlg24 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Most Restrict Aspect"
            Dim NewExprChgFlg22 As Boolean = Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
            Dim NewExprChgFlg5 As Boolean = Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
            Dim NewExprChgFlg18 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim NewExprChgFlg16 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim NewExprChgFlg9 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 1"
            Dim NewExprChgFlg17 As Boolean = Me.D6in_Fault_Lamps_Most_Restrict.GetLatchedValue()
            Dim NewExprChgFlg32 As Boolean = Me.d9in_Set_Luminosity.GetLatchedValue() <> "Undefined"
            Dim NewExprChgFlg4 As Boolean = Me.d9in_Set_Luminosity.GetLatchedValue() = "Undefined"
            Dim NewExprChgFlg15 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Signal Aspect 2"
            Dim NewExprChgFlg12 As Boolean = Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
            Dim NewExprChgFlg31 As Boolean = Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue()
            Dim NewExprChgFlg29 As Boolean = Me.D4in_Fault_Lamps_Aspect_1.GetLatchedValue()
            Dim NewExprChgFlg1 As Boolean = Me.d51in_EST_EfeS_State.GetLatchedValue() = "BOOTING"
            Dim NewExprChgFlg6 As Boolean = Not Me.d3in_Required_Intentionally_Dark.GetLatchedValue()
            Dim NewExprChgFlg8 As Boolean = Me.d2in_Required_Signal_Aspect.GetLatchedValue() = "Most Restrict Aspect" Or Me.D5in_Fault_Lamps_Aspect_2.GetLatchedValue()

            ' Whether each expression rose in this decrement step (False masked, True unmasked),
            ' taken before anything fires in this iteration.
            Dim ActiveChgFlg28 As Boolean = NewExprChgFlg28 And Not ExprChgFlg28
            Dim ActiveChgFlg26 As Boolean = NewExprChgFlg26 And Not ExprChgFlg26
            Dim ActiveChgFlg27 As Boolean = NewExprChgFlg27 And Not ExprChgFlg27
            Dim ActiveChgFlg21 As Boolean = NewExprChgFlg21 And Not ExprChgFlg21
            Dim ActiveChgFlg13 As Boolean = NewExprChgFlg13 And Not ExprChgFlg13
            Dim ActiveChgFlg23 As Boolean = NewExprChgFlg23 And Not ExprChgFlg23
            Dim ActiveChgFlg14 As Boolean = NewExprChgFlg14 And Not ExprChgFlg14
            Dim ActiveChgFlg7 As Boolean = NewExprChgFlg7 And Not ExprChgFlg7
            Dim ActiveChgFlg3 As Boolean = NewExprChgFlg3 And Not ExprChgFlg3
            Dim ActiveChgFlg20 As Boolean = NewExprChgFlg20 And Not ExprChgFlg20
            Dim ActiveChgFlg19 As Boolean = NewExprChgFlg19 And Not ExprChgFlg19
            Dim ActiveChgFlg25 As Boolean = NewExprChgFlg25 And Not ExprChgFlg25
            Dim ActiveChgFlg11 As Boolean = NewExprChgFlg11 And Not ExprChgFlg11
            Dim ActiveChgFlg2 As Boolean = NewExprChgFlg2 And Not ExprChgFlg2
            Dim ActiveChgFlg10 As Boolean = NewExprChgFlg10 And Not ExprChgFlg10
            Dim ActiveChgFlg30 As Boolean = NewExprChgFlg30 And Not ExprChgFlg30
            Dim ActiveChgFlg24 As Boolean = NewExprChgFlg24 And Not ExprChgFlg24
            Dim ActiveChgFlg22 As Boolean = NewExprChgFlg22 And Not ExprChgFlg22
            Dim ActiveChgFlg5 As Boolean = NewExprChgFlg5 And Not ExprChgFlg5
            Dim ActiveChgFlg18 As Boolean = NewExprChgFlg18 And Not ExprChgFlg18
            Dim ActiveChgFlg16 As Boolean = NewExprChgFlg16 And Not ExprChgFlg16
            Dim ActiveChgFlg9 As Boolean = NewExprChgFlg9 And Not ExprChgFlg9
            Dim ActiveChgFlg17 As Boolean = NewExprChgFlg17 And Not ExprChgFlg17
            Dim ActiveChgFlg32 As Boolean = NewExprChgFlg32 And Not ExprChgFlg32
            Dim ActiveChgFlg4 As Boolean = NewExprChgFlg4 And Not ExprChgFlg4
            Dim ActiveChgFlg15 As Boolean = NewExprChgFlg15 And Not ExprChgFlg15
            Dim ActiveChgFlg12 As Boolean = NewExprChgFlg12 And Not ExprChgFlg12
            Dim ActiveChgFlg31 As Boolean = NewExprChgFlg31 And Not ExprChgFlg31
            Dim ActiveChgFlg29 As Boolean = NewExprChgFlg29 And Not ExprChgFlg29
            Dim ActiveChgFlg1 As Boolean = NewExprChgFlg1 And Not ExprChgFlg1
            Dim ActiveChgFlg6 As Boolean = NewExprChgFlg6 And Not ExprChgFlg6
            Dim ActiveChgFlg8 As Boolean = NewExprChgFlg8 And Not ExprChgFlg8
            ' A trigger fires only if its expression has just risen in this decrement step. It
            ' then runs alone: all other flags are cleared, and OperatedStates is reset so the
            ' single run is not blocked by states touched earlier.
            ' Checks follow this fixed order.
            If ActiveChgFlg28 And NewExprChgFlg28 And Not ExprChgFlg28 Then
                ChgFlg28 = True : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                ' Each firing is followed by a single RtsRunToCompletion call, so a risen trigger
                ' produces at most one transition, and triggers later in the order see the state
                ' it produced. A trigger whose source state is no longer active matches nothing.
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg26 And NewExprChgFlg26 And Not ExprChgFlg26 Then
                ChgFlg28 = False : ChgFlg26 = True : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg27 And NewExprChgFlg27 And Not ExprChgFlg27 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = True : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg21 And NewExprChgFlg21 And Not ExprChgFlg21 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = True : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg13 And NewExprChgFlg13 And Not ExprChgFlg13 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = True : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg23 And NewExprChgFlg23 And Not ExprChgFlg23 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = True : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg14 And NewExprChgFlg14 And Not ExprChgFlg14 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = True : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg7 And NewExprChgFlg7 And Not ExprChgFlg7 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = True : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg3 And NewExprChgFlg3 And Not ExprChgFlg3 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = True : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg20 And NewExprChgFlg20 And Not ExprChgFlg20 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = True : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg19 And NewExprChgFlg19 And Not ExprChgFlg19 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = True : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg25 And NewExprChgFlg25 And Not ExprChgFlg25 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = True : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg11 And NewExprChgFlg11 And Not ExprChgFlg11 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = True : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg2 And NewExprChgFlg2 And Not ExprChgFlg2 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = True : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg10 And NewExprChgFlg10 And Not ExprChgFlg10 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = True : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg30 And NewExprChgFlg30 And Not ExprChgFlg30 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = True : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg24 And NewExprChgFlg24 And Not ExprChgFlg24 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = True : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg22 And NewExprChgFlg22 And Not ExprChgFlg22 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = True : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg5 And NewExprChgFlg5 And Not ExprChgFlg5 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = True : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg18 And NewExprChgFlg18 And Not ExprChgFlg18 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = True : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg16 And NewExprChgFlg16 And Not ExprChgFlg16 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = True : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg9 And NewExprChgFlg9 And Not ExprChgFlg9 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = True : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg17 And NewExprChgFlg17 And Not ExprChgFlg17 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = True : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg32 And NewExprChgFlg32 And Not ExprChgFlg32 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = True : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg4 And NewExprChgFlg4 And Not ExprChgFlg4 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = True : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg15 And NewExprChgFlg15 And Not ExprChgFlg15 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = True : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg12 And NewExprChgFlg12 And Not ExprChgFlg12 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = True : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg31 And NewExprChgFlg31 And Not ExprChgFlg31 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = True : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg29 And NewExprChgFlg29 And Not ExprChgFlg29 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = True : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg1 And NewExprChgFlg1 And Not ExprChgFlg1 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = True : ChgFlg6 = False : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg6 And NewExprChgFlg6 And Not ExprChgFlg6 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = True : ChgFlg8 = False
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
            If ActiveChgFlg8 And NewExprChgFlg8 And Not ExprChgFlg8 Then
                ChgFlg28 = False : ChgFlg26 = False : ChgFlg27 = False : ChgFlg21 = False : ChgFlg13 = False : ChgFlg23 = False : ChgFlg14 = False : ChgFlg7 = False : ChgFlg3 = False : ChgFlg20 = False : ChgFlg19 = False : ChgFlg25 = False : ChgFlg11 = False : ChgFlg2 = False : ChgFlg10 = False : ChgFlg30 = False : ChgFlg24 = False : ChgFlg22 = False : ChgFlg5 = False : ChgFlg18 = False : ChgFlg16 = False : ChgFlg9 = False : ChgFlg17 = False : ChgFlg32 = False : ChgFlg4 = False : ChgFlg15 = False : ChgFlg12 = False : ChgFlg31 = False : ChgFlg29 = False : ChgFlg1 = False : ChgFlg6 = False : ChgFlg8 = True
                OperatedStates = ""
                Me.RtsRunToCompletion(RTCFlag, True)
            End If
        Loop
        'NOTA now RTS new state can be disabled, as a function of the current state.
        ChgFlg28 = False
        ChgFlg26 = False
        ChgFlg27 = False
        ChgFlg21 = False
        ChgFlg13 = False
        ChgFlg23 = False
        ChgFlg14 = False
        ChgFlg7 = False
        ChgFlg3 = False
        ChgFlg20 = False
        ChgFlg19 = False
        ChgFlg25 = False
        ChgFlg11 = False
        ChgFlg2 = False
        ChgFlg10 = False
        ChgFlg30 = False
        ChgFlg24 = False
        ChgFlg22 = False
        ChgFlg5 = False
        ChgFlg18 = False
        ChgFlg16 = False
        ChgFlg9 = False
        ChgFlg17 = False
        ChgFlg32 = False
        ChgFlg4 = False
        ChgFlg15 = False
        ChgFlg12 = False
        ChgFlg31 = False
        ChgFlg29 = False
        ChgFlg1 = False
        ChgFlg6 = False
        ChgFlg8 = False
    End Sub
    ''' <summary>
    ''' Gate used by every change-triggered check. It returns True only when change events are
    ''' active, the source state's id is absent from OperatedStates, and the flag passed in is True.
    ''' Example: with ChangeEventActive False, as in the start loop, it returns False for every
    ''' flag.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        SenseTrigger = False
        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState & "|") Then
                If ExprValue Then
                    SenseTrigger = True  'Evaluates the current value of the changeEvent trigger
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Rising-edge test: True only when the current value is True and the previous one False.
    ''' Example: previous False and current True give True, while True then True, or a fall from
    ''' True to False, give False, so a condition that stays True fires only once.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If ExprValue And Not LastExprValue Then
            Return True  'Evaluates the current value of the changeEvent trigger
        End If
    End Function
    ''' <summary>
    ''' Decrements every input port and reports whether any of them returned True. Or on Boolean
    ''' values evaluates both sides, so all eight ports are decremented on every call, even after an
    ''' earlier one has returned True. Using OrElse here would stop decrementing the later ports.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        DecrementInPorts = False
        DecrementInPorts = DecrementInPorts Or Me.D10in_Con_Downgrade_Most_Restrict.Decrement()
        DecrementInPorts = DecrementInPorts Or Me.d2in_Required_Signal_Aspect.Decrement()
        DecrementInPorts = DecrementInPorts Or Me.d3in_Required_Intentionally_Dark.Decrement()
        DecrementInPorts = DecrementInPorts Or Me.D4in_Fault_Lamps_Aspect_1.Decrement()
        DecrementInPorts = DecrementInPorts Or Me.d51in_EST_EfeS_State.Decrement()
        DecrementInPorts = DecrementInPorts Or Me.D5in_Fault_Lamps_Aspect_2.Decrement()
        DecrementInPorts = DecrementInPorts Or Me.D6in_Fault_Lamps_Most_Restrict.Decrement()
        DecrementInPorts = DecrementInPorts Or Me.d9in_Set_Luminosity.Decrement()
    End Function
    ''' <summary>
    ''' Applies the same mask setting to all eight input ports; output ports are not masked.
    ''' RunChangeEvents calls it in pairs, with True and then False.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        Me.D10in_Con_Downgrade_Most_Restrict.Mask(What)
        Me.d2in_Required_Signal_Aspect.Mask(What)
        Me.d3in_Required_Intentionally_Dark.Mask(What)
        Me.D4in_Fault_Lamps_Aspect_1.Mask(What)
        Me.d51in_EST_EfeS_State.Mask(What)
        Me.D5in_Fault_Lamps_Aspect_2.Mask(What)
        Me.D6in_Fault_Lamps_Most_Restrict.Mask(What)
        Me.d9in_Set_Luminosity.Mask(What)
    End Sub



    ''' <summary>
    ''' Empty subclass of TypeConverterBase; the attribute handlers call the conversion methods on
    ''' TypeConverterBase itself.
    ''' </summary>
    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
    ''' <summary>
    ''' Queue that dispatches messages to this class. DispatchOne records the message's sender on
    ''' the target; its Select has only a Case Else, so no message id leads to any further action.
    ''' </summary>
    Protected Class F_Control_Signal_AspectSMQueue : Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            With CType(Target, F_Control_Signal_Aspect)
                .Sender = Msg.GetSender()
                Select Case Msg.GetId()
                    Case Else
                End Select
            End With
        End Sub
    End Class
    ''' <summary>
    ''' One queue per instance, created with the object and returned by GetQueue.
    ''' </summary>
    Dim TheQueue As New F_Control_Signal_AspectSMQueue
    Public Overridable Function GetQueue() As SMQueue Implements SMSupport.SMQueued.GetQueue
        Return TheQueue
    End Function
    ''' <summary>
    ''' Target of the EnterState call in every RtsEnter method, which reports the state id together
    ''' with its "::"-joined path.
    ''' </summary>
    Private WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Inputs read by RunChangeEvents and by the guards. d2in_Required_Signal_Aspect is compared
    ''' with "Signal Aspect 1", "Signal Aspect 2" and "Most Restrict Aspect", and
    ''' d3in_Required_Intentionally_Dark drives the dark output. D4in, D5in, D6in and D10in steer
    ''' the choice between aspects, while d9in_Set_Luminosity and d51in_EST_EfeS_State are compared
    ''' with fixed strings. Every read goes through GetLatchedValue.
    ''' </summary>
    Protected d3in_Required_Intentionally_Dark As OInputPort(Of Boolean)
    Protected d2in_Required_Signal_Aspect As OInputPort(Of String)
    Protected D4in_Fault_Lamps_Aspect_1 As OInputPort(Of Boolean)
    Protected D5in_Fault_Lamps_Aspect_2 As OInputPort(Of Boolean)
    Protected D6in_Fault_Lamps_Most_Restrict As OInputPort(Of Boolean)
    ''' <summary>
    ''' Outputs written only by entry actions and the internal dark transitions:
    ''' D7out_Set_Signal_Aspect receives the aspect text and D8out_Set_Intentionally_Dark the dark
    ''' flag.
    ''' </summary>
    Protected D7out_Set_Signal_Aspect As OOutputPort(Of String)
    Protected D8out_Set_Intentionally_Dark As OOutputPort(Of Boolean)
    Protected d9in_Set_Luminosity As OInputPort(Of String)
    Protected d51in_EST_EfeS_State As OInputPort(Of String)
    Protected D10in_Con_Downgrade_Most_Restrict As OInputPort(Of Boolean)
    ''' <summary>
    ''' Text of the last aspect leaf entered. It is emptied on entering NATIONAL_ASPECT and on the
    ''' ChgFlg2 restart, and the luminosity failure state leaves it unchanged.
    ''' </summary>
    Private Mem_Set_Aspect As String
End Class
End Namespace

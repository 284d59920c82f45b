' Supports the chart-driven state machine of F_Detect_Input_Channel_State with trigger tests,
' operations applied to six input ports at once, a queue subclass that hands messages to this
' class, and enums for the top-level states and the substates of three detecting regions.
' EvalTrigger is a pure boolean test, while SenseTrigger also reads the shared OperatedStates
' record. DecrementInPorts and MaskInPorts touch the same six ports in the same order, so a new
' port needs an entry in both.
Option Strict Off
Option Explicit On
Namespace NEW_LS_Components
Partial Public Class F_Detect_Input_Channel_State
    Implements SMSupport.SMQueued

#Region "support for triggers in chart definition of (sub)state #1(s)"

    ''' <summary>
    ''' Returns True only for an entry trigger: the change event must be active, the state must not
    ''' yet be recorded in OperatedStates, and ExprValue must be True; a state already recorded
    ''' there never fires again.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim TriggerFired As Boolean = False
        If ChangeEventActive Then
            ' States are looked up by name plus a "|" suffix, so a state "A" is matched as "A|".
            If OperatedStates.Contains(ThisState & "|") = False Then
                ' we are entering the state for the first time
                If ExprValue Then
                    TriggerFired = True
                End If
            Else    ' we are keeping occupying this state for a possible next cycle
            End If
        End If
        Return TriggerFired
    End Function


    ''' <summary>
    ''' Detects a rising edge: (True, False) gives True, while (True, True), (False, True) and
    ''' (False, False) all give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim Trigger As Boolean = True
        If ExprValue And Not LastExprValue Then
        Else
            Trigger = False
        End If
        EvalTrigger = Trigger
    End Function

#End Region

    Public Function DecrementInPorts() As Boolean
        ' instruct all input ports to decrement their respective time stamp protocol
        Dim AtLeastOne As Boolean = False
        ' VB's Or on Booleans evaluates both sides, so every port's Decrement runs even after an
        ' earlier one returned True; the result is True if at least one port returned True.
        AtLeastOne = AtLeastOne Or D11in_State_RIC.Decrement
        AtLeastOne = AtLeastOne Or D22in_State_VIC.Decrement
        AtLeastOne = AtLeastOne Or D44in_Con_t_Message_Delay_Time_ON.Decrement
        AtLeastOne = AtLeastOne Or D4in_Con_Channel_Type.Decrement
        AtLeastOne = AtLeastOne Or D55in_Con_t_Message_Delay_Time_OFF.Decrement
        AtLeastOne = AtLeastOne Or D6in_Con_tmax_Switching_Period.Decrement
        Return AtLeastOne
    End Function
    ''' <summary>
    ''' Passes the same What flag to all six input ports, in the same order as DecrementInPorts.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        D11in_State_RIC.Mask(What)
        D22in_State_VIC.Mask(What)
        D44in_Con_t_Message_Delay_Time_ON.Mask(What)
        D4in_Con_Channel_Type.Mask(What)
        D55in_Con_t_Message_Delay_Time_OFF.Mask(What)
        D6in_Con_tmax_Switching_Period.Mask(What)
    End Sub
    ''' <summary>
    ''' Hands the SMQueued interface the queue held in TheQueue.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue
        Return TheQueue
    End Function

    Protected Class F_Detect_Input_Channel_StateSMQueue
        Inherits SMSupport.SMQueue

        ''' <summary>
        ''' CType throws InvalidCastException if Target is not an F_Detect_Input_Channel_State, so
        ''' this queue only serves that class; the message's sender is stored on the target before
        ''' anything else.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim Target_ As F_Detect_Input_Channel_State
            Target_ = CType(Target, F_Detect_Input_Channel_State)
            Target_.Sender = Msg.GetSender()
            Msg.GetId()
        End Sub
    End Class

    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class
    ''' <summary>
    ''' Members take the default values 0 upward in declaration order, so inserting or reordering
    ''' members shifts the numeric values of those after them.
    ''' </summary>
    Public Enum RtsF_Detect_Input_Channel_State_States
        RtsF_Detect_Input_Channel_State_States_CHANNEL_CONFIGURATION
        RtsF_Detect_Input_Channel_State_States_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
        RtsF_Detect_Input_Channel_State_States_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
        RtsF_Detect_Input_Channel_State_States_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
        RtsF_Detect_Input_Channel_State_States_NotIn_F_Detect_Input_Channel_State
    End Enum
    Public Enum RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States
        RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON
        RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF
        RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED
        RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED
        RtsF_Detect_Input_Channel_StateDETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_NotIn_DETECTING_ANTIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
    End Enum
    Public Enum RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States
        RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_1
        RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_1
        RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_OPERATIONL_DISTURBED_1
        RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED_1
        RtsF_Detect_Input_Channel_StateDETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_NotIn_DETECTING_EQUIVALENT_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
    End Enum
    Public Enum RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States
        RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_ON_2
        RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_SWITCHED_OFF_2
        RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_DISTURBED_2
        RtsF_Detect_Input_Channel_StateDETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE_States_NotIn_DETECTING_SINGLE_INPUT_CHANNEL_PHYSICAL_STATE_CHANGE
    End Enum
End Class
End Namespace

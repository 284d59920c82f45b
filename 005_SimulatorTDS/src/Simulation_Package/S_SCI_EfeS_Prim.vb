' Holds the state of a nested state machine: a top-level state, a substate of ACTIVE and a
' substate of ESTABLISHING, each in its own enum and field. The inner fields only mean something
' while the outer field names their parent state.
Namespace Simulation_Package
''' <summary>
''' Class S_SCI_EfeS_Prim
''' </summary>
<System.ComponentModel.ToolboxItem(False)>
Partial Public Class S_SCI_EfeS_Prim
    Implements SMSupport.SMQueued
    Enum RtsS_SCI_EfeS_Prim_States
        RtsS_SCI_EfeS_Prim_States_ACTIVE
        RtsS_SCI_EfeS_Prim_States_DISCONNECTED
        RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP
        RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE
        RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP
        RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP
        RtsS_SCI_EfeS_Prim_States_SUSPENDED
        ''' <summary>
        ''' Marks that the machine is outside this state machine altogether.
        ''' </summary>
        RtsS_SCI_EfeS_Prim_States_NotIn_S_SCI_EfeS_Prim
    End Enum
    ''' <summary>
    ''' Until it is assigned, this field holds zero, which is ACTIVE, the first member.
    ''' </summary>
    Private RtsCurrent_S_SCI_EfeS_Prim As RtsS_SCI_EfeS_Prim_States
    Enum RtsS_SCI_EfeS_PrimACTIVE_States
        RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING
        RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHED
        ''' <summary>
        ''' NotIn_ACTIVE means the top-level state is not ACTIVE.
        ''' </summary>
        RtsS_SCI_EfeS_PrimACTIVE_States_NotIn_ACTIVE
    End Enum
    Private RtsCurrent_ACTIVE As RtsS_SCI_EfeS_PrimACTIVE_States
    ''' <summary>
    ''' This timer field belongs to the ESTABLISHING substate.
    ''' </summary>
    Private RtsAttESTABLISHING_Timer1 As SMSupport.RtsTimer
    Enum RtsS_SCI_EfeS_PrimESTABLISHING_States
        RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK
        RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION
        RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS
        RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED
        ''' <summary>
        ''' NotIn_ESTABLISHING means the ACTIVE substate is not ESTABLISHING.
        ''' </summary>
        RtsS_SCI_EfeS_PrimESTABLISHING_States_NotIn_ESTABLISHING
    End Enum
    Private RtsCurrent_ESTABLISHING As RtsS_SCI_EfeS_PrimESTABLISHING_States
End Class
End Namespace

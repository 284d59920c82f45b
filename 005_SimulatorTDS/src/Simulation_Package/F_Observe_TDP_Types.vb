' Defines the state enumerations of F_Observe_TDP, one per composite level. The last member of
' each, NotIn_..., means that level is inactive. SMGInitialize sets every level to NotIn,
' RtsEnter_ methods set a level to one of its children, and the RtsExitSSOf_ methods put it back
' to NotIn. The attribute callbacks convert these values to and from text by type name.
Imports SMSupport


Namespace Simulation_Package
Partial Public Class F_Observe_TDP

   ''' <summary>
   ''' The top level holds NotIn from SMGInitialize until the first run-to-completion, whose initial
   ''' branch tests for it. After that it moves only between NOT_FAILED and FALLBACK_MODE.
   ''' </summary>
   Public Enum RtsF_Observe_TDP_States
        RtsF_Observe_TDP_States_FALLBACK_MODE=0

        RtsF_Observe_TDP_States_NOT_FAILED=1

        RtsF_Observe_TDP_States_NotIn_F_Observe_TDP=2

    End Enum


   Public Enum RtsF_Observe_TDPNOT_FAILED_States
        RtsF_Observe_TDPNOT_FAILED_States_WAITING_FOR_FINISHED_BOOTING=0

        RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL=1

        RtsF_Observe_TDPNOT_FAILED_States_NotIn_NOT_FAILED=2

    End Enum


   Public Enum RtsF_Observe_TDPOPERATIONAL_States
        RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION=0

        RtsF_Observe_TDPOPERATIONAL_States_TDP_WITHOUT_DIRECTION=1

        RtsF_Observe_TDPOPERATIONAL_States_NotIn_OPERATIONAL=2

    End Enum


   Public Enum RtsF_Observe_TDPTDP_WITH_DIRECTION_States
        RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION=0

        RtsF_Observe_TDPTDP_WITH_DIRECTION_States_TECHNICALLY_DISTURBED=1

        RtsF_Observe_TDPTDP_WITH_DIRECTION_States_NotIn_TDP_WITH_DIRECTION=2

    End Enum


   ''' <summary>
   ''' The transition code compares members by name, never by number. NotIn is 5 here because this
   ''' level has five leaves.
   ''' </summary>
   Public Enum RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States
        RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED=0

        RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION=1

        RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION=2

        RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_OPERATIONALLY_DISTURBED=3

        RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN=4

        RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NotIn_MONITORING_TDP_WITH_DIRECTION=5

    End Enum


   Public Enum RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States
        RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION=0

        RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_TECHNICALLY_DISTURBED_1=1

        RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_NotIn_TDP_WITHOUT_DIRECTION=2

    End Enum


   Public Enum RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States
        RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NOT_PASSED_1=0

        RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_PASSED=1

        RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_OPERATIONALLY_DISTURBED_1=2

        RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1=3

        RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NotIn_MONITORING_TDP_WITHOUT_DIRECTION=4

    End Enum


''' <summary>
''' Nested converter with no members of its own; everything comes from TypeConverterBase.
''' </summary>
Public Class TypeConverter
        Inherits TypeConverterBase

    End Class

End Class
End Namespace

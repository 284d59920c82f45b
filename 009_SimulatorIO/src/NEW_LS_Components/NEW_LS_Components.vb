' Declares only enumerations, each member given an explicit integer starting at zero, that name
' channel states, commands, failure and detection statuses, functional states and reset causes for
' level-crossing components. Nothing here reads, stores or converts these values.
Namespace NEW_LS_Components

    Public Enum ActivationControlableState
        Activation = 0
        Pre_activation = 1
    End Enum

    ''' <summary>
    ''' An enum variable left at its default holds zero, so here and in the other two failure-status
    ''' enums below, an uninitialised value reads as changed or as failure present, not the calmer
    ''' state.
    ''' </summary>
    Public Enum ChangendMonitoringStatus
        ChangedMonitoringParameter = 0
        NoChangedMonitoringParameter = 1
    End Enum

    Public Enum CriticalFailureStatusState
        ACriticalFailureIsPresent = 0
        NoCriticalFailureIsPresent = 1
    End Enum

    ''' <summary>
    ''' Deactivation is the only member and equals zero, so every default-initialised value of this
    ''' type already holds it.
    ''' </summary>
    Public Enum DeactivationControlableState
        Deactivation = 0
    End Enum

    Public Enum DetectionElementStatusState
        DetectionElementIsVacant = 0
        DetectionElementIsOccupied = 1
        DetectionElementIsFailed = 2
    End Enum

    Public Enum FunctionalStatusState
        DeactivatedAndUnprotected = 0
        ActivatedAndUnprotected = 1
        ActivatedAndProtected = 2
        PreActivated = 3
        IsolatedLC = 4
    End Enum

    ''' <summary>
    ''' Switched_On and Switched_Off carry the same numbers, zero and one, as in
    ''' OutputChannelControllableState, but the types are distinct, so moving a value between them
    ''' needs an explicit conversion.
    ''' </summary>
    Public Enum InputChannelState
        Switched_On = 0
        Switched_Off = 1
        Disturbed = 2
    End Enum

    Public Enum IsolateLevelCrossingControlableState
        EnableIsolationOfTheLevelCrossing = 0
        DisableIsolationOfTheLevelCrossing = 1
    End Enum

    Public Enum LocalOperationHandoverControlableState
        NoHandOverToLocalOperator = 0
        HandoverToLocalOperatorInitiated = 1
        HandoverToLocalOperatorEstablished = 2
    End Enum

    Public Enum LocalOperationHandoverState
        AllowHandoverFromLocalOperator = 0
        ReturnHandoverFromLocalOperator = 1
    End Enum

    Public Enum LocalRequestState
        LocalRequestToActivateTheLevelCrossing = 0
        LocalRequestToDeactivateTheLevelCrossing = 1
    End Enum

    Public Enum NonCriticalFailureStatusState
        ANonCriticalFailureIsPresent = 0
        NoNonCriticalFailureIsPresent = 1
    End Enum

    Public Enum ObstacleDetectionStatusState
        NoObstacleInTheConflictArea = 0
        ObstacleInTheConflictArea = 1
    End Enum

    Public Enum OutputChannelControllableState
        Switched_On = 0
        Switched_Off = 1
        Flashing = 2
    End Enum

    Public Enum OutputChannelDisturbanceState
        Not_Physically_Disturbed = 0
        Physically_Disturbed = 1
    End Enum

    Public Enum ResetReason
        ProtocolError = 0
        FormalTelegramError = 1
        ContentTelegramError = 2
    End Enum

    ''' <summary>
    ''' A value of two marks the overrun check as not applicable, separate from both outcomes.
    ''' </summary>
    Public Enum TimerOverrunState
        NoClosureTimerOverrun = 0
        ClosureTimerOverrunOccured = 1
        TimerOverrunIsNotApplicable = 2
    End Enum

End Namespace

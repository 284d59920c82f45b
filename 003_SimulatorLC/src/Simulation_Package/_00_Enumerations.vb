Namespace Simulation_Package
''' <summary>
''' Datatype <c>NonCriticalFailureStatusState</c> holds the possible values of the NonCriticalFailureStatus
''' </summary>
Public Enum NonCriticalFailureStatusState
    ''' <summary>
    ''' Members carry implicit values from 0 in declaration order, so an uninitialised field of this
    ''' type reads as a failure being present.
    ''' </summary>
    ANonCriticalFailureIsPresent
    NoNonCriticalFailureIsPresent

End Enum

''' <summary>
''' Datatype <c>CriticalFailureStatusState</c> holds the possible values of the CriticalFailureStatus
''' </summary>
Public Enum CriticalFailureStatusState
    ''' <summary>
    ''' As above, the default value 0 means a critical failure is present.
    ''' </summary>
    ACriticalFailureIsPresent
    NoCriticalFailureIsPresent

End Enum

''' <summary>
''' Datatype <c>ChangendMonitoringStatus</c> holds the possible values of the ChangendMonitoringStatus
''' </summary>
Public Enum ChangendMonitoringStatus
    MonitoringParameterSet1
    MonitoringParameterSet2
End Enum

''' <summary>
''' Datatype <c>DetectionElementStatusState</c> holds the possible values of the DetectionElementStatus
''' </summary>
Public Enum DetectionElementStatusState
    ''' <summary>
    ''' Inserting or reordering members renumbers every value after that point.
    ''' </summary>
    DetectionElementIsVacant
    DetectionElementIsOccupied
    DetectionElementIsFailed
End Enum

''' <summary>
''' Datatype <c>ObstacleDetectionStatusState</c> holds the possible values of the ObstacleDetectionStatus
''' </summary>
Public Enum ObstacleDetectionStatusState
    NoObstacleInTheConflictArea
    ObstacleInTheConflictArea
End Enum
''' <summary>
''' Datatype <c>TimeOverrunState</c> holds the possible values of the TimeOverrunStatus
''' </summary>
Public Enum TimeOverrunState
    NoClosureTimeOverrun
    ClosureTimeOverrunOccured
    TimeOverrunIsNotApplicable
End Enum
''' <summary>
''' Datatype <c>LocalOperationHandoverState</c> holds the possible values of the LocalOperationHandover
''' </summary>
Public Enum LocalOperationHandoverState
    AllowHandovertoLocalOperator
    ReturnHandoverFromLocalOperator
End Enum
''' <summary>
''' Datatype <c>ResetReason</c> holds the possible values of the ResetReason
''' </summary>
Public Enum ResetReason
    ''' <summary>
    ''' Values run from 0 to 2, while the CloseReason members with the same names run from 3 to 5.
    ''' </summary>
    ProtocolError
    FormalTelegramError
    ContentTelegramError
End Enum

''' <summary>
''' Datatype <c>CloseReason</c> holds the possible values of the CloseReason
''' </summary>
Public Enum CloseReason
    NormalClose
    OtherVersionRequired
    Timeout
    ''' <summary>
    ''' Shares its name with a ResetReason member but has the value 3 here, not 0. Converting
    ''' between the two enums by numeric cast would therefore give a different reason.
    ''' </summary>
    ProtocolError
    FormalTelegramError
    ContentTelegramError
    ChecksumMismatch
End Enum

#Region "Local Request State"

''' <summary>
''' Datatype <c>LocalRequestState</c> holds the possible values of the controlable state
''' </summary>
Public Enum LocalRequestState
    LocalRequestToActivateTheLevelCrossing
    LocalRequestToDeactivateTheLevelCrossing
End Enum
#End Region
#Region "Functional Status State"
''' <summary>
''' Datatype <c>FunctionalStatusState</c> holds the possible values of the FunctionalStatus state
''' </summary>
Public Enum FunctionalStatusState
    ''' <summary>
    ''' The default value 0 is DeactivatingAndUnprotected, not DeactivatedAndIdle.
    ''' </summary>
    DeactivatingAndUnprotected
    ActivatedAndUnprotected
    ActivatedAndProtected
    PreActivated
    IsolatedLC
    DeactivatedAndIdle
End Enum
#End Region

#Region "Local Operation Handover Controlable State"
''' <summary>
''' Datatype <c>LocalOperationHandoverControlableState</c> holds the possible values of the LocalOperationHandoverControlableState
''' </summary>
Public Enum LocalOperationHandoverControlableState
    NoHandOverToLocalOperator
    HandoverToLocalOperatorInitiated
    HandoverToLocalOperatorEstablished

End Enum
#End Region

#Region "Isolate Level Crossing Controlable State"
''' <summary>
''' Datatype <c>IsolateLevelCrossingControlableState</c> holds the possible values of the IsolateLevelCrossingControlableState
''' </summary>
Public Enum IsolateLevelCrossingControlableState
    EnableIsolationOfTheLevelCrossing
    DisableIsolationOfTheLevelCrossing

End Enum
#End Region

#Region "Deactivation Controlable State"
''' <summary>
''' Datatype <c>DeactivationControlableState</c> holds the possible values of the DeactivationControlableState
''' </summary>
Public Enum DeactivationControlableState
    ''' <summary>
    ''' This is the only member, so every value of this type that is in range is 0, which is
    ''' Deactivation.
    ''' </summary>
    Deactivation
End Enum

#End Region
#Region "Activation Controlable State"
''' <summary>
''' Datatype <c>ActivationControlableState</c> holds the possible values of the ActivationControlableState
''' </summary>
Public Enum ActivationControlableState
    Activation
    Pre_activation
End Enum
#End Region
End Namespace

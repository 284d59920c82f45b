Namespace Simulation_Package

#Region "Scan Codes"

    Public Enum DirectionOfPassing
        ''' <summary>
        ''' The direction of passing when LZB-train moves on a track in the reference direction.
        ''' </summary>
        ReferenceDirection
        ''' <summary>
        ''' The direction of passing when LZB-train moves on a track against the reference direction.
        ''' </summary>
        AgainstRefernceDirection
        ''' <summary>
        ''' The direction of passing when the direction-key in not set in entering the shunting command via Interlocking.
        ''' </summary>
        WithoutIndicatedDirection

    End Enum


    ''' <summary>
    ''' The last member acknowledges a sent FC_P_A command rather than naming a mode. An unset value
    ''' reads as FC_U.
    ''' </summary>
    Public Enum ModeOfFC
        FC_U
        FC_C
        FC_P_A
        FC_P
        ''' <summary>
        ''' 7.1.8 Acknowledgment to the Sent FC_P_A Command [Event-based Communication]
        ''' Interlocking -> TDS_SyC
        ''' </summary>
        AcknowledgmentAfterFC_P_A_Command
    End Enum

    Public Enum SourceOfCommand
        EIL
        Maintainer
        Internal
    End Enum

    ''' <summary>
    ''' An unset status reads as Vacant. Disturbed here is a different type from
    ''' StateOfPassing.Disturbed and InputChannelState.Disturbed.
    ''' </summary>
    Public Enum OccupancyStatus
        Vacant
        Occupied
        Disturbed
        WaitingForASweepingTrain
        WaitingForAnAcknowledgment
        SweepingTrainDetected
    End Enum

    Public Enum StateOfPassing
        NotPassed
        Passed
        Disturbed
    End Enum

    ''' <summary>
    ''' ProtocolError, FormalTelegramError and ContentTelegramError also exist in CloseReason, but
    ''' with other numbers (0–2 here, 4–6 there). Convert between the two by name, not by an integer
    ''' cast.
    ''' </summary>
    Public Enum ResetReason
        ProtocolError
        FormalTelegramError
        ContentTelegramError
    End Enum


    ''' <summary>
    ''' The default (0) is NotAble.
    ''' </summary>
    Public Enum AbilityToBeForcedToClear
        NotAble
        Able
    End Enum


    Public Enum CloseReason
        NormalClose
        OtherVersionRequired
        Timeout
        ProtocolError
        FormalTelegramError
        ContentTelegramError
        ChecksumMismatch
    End Enum

    ''' <summary>
    ''' An unset value reads as PassingDetected (0), not NotApplicable. Members after it count on in
    ''' declaration order, so inserting one shifts the numbers of all that follow.
    ''' </summary>
    Public Enum ChangeTrigger
        ''' <summary>
        ''' 2.2.4 Passing-detection-modules and Vacant-detection-modules Observing the Enabled Track
        ''' Passing by LZB-train is detected by a passing-detection-module (eg. Axle-counter); therefore, automatic status-change of the module is triggered.
        ''' </summary>
        PassingDetected
        ''' <summary>
        ''' Section interlocking (ZDSE) commands directly via signal-cables or indirectly through Field-center (FC) to change the occupancy status of modules.
        ''' </summary>
        CommandFromEIL
        ''' <summary>
        ''' The maintenance engineer of the railway command to change a module status via LZB-Internal-maintenance UI.
        ''' </summary>
        CommandFromMaintainer
        ''' <summary>
        ''' 2.2.7 Technical-Disturbance of Passing-detection-modules and Vacant-detection-modules
        ''' Section reports absence or occupied-by-invisible-train to interlocking. 
        ''' In this condition if a change from vacant to occupied occurs the technical failure is recognized by the system of TDS (see chap. 2.2.1) and changes the status to “Disturbed”.
        ''' </summary>
        TechnicalFailure
        InitialSectionState
        InternalTrigger
        NotApplicable
    End Enum

    Public Enum ReasonForFailure
        IncorrectCount
        Timeout_t_Max
        NotPermittedPassing
        OutgoingWheelBefore_t_Min
        ProcessCanceled
    End Enum

    Public Enum ReasonForRejection
        Operational
        Technical
    End Enum

    Public Enum InputChannelState
        ''' <summary>
        ''' 2.1.2 Interlocking Authorization for a Normal Passing of an LZB-Train
        ''' </summary>
        Switched_On
        ''' <summary>
        ''' 2.1.2 Interlocking Authorization for a Normal Passing of an LZB-Train
        ''' </summary>
        Switched_Off
        ''' <summary>
        ''' 2.1.2 Interlocking Authorization for a Normal Passing of an LZB-Train
        ''' </summary>
        Disturbed
    End Enum

    ''' <summary>
    ''' Unnumbered members count from 0, so an unset POM_Status reads as OK. NotApplicable is 2.
    ''' </summary>
    Public Enum POM_Status
        OK
        NOK
        ''' <summary>
        ''' 2.2 Status of Track-Section
        ''' In case the track circuit is respectively vacant, occupied, disturbed, or in waiting for LZB-train while the radio message is not “LZB-train is passed”.
        ''' </summary>
        NotApplicable
    End Enum

    ''' <summary>
    ''' An unset value reads as Operational, not NotApplicable.
    ''' </summary>
    Public Enum DisturbanceStatus
        Operational
        Technical
        NotApplicable
    End Enum
#End Region

End Namespace

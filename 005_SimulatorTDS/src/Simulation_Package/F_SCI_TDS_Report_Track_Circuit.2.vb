Imports SMSupport
Imports SySimFWK
Imports SimSupport
Imports VBSimLibs

Namespace Simulation_Package
''' <summary>
''' The class is hidden from the designer toolbox. It inherits SMQueued, so messages reach it
''' through the queue returned by GetQueue and are handled in SMQueueStep.
''' </summary>
<System.ComponentModel.ToolboxItem(False)>
Public Class F_SCI_TDS_Report_Track_Circuit
    Inherits SMQueued

    ''' <summary>
    ''' Substates of REPORTING_OCCUPANCY_STATUS::DISTURBED. POM_OK_2 and POM_NOK_2 switch between
    ''' each other on POM input edges, WITHOUT_POM_2 has no Case in RtsRunToCompletion, and
    ''' NotIn_DISTURBED marks the region as inactive, so it matches no Case there.
    ''' </summary>
    Public Enum RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States
        RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_OK_2
        RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_NOK_2
        RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_WITHOUT_POM_2
        RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_NotIn_DISTURBED
    End Enum ' RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States

    ''' <summary>
    ''' Substates of REPORTING_OCCUPANCY_STATUS::OCCUPIED, with the same layout as the DISTURBED
    ''' ones: two POM states that swap on edges, one state with no outgoing change-event transition,
    ''' and the NotIn value used while OCCUPIED is not current.
    ''' </summary>
    Public Enum RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States
        RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_NOK_1
        RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_OK_1
        RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_WITHOUT_POM_1
        RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_NotIn_OCCUPIED
    End Enum ' RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States

    ''' <summary>
    ''' Children of the top composite state. WAITING is left only by a Start_Status_Report message
    ''' or by leaving the whole composite. VACANT, OCCUPIED and DISTURBED move among each other on
    ''' occupancy edges.
    ''' </summary>
    Public Enum RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States
        RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_WAITING
        RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_VACANT
        RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_OCCUPIED
        RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_DISTURBED
        RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_NotIn_REPORTING_OCCUPANCY_STATUS
    End Enum ' RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States

    ''' <summary>
    ''' Substates of REPORTING_OCCUPANCY_STATUS::VACANT. RtsDefault_VACANT chooses one of the first
    ''' three from the POM input, and RtsExitSSOf_VACANT writes NotIn_VACANT when VACANT is left.
    ''' </summary>
    Public Enum RtsF_SCI_TDS_Report_Track_CircuitVACANT_States
        RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_OK
        RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_NOK
        RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_WITHOUT_POM
        RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_NotIn_VACANT
    End Enum ' RtsF_SCI_TDS_Report_Track_CircuitVACANT_States

    ''' <summary>
    ''' Top-level region. Until SMGInitialize runs, the field of this type holds value 0, which is
    ''' REPORTING_OCCUPANCY_STATUS and not the NotIn value, so initialization must come before
    ''' stepping.
    ''' </summary>
    Public Enum RtsF_SCI_TDS_Report_Track_Circuit_States
        RtsF_SCI_TDS_Report_Track_Circuit_States_REPORTING_OCCUPANCY_STATUS
        RtsF_SCI_TDS_Report_Track_Circuit_States_NotIn_F_SCI_TDS_Report_Track_Circuit
    End Enum ' RtsF_SCI_TDS_Report_Track_Circuit_States

#Disable Warning BC60010 ' The Declaration name, "TypeConverter", that matches an inherited accessible type name should be declared Shadows.
    ''' <summary>
    ''' Adds no members to TypeConverterBase; the attribute callbacks below call the base's shared
    ''' ConvertToString and ConvertFromString directly.
    ''' </summary>
    Public Class TypeConverter
        Inherits TypeConverterBase

    End Class
#Enable Warning BC60010 ' The Declaration name, "TypeConverter", that matches an inherited accessible type name should be declared Shadows.

    ''' <summary>
    ''' One field per region. Transitions keep an inner region at its NotIn value whenever its
    ''' parent is not in the matching state, because each RtsExitSSOf method resets the region below
    ''' it. Entry methods then overwrite the parent field with the new child.
    ''' </summary>
    Private RtsCurrent_F_SCI_TDS_Report_Track_Circuit As RtsF_SCI_TDS_Report_Track_Circuit_States

    Private RtsCurrent_REPORTING_OCCUPANCY_STATUS As RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States

    Private RtsCurrent_VACANT As RtsF_SCI_TDS_Report_Track_CircuitVACANT_States

    Private RtsCurrent_OCCUPIED As RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States

    Private RtsCurrent_DISTURBED As RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States

    ''' <summary>
    ''' Locked by SMGInitialize while the fields are reset and by RtsStart_Status_Report while the
    ''' message is handled; RunChangeEvents does not take it.
    ''' </summary>
    Private RtsBusy As RtsSemaphore

    ''' <summary>
    ''' Each numbered pair belongs to one guarded transition. ChgFlgLastN holds the expression value
    ''' saved at the end of the previous RunChangeEvents, and ChgFlgN is True only for a
    ''' False-to-True change that RtsRunToCompletion may still act on.
    ''' </summary>
    Private ChgFlgLast5 As Boolean
    ''' <summary>
    ''' "Power supply OK" edge; fires VACANT::POM_NOK to POM_OK.
    ''' </summary>
    Private ChgFlg5 As Boolean
    Private ChgFlgLast13 As Boolean
    ''' <summary>
    ''' "Power supply OK" edge; fires DISTURBED::POM_NOK_2 to POM_OK_2.
    ''' </summary>
    Private ChgFlg13 As Boolean
    Private ChgFlgLast3 As Boolean
    ''' <summary>
    ''' "TVPS is in state disturbed" edge; fires VACANT to DISTURBED.
    ''' </summary>
    Private ChgFlg3 As Boolean
    Private ChgFlgLast9 As Boolean
    ''' <summary>
    ''' "Power supply NOK" edge; fires OCCUPIED::POM_OK_1 to POM_NOK_1.
    ''' </summary>
    Private ChgFlg9 As Boolean
    Private ChgFlgLast11 As Boolean
    ''' <summary>
    ''' "TVPS is in state vacant" edge; fires DISTURBED to VACANT.
    ''' </summary>
    Private ChgFlg11 As Boolean
    Private ChgFlgLast2 As Boolean
    ''' <summary>
    ''' "TVPS is in state occupied" edge; fires VACANT to OCCUPIED.
    ''' </summary>
    Private ChgFlg2 As Boolean
    Private ChgFlgLast4 As Boolean
    ''' <summary>
    ''' "Power supply NOK" edge; fires VACANT::POM_OK to POM_NOK.
    ''' </summary>
    Private ChgFlg4 As Boolean
    Private ChgFlgLast1 As Boolean
    ''' <summary>
    ''' Edge of the PDI connection state entering READY_FOR_PDI_NO_SCP, READY_FOR_PDI or SUSPENDED;
    ''' restarts REPORTING_OCCUPANCY_STATUS at WAITING.
    ''' </summary>
    Private ChgFlg1 As Boolean
    Private ChgFlgLast7 As Boolean
    ''' <summary>
    ''' "TVPS is in state vacant" edge; fires OCCUPIED to VACANT.
    ''' </summary>
    Private ChgFlg7 As Boolean
    Private ChgFlgLast8 As Boolean
    ''' <summary>
    ''' "Power supply OK" edge; fires OCCUPIED::POM_NOK_1 to POM_OK_1.
    ''' </summary>
    Private ChgFlg8 As Boolean
    Private ChgFlgLast10 As Boolean
    ''' <summary>
    ''' "TVPS is in state occupied" edge; fires DISTURBED to OCCUPIED.
    ''' </summary>
    Private ChgFlg10 As Boolean
    Private ChgFlgLast12 As Boolean
    ''' <summary>
    ''' "Power supply NOK" edge; fires DISTURBED::POM_OK_2 to POM_NOK_2.
    ''' </summary>
    Private ChgFlg12 As Boolean
    Private ChgFlgLast6 As Boolean
    ''' <summary>
    ''' "TVPS is in state disturbed" edge; fires OCCUPIED to DISTURBED.
    ''' </summary>
    Private ChgFlg6 As Boolean

    Private Const TickDivider As Single = 0.05

    ''' <summary>
    ''' Set from the time passed to SMStep on each step.
    ''' </summary>
    Private CurrentTime As Time
    ''' <summary>
    ''' Ids of the states entered or exited in the current pass, each followed by "|". SenseTrigger
    ''' refuses a state listed here, and RunChangeEvents clears the string before each group of
    ''' passes.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' Becomes True after the first SMQueueStep has taken the start transition, so that transition
    ''' is tried only once.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Written by the queue's DispatchOne with the sender of the message being handled.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' Queue handed out by GetQueue, holding messages until SMQueueStep dispatches them.
    ''' </summary>
    Private TheQueue As New F_SCI_TDS_Report_Track_CircuitSMQueue()
    ''' <summary>
    ''' Receives EnterState calls with each entered state's id and path name.
    ''' </summary>
    Private WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' Tries one transition and reports through RetValue whether it fired. Regions are scanned
    ''' innermost first: the VACANT, OCCUPIED and DISTURBED substates, then the children of
    ''' REPORTING_OCCUPANCY_STATUS, then the top level. The sub returns right after the first
    ''' transition, so a POM change in a substate is taken before an occupancy change of its parent.
    ''' With ChangeEventsActive False, SenseTrigger rejects every guarded transition and only the
    ''' unguarded start transition can fire.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, _
            Optional ByVal ChangeEventsActive As Boolean = False)
        ' Holds the id of the state whose outgoing transition is being sensed; SenseTrigger
        ' refuses it when that id is already in OperatedStates for this pass.
        Dim StateName As String

        ' On an inactive region this Select finds the NotIn value, which has no Case, so nothing
        ' here fires unless REPORTING_OCCUPANCY_STATUS is currently VACANT.
        Select Case RtsCurrent_VACANT

            Case RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_OK

                StateName = "b9a8b23b-3dba-4695-8da6-33e88413345e"

                ' Worked case: in VACANT::POM_OK with OperatedStates empty, the POM input changing
                ' to "Power supply NOK" sets ChgFlg4, so SenseTrigger returns True and the machine
                ' moves to POM_NOK, sending a Vacant/NOK message on P51out.
                If SenseTrigger(ChgFlg4, ChangeEventsActive, StateName) Then

                    ' Every transition here runs exit, then transition notice, then entry. The
                    ' exit adds this state's id to OperatedStates and the entry adds the target's,
                    ' so neither can be left again in the same pass.
                    RtsExit_POM_OK()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "ca5f480f-afb8-4723-b4d6-37bb5f9f5707", 0, SimPrimitives.NullString)

                    RtsEnter_POM_NOK()

                    ' Returning after one transition lets the caller repeat the call, so the next
                    ' transition is judged on the updated state fields.
                    RetValue = True : Exit Sub

                End If

            ' POM_NOK returns to POM_OK on a "Power supply OK" edge (ChgFlg5). WITHOUT_POM has no
            ' Case here and stays until VACANT itself is left.
            Case RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_NOK

                StateName = "6aec1142-b96b-4692-8e5e-4eabfad2a0e4"

                If SenseTrigger(ChgFlg5, ChangeEventsActive, StateName) Then

                    RtsExit_POM_NOK()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "3a2159b7-8406-41cc-bc40-f9729f0fddad", 0, SimPrimitives.NullString)

                    RtsEnter_POM_OK()

                    RetValue = True : Exit Sub

                End If

        End Select

        ' The same pattern for the OCCUPIED substates, using ChgFlg8 to reach POM_OK_1 and ChgFlg9
        ' to reach POM_NOK_1.
        Select Case RtsCurrent_OCCUPIED

            Case RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_NOK_1

                StateName = "a7575ffd-7f89-468a-98b2-eed87b6ddfc4"

                If SenseTrigger(ChgFlg8, ChangeEventsActive, StateName) Then

                    RtsExit_POM_NOK_1()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "843fbc87-5ccb-454f-8c09-91dd5f6c2ad0", 0, SimPrimitives.NullString)

                    RtsEnter_POM_OK_1()

                    RetValue = True : Exit Sub

                End If

            Case RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_OK_1

                StateName = "fc64e06b-7844-4a81-9cec-bde1d5de22bf"

                If SenseTrigger(ChgFlg9, ChangeEventsActive, StateName) Then

                    RtsExit_POM_OK_1()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "c17eb84b-d2f5-4b41-8366-095ae269097e", 0, SimPrimitives.NullString)

                    RtsEnter_POM_NOK_1()

                    RetValue = True : Exit Sub

                End If

        End Select

        ' The same pattern for the DISTURBED substates, using ChgFlg12 to reach POM_NOK_2 and
        ' ChgFlg13 to reach POM_OK_2.
        Select Case RtsCurrent_DISTURBED

            Case RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_OK_2

                StateName = "95fc448c-f33c-48bd-ad6a-11d060baa6b7"

                If SenseTrigger(ChgFlg12, ChangeEventsActive, StateName) Then

                    RtsExit_POM_OK_2()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "60d88f85-caf9-4396-9bd4-20975f8e60a2", 0, SimPrimitives.NullString)

                    RtsEnter_POM_NOK_2()

                    RetValue = True : Exit Sub

                End If

            Case RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_NOK_2

                StateName = "dc6327bf-e227-4952-9882-7d5e74ec078a"

                If SenseTrigger(ChgFlg13, ChangeEventsActive, StateName) Then

                    RtsExit_POM_NOK_2()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "1f475b31-3edc-4506-848a-a94b92c375b3", 0, SimPrimitives.NullString)

                    RtsEnter_POM_OK_2()

                    RetValue = True : Exit Sub

                End If

        End Select

        ' Occupancy changes between the three reporting states. Each target is entered through its
        ' RtsDefault method, which reads the POM input again to pick the substate instead of
        ' keeping the one being left. For example, VACANT::POM_OK moving to OCCUPIED while the POM
        ' input reads "Power supply NOK" lands in OCCUPIED::POM_NOK_1.
        Select Case RtsCurrent_REPORTING_OCCUPANCY_STATUS

            Case RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_VACANT

                StateName = "6774fc8e-39d2-4074-bd27-785e27807ad7"

                If SenseTrigger(ChgFlg2, ChangeEventsActive, StateName) Then

                    RtsExit_VACANT()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "fc1fcce8-ee9f-4309-bfba-fa3fdfbdecd7", 0, SimPrimitives.NullString)

                    RtsDefault_OCCUPIED()

                    RetValue = True : Exit Sub

                End If

                ' Tested only when the ChgFlg2 test did not fire, so ChgFlg2 has priority within
                ' VACANT; the same state id is used because both guards leave the same source
                ' state.
                StateName = "6774fc8e-39d2-4074-bd27-785e27807ad7"

                If SenseTrigger(ChgFlg3, ChangeEventsActive, StateName) Then

                    RtsExit_VACANT()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "e7103f90-ae6c-4eaf-8f71-d757e3f91dd7", 0, SimPrimitives.NullString)

                    RtsDefault_DISTURBED()

                    RetValue = True : Exit Sub

                End If

            ' OCCUPIED leaves to DISTURBED on ChgFlg6 and to VACANT on ChgFlg7, with the substate
            ' again chosen by the target's RtsDefault method.
            Case RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_OCCUPIED

                StateName = "d53d5460-db5e-4e36-bbd3-679c02f31731"

                If SenseTrigger(ChgFlg6, ChangeEventsActive, StateName) Then

                    RtsExit_OCCUPIED()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "03702470-6cf7-4fdb-b508-43277f0f1171", 0, SimPrimitives.NullString)

                    RtsDefault_DISTURBED()

                    RetValue = True : Exit Sub

                End If

                StateName = "d53d5460-db5e-4e36-bbd3-679c02f31731"

                If SenseTrigger(ChgFlg7, ChangeEventsActive, StateName) Then

                    RtsExit_OCCUPIED()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "47ae6e5f-2e1c-4dc1-83b4-71ada38f149e", 0, SimPrimitives.NullString)

                    RtsDefault_VACANT()

                    RetValue = True : Exit Sub

                End If

            ' DISTURBED leaves to OCCUPIED on ChgFlg10 and to VACANT on ChgFlg11.
            Case RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_DISTURBED

                StateName = "ebd6800f-afdc-446f-a2f0-348778a827fc"

                If SenseTrigger(ChgFlg10, ChangeEventsActive, StateName) Then

                    RtsExit_DISTURBED()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "9b7ed8a9-ae86-4e85-ba6b-2704b9be2f39", 0, SimPrimitives.NullString)

                    RtsDefault_OCCUPIED()

                    RetValue = True : Exit Sub

                End If

                StateName = "ebd6800f-afdc-446f-a2f0-348778a827fc"

                If SenseTrigger(ChgFlg11, ChangeEventsActive, StateName) Then

                    RtsExit_DISTURBED()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "6d18af43-48de-46dc-8a8e-9848260c2715", 0, SimPrimitives.NullString)

                    RtsDefault_VACANT()

                    RetValue = True : Exit Sub

                End If

        End Select

        ' The top level is checked last, so a restart of the whole composite state never preempts
        ' a pending inner transition in the same call.
        Select Case RtsCurrent_F_SCI_TDS_Report_Track_Circuit

            ' This case has no SenseTrigger guard, so it fires even with ChangeEventsActive False.
            ' The first SMQueueStep relies on that to enter the machine, and the next call finds
            ' the top level in REPORTING_OCCUPANCY_STATUS and returns False.
            Case RtsF_SCI_TDS_Report_Track_Circuit_States.RtsF_SCI_TDS_Report_Track_Circuit_States_NotIn_F_SCI_TDS_Report_Track_Circuit

                StateName = "3d04fb7c-68a1-48bd-a91f-69b5ecade843"

                ' The id notified here is entered and at once exited, with no state field behind
                ' it, before the transition id is notified.
                SimPrimitives.RtsNotify(Me, _
                    SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
                    "3d04fb7c-68a1-48bd-a91f-69b5ecade843", 0, SimPrimitives.NullString)

                SimPrimitives.RtsNotify(Me, _
                    SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                    "3d04fb7c-68a1-48bd-a91f-69b5ecade843", 0, SimPrimitives.NullString)

                SimPrimitives.RtsNotify(Me, _
                    SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                    "3b40f653-f1b9-4381-a635-e8e04e75117a", 0, SimPrimitives.NullString)

                RtsDefault_REPORTING_OCCUPANCY_STATUS()

                RetValue = True : Exit Sub

            Case RtsF_SCI_TDS_Report_Track_Circuit_States.RtsF_SCI_TDS_Report_Track_Circuit_States_REPORTING_OCCUPANCY_STATUS

                StateName = "8e35dc3a-e4b0-419b-917d-fa4629be5d8e"

                ' A ChgFlg1 edge exits the whole REPORTING_OCCUPANCY_STATUS tree and re-enters it
                ' at WAITING, so the machine stays in WAITING until another Start_Status_Report
                ' message arrives.
                If SenseTrigger(ChgFlg1, ChangeEventsActive, StateName) Then

                    RtsExit_REPORTING_OCCUPANCY_STATUS()

                    SimPrimitives.RtsNotify(Me, _
                        SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                        "2beaf956-432a-493d-9e84-c4c2b12ba56c", 0, SimPrimitives.NullString)

                    RtsDefault_REPORTING_OCCUPANCY_STATUS()

                    RetValue = True : Exit Sub

                End If

        End Select

        ' Reached when no guard held; this ends the While loops in SMQueueStep and
        ' RtsStart_Status_Report.
        RetValue = False

    End Sub

    ''' <summary>
    ''' Must run before the first SMQueueStep. It sets the framework model id, registers this object
    ''' with its class id and callbacks, and puts every region into its NotIn value under RtsBusy.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimPrimitives.SimInitialize()

        CurrentTime = New Time

        ' The class id registered here is the one RtsGetAttributeValue returns for "$ClassID". The
        ' three AddressOf delegates are how the framework injects events and reads or writes the
        ' state fields by name.
        SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.RtsREGISTER_TARGET_OBJECT, _
            "ab26875d-931f-4a5a-98a6-13f7d13adeaa", 0, SimPrimitives.NullString, _
            AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

        ' The semaphore is created and taken here, so the five fields are reset as one step
        ' relative to RtsStart_Status_Report, which takes the same lock.
        RtsBase.RtsCreateSemaphore(RtsBusy)
        RtsBase.RtsLock(RtsBusy)
        RtsCurrent_F_SCI_TDS_Report_Track_Circuit = RtsF_SCI_TDS_Report_Track_Circuit_States.RtsF_SCI_TDS_Report_Track_Circuit_States_NotIn_F_SCI_TDS_Report_Track_Circuit

        RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_NotIn_REPORTING_OCCUPANCY_STATUS

        RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_NotIn_VACANT

        RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_NotIn_OCCUPIED

        RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_NotIn_DISTURBED

        RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Counterpart of the registration in SMGInitialize; the state fields are left as they are.
    ''' </summary>
    Public Sub SMGTerminate()
        SimPrimitives.RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Entry of the top composite state. It records the id in OperatedStates, so no guarded
    ''' transition leaves the state later in the same pass, notifies the framework and SimCore, and
    ''' sets the top-level field. Children are entered separately by
    ''' RtsDefault_REPORTING_OCCUPANCY_STATUS.
    ''' </summary>
    Private Sub RtsEnter_REPORTING_OCCUPANCY_STATUS()
        ' The "|" terminator matches the ThisState & "|" search in SenseTrigger, and the Contains
        ' check stops the id from being appended twice in one pass.
        If Not OperatedStates.Contains("8e35dc3a-e4b0-419b-917d-fa4629be5d8e|") Then OperatedStates += "8e35dc3a-e4b0-419b-917d-fa4629be5d8e|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "8e35dc3a-e4b0-419b-917d-fa4629be5d8e", 0, SimPrimitives.NullString)

        ' The second argument is the state's path; nested entries below join names with "::".
        SimCore.EnterState("8e35dc3a-e4b0-419b-917d-fa4629be5d8e", _
            "REPORTING_OCCUPANCY_STATUS")

        RtsCurrent_F_SCI_TDS_Report_Track_Circuit = RtsF_SCI_TDS_Report_Track_Circuit_States.RtsF_SCI_TDS_Report_Track_Circuit_States_REPORTING_OCCUPANCY_STATUS

    End Sub

    ''' <summary>
    ''' WAITING sends no P51out message on entry, so nothing is reported between a restart and the
    ''' next Start_Status_Report.
    ''' </summary>
    Private Sub RtsEnter_WAITING()
        If Not OperatedStates.Contains("74a32f7d-f194-4b9d-919f-0ebad7a6dd40|") Then OperatedStates += "74a32f7d-f194-4b9d-919f-0ebad7a6dd40|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "74a32f7d-f194-4b9d-919f-0ebad7a6dd40", 0, SimPrimitives.NullString)

        SimCore.EnterState("74a32f7d-f194-4b9d-919f-0ebad7a6dd40", _
            "REPORTING_OCCUPANCY_STATUS::WAITING")

        RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_WAITING

    End Sub

    ''' <summary>
    ''' Composite entry for VACANT. It sets only the REPORTING_OCCUPANCY_STATUS field, and
    ''' RtsDefault_VACANT then enters the substate that sends the message.
    ''' </summary>
    Private Sub RtsEnter_VACANT()
        If Not OperatedStates.Contains("6774fc8e-39d2-4074-bd27-785e27807ad7|") Then OperatedStates += "6774fc8e-39d2-4074-bd27-785e27807ad7|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "6774fc8e-39d2-4074-bd27-785e27807ad7", 0, SimPrimitives.NullString)

        SimCore.EnterState("6774fc8e-39d2-4074-bd27-785e27807ad7", _
            "REPORTING_OCCUPANCY_STATUS::VACANT")

        RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_VACANT

    End Sub

    ''' <summary>
    ''' Composite entry for OCCUPIED; its substate and message come from RtsDefault_OCCUPIED right
    ''' after.
    ''' </summary>
    Private Sub RtsEnter_OCCUPIED()
        If Not OperatedStates.Contains("d53d5460-db5e-4e36-bbd3-679c02f31731|") Then OperatedStates += "d53d5460-db5e-4e36-bbd3-679c02f31731|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "d53d5460-db5e-4e36-bbd3-679c02f31731", 0, SimPrimitives.NullString)

        SimCore.EnterState("d53d5460-db5e-4e36-bbd3-679c02f31731", _
            "REPORTING_OCCUPANCY_STATUS::OCCUPIED")

        RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_OCCUPIED

    End Sub

    ''' <summary>
    ''' Composite entry for DISTURBED; its substate and message come from RtsDefault_DISTURBED right
    ''' after.
    ''' </summary>
    Private Sub RtsEnter_DISTURBED()
        If Not OperatedStates.Contains("ebd6800f-afdc-446f-a2f0-348778a827fc|") Then OperatedStates += "ebd6800f-afdc-446f-a2f0-348778a827fc|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "ebd6800f-afdc-446f-a2f0-348778a827fc", 0, SimPrimitives.NullString)

        SimCore.EnterState("ebd6800f-afdc-446f-a2f0-348778a827fc", _
            "REPORTING_OCCUPANCY_STATUS::DISTURBED")

        RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_DISTURBED

    End Sub

    ''' <summary>
    ''' Leaf entry. After the bookkeeping it sets the VACANT field and then publishes the new
    ''' status, so the message goes out once this state is current. The occupancy and POM arguments
    ''' follow the state; the ability, zero and disturbance arguments are the same in all nine leaf
    ''' entries.
    ''' </summary>
    Private Sub RtsEnter_POM_OK()
        If Not OperatedStates.Contains("b9a8b23b-3dba-4695-8da6-33e88413345e|") Then OperatedStates += "b9a8b23b-3dba-4695-8da6-33e88413345e|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "b9a8b23b-3dba-4695-8da6-33e88413345e", 0, SimPrimitives.NullString)

        SimCore.EnterState("b9a8b23b-3dba-4695-8da6-33e88413345e", _
            "REPORTING_OCCUPANCY_STATUS::VACANT::POM_OK")

        RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_OK

        ' ChangeTrigger.CommandFromMaintainer is passed by the VACANT and OCCUPIED leaves; the
        ' DISTURBED leaves pass CommandFromEIL.
        P51out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Vacant, _
            AbilityToBeForcedToClear.NotAble, POM_Status.OK, 0, DisturbanceStatus.No_disturb, _
            ChangeTrigger.CommandFromMaintainer))


    End Sub

    ''' <summary>
    ''' Reached from POM_OK on a "Power supply NOK" edge or from RtsDefault_VACANT; it sends Vacant
    ''' with POM_Status.NOK.
    ''' </summary>
    Private Sub RtsEnter_POM_NOK()
        If Not OperatedStates.Contains("6aec1142-b96b-4692-8e5e-4eabfad2a0e4|") Then OperatedStates += "6aec1142-b96b-4692-8e5e-4eabfad2a0e4|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "6aec1142-b96b-4692-8e5e-4eabfad2a0e4", 0, SimPrimitives.NullString)

        SimCore.EnterState("6aec1142-b96b-4692-8e5e-4eabfad2a0e4", _
            "REPORTING_OCCUPANCY_STATUS::VACANT::POM_NOK")

        RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_NOK

        P51out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Vacant, _
            AbilityToBeForcedToClear.NotAble, POM_Status.NOK, 0, DisturbanceStatus.No_disturb, _
            ChangeTrigger.CommandFromMaintainer))


    End Sub

    ''' <summary>
    ''' Entered when the POM input read in RtsDefault_VACANT matched neither literal, so the message
    ''' carries POM_Status.NotApplicable.
    ''' </summary>
    Private Sub RtsEnter_WITHOUT_POM()
        If Not OperatedStates.Contains("740b882f-cae3-43eb-bd5d-a78c7a15b447|") Then OperatedStates += "740b882f-cae3-43eb-bd5d-a78c7a15b447|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "740b882f-cae3-43eb-bd5d-a78c7a15b447", 0, SimPrimitives.NullString)

        SimCore.EnterState("740b882f-cae3-43eb-bd5d-a78c7a15b447", _
            "REPORTING_OCCUPANCY_STATUS::VACANT::WITHOUT_POM")

        RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_WITHOUT_POM

        P51out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Vacant, _
            AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, 0, DisturbanceStatus.No_disturb, _
            ChangeTrigger.CommandFromMaintainer))


    End Sub

    ''' <summary>
    ''' Occupied counterpart of RtsEnter_POM_NOK: the same bookkeeping, the OCCUPIED field, and an
    ''' Occupied/NOK message.
    ''' </summary>
    Private Sub RtsEnter_POM_NOK_1()
        If Not OperatedStates.Contains("a7575ffd-7f89-468a-98b2-eed87b6ddfc4|") Then OperatedStates += "a7575ffd-7f89-468a-98b2-eed87b6ddfc4|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "a7575ffd-7f89-468a-98b2-eed87b6ddfc4", 0, SimPrimitives.NullString)

        SimCore.EnterState("a7575ffd-7f89-468a-98b2-eed87b6ddfc4", _
            "REPORTING_OCCUPANCY_STATUS::OCCUPIED::POM_NOK")

        RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_NOK_1

        P51out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Occupied, _
            AbilityToBeForcedToClear.NotAble, POM_Status.NOK, 0, DisturbanceStatus.No_disturb, _
            ChangeTrigger.CommandFromMaintainer))


    End Sub

    ''' <summary>
    ''' Occupied/OK report, entered from RtsDefault_OCCUPIED or from POM_NOK_1 on a "Power supply
    ''' OK" edge.
    ''' </summary>
    Private Sub RtsEnter_POM_OK_1()
        If Not OperatedStates.Contains("fc64e06b-7844-4a81-9cec-bde1d5de22bf|") Then OperatedStates += "fc64e06b-7844-4a81-9cec-bde1d5de22bf|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "fc64e06b-7844-4a81-9cec-bde1d5de22bf", 0, SimPrimitives.NullString)

        SimCore.EnterState("fc64e06b-7844-4a81-9cec-bde1d5de22bf", _
            "REPORTING_OCCUPANCY_STATUS::OCCUPIED::POM_OK")

        RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_OK_1

        P51out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Occupied, _
            AbilityToBeForcedToClear.NotAble, POM_Status.OK, 0, DisturbanceStatus.No_disturb, _
            ChangeTrigger.CommandFromMaintainer))


    End Sub

    ''' <summary>
    ''' Occupied report with POM_Status.NotApplicable, for a POM input that matched neither literal.
    ''' </summary>
    Private Sub RtsEnter_WITHOUT_POM_1()
        If Not OperatedStates.Contains("2f15a2c8-bf2d-44b3-b2c7-3892431fef09|") Then OperatedStates += "2f15a2c8-bf2d-44b3-b2c7-3892431fef09|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "2f15a2c8-bf2d-44b3-b2c7-3892431fef09", 0, SimPrimitives.NullString)

        SimCore.EnterState("2f15a2c8-bf2d-44b3-b2c7-3892431fef09", _
            "REPORTING_OCCUPANCY_STATUS::OCCUPIED::WITHOUT_POM")

        RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_WITHOUT_POM_1

        P51out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Occupied, _
            AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, 0, DisturbanceStatus.No_disturb, _
            ChangeTrigger.CommandFromMaintainer))


    End Sub

    ''' <summary>
    ''' The DISTURBED leaves report OccupancyStatus.Disturbed with the same
    ''' DisturbanceStatus.No_disturb argument as the other leaves, and CommandFromEIL as the change
    ''' trigger.
    ''' </summary>
    Private Sub RtsEnter_POM_OK_2()
        If Not OperatedStates.Contains("95fc448c-f33c-48bd-ad6a-11d060baa6b7|") Then OperatedStates += "95fc448c-f33c-48bd-ad6a-11d060baa6b7|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "95fc448c-f33c-48bd-ad6a-11d060baa6b7", 0, SimPrimitives.NullString)

        SimCore.EnterState("95fc448c-f33c-48bd-ad6a-11d060baa6b7", _
            "REPORTING_OCCUPANCY_STATUS::DISTURBED::POM_OK")

        RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_OK_2

        P51out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Disturbed, _
            AbilityToBeForcedToClear.NotAble, POM_Status.OK, 0, DisturbanceStatus.No_disturb, _
            ChangeTrigger.CommandFromEIL))


    End Sub

    ''' <summary>
    ''' Disturbed/NOK report, entered from RtsDefault_DISTURBED or from POM_OK_2 on a "Power supply
    ''' NOK" edge.
    ''' </summary>
    Private Sub RtsEnter_POM_NOK_2()
        If Not OperatedStates.Contains("dc6327bf-e227-4952-9882-7d5e74ec078a|") Then OperatedStates += "dc6327bf-e227-4952-9882-7d5e74ec078a|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "dc6327bf-e227-4952-9882-7d5e74ec078a", 0, SimPrimitives.NullString)

        SimCore.EnterState("dc6327bf-e227-4952-9882-7d5e74ec078a", _
            "REPORTING_OCCUPANCY_STATUS::DISTURBED::POM_NOK")

        RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_NOK_2

        P51out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Disturbed, _
            AbilityToBeForcedToClear.NotAble, POM_Status.NOK, 0, DisturbanceStatus.No_disturb, _
            ChangeTrigger.CommandFromEIL))


    End Sub

    ''' <summary>
    ''' Disturbed report with POM_Status.NotApplicable; no change-event transition leaves this state
    ''' directly.
    ''' </summary>
    Private Sub RtsEnter_WITHOUT_POM_2()
        If Not OperatedStates.Contains("62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19|") Then OperatedStates += "62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19|"

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19", 0, SimPrimitives.NullString)

        SimCore.EnterState("62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19", _
            "REPORTING_OCCUPANCY_STATUS::DISTURBED::WITHOUT_POM")

        RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_WITHOUT_POM_2

        P51out.SendEvent(New Msg_TVPS_Occupancy_Status(OccupancyStatus.Disturbed, _
            AbilityToBeForcedToClear.NotAble, POM_Status.NotApplicable, 0, DisturbanceStatus.No_disturb, _
            ChangeTrigger.CommandFromEIL))


    End Sub

    ''' <summary>
    ''' Each exit guard compares the parent's field with this state, so a call when the state is not
    ''' current does nothing, and the RtsExitSSOf helpers can call the exit of whichever child is
    ''' current. Here the exit notice goes out before the children are exited, and the top-level
    ''' field is not cleared; the following entry overwrites it.
    ''' </summary>
    Private Sub RtsExit_REPORTING_OCCUPANCY_STATUS()
        If RtsCurrent_F_SCI_TDS_Report_Track_Circuit = RtsF_SCI_TDS_Report_Track_Circuit_States.RtsF_SCI_TDS_Report_Track_Circuit_States_REPORTING_OCCUPANCY_STATUS Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "8e35dc3a-e4b0-419b-917d-fa4629be5d8e", 0, SimPrimitives.NullString)

            RtsExitSSOf_REPORTING_OCCUPANCY_STATUS()

        End If
    End Sub

    ''' <summary>
    ''' WAITING has no substates, so its helper only records the id.
    ''' </summary>
    Private Sub RtsExit_WAITING()
        If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_WAITING Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "74a32f7d-f194-4b9d-919f-0ebad7a6dd40", 0, SimPrimitives.NullString)

            RtsExitSSOf_WAITING()

        End If
    End Sub

    ''' <summary>
    ''' Leaves VACANT and, through RtsExitSSOf_VACANT, its current substate.
    ''' RtsCurrent_REPORTING_OCCUPANCY_STATUS still reads VACANT until the caller's RtsDefault
    ''' method enters the target.
    ''' </summary>
    Private Sub RtsExit_VACANT()
        If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_VACANT Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "6774fc8e-39d2-4074-bd27-785e27807ad7", 0, SimPrimitives.NullString)

            RtsExitSSOf_VACANT()

        End If
    End Sub

    ''' <summary>
    ''' Same pattern as RtsExit_VACANT, cascading into the OCCUPIED substates.
    ''' </summary>
    Private Sub RtsExit_OCCUPIED()
        If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_OCCUPIED Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "d53d5460-db5e-4e36-bbd3-679c02f31731", 0, SimPrimitives.NullString)

            RtsExitSSOf_OCCUPIED()

        End If
    End Sub

    ''' <summary>
    ''' Same pattern as RtsExit_VACANT, cascading into the DISTURBED substates.
    ''' </summary>
    Private Sub RtsExit_DISTURBED()
        If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_DISTURBED Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "ebd6800f-afdc-446f-a2f0-348778a827fc", 0, SimPrimitives.NullString)

            RtsExitSSOf_DISTURBED()

        End If
    End Sub

    ''' <summary>
    ''' Leaf exit: no P51out message is sent on leaving; the next entry publishes the new status.
    ''' </summary>
    Private Sub RtsExit_POM_OK()
        If RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_OK Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "b9a8b23b-3dba-4695-8da6-33e88413345e", 0, SimPrimitives.NullString)

            RtsExitSSOf_POM_OK()

        End If
    End Sub

    Private Sub RtsExit_POM_NOK()
        If RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_NOK Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "6aec1142-b96b-4692-8e5e-4eabfad2a0e4", 0, SimPrimitives.NullString)

            RtsExitSSOf_POM_NOK()

        End If
    End Sub

    ''' <summary>
    ''' Reached only through RtsExitSSOf_VACANT, since RtsRunToCompletion has no Case that leaves
    ''' WITHOUT_POM directly.
    ''' </summary>
    Private Sub RtsExit_WITHOUT_POM()
        If RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_WITHOUT_POM Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "740b882f-cae3-43eb-bd5d-a78c7a15b447", 0, SimPrimitives.NullString)

            RtsExitSSOf_WITHOUT_POM()

        End If
    End Sub

    ''' <summary>
    ''' Leaf exit guarded by the OCCUPIED field; it leaves that field unchanged for the following
    ''' entry to overwrite.
    ''' </summary>
    Private Sub RtsExit_POM_NOK_1()
        If RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_NOK_1 Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "a7575ffd-7f89-468a-98b2-eed87b6ddfc4", 0, SimPrimitives.NullString)

            RtsExitSSOf_POM_NOK_1()

        End If
    End Sub

    Private Sub RtsExit_POM_OK_1()
        If RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_OK_1 Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "fc64e06b-7844-4a81-9cec-bde1d5de22bf", 0, SimPrimitives.NullString)

            RtsExitSSOf_POM_OK_1()

        End If
    End Sub

    ''' <summary>
    ''' Reached only through RtsExitSSOf_OCCUPIED when OCCUPIED itself is left.
    ''' </summary>
    Private Sub RtsExit_WITHOUT_POM_1()
        If RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_WITHOUT_POM_1 Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "2f15a2c8-bf2d-44b3-b2c7-3892431fef09", 0, SimPrimitives.NullString)

            RtsExitSSOf_WITHOUT_POM_1()

        End If
    End Sub

    ''' <summary>
    ''' Leaf exit guarded by the DISTURBED field, called for the ChgFlg12 transition or by
    ''' RtsExitSSOf_DISTURBED.
    ''' </summary>
    Private Sub RtsExit_POM_OK_2()
        If RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_OK_2 Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "95fc448c-f33c-48bd-ad6a-11d060baa6b7", 0, SimPrimitives.NullString)

            RtsExitSSOf_POM_OK_2()

        End If
    End Sub

    Private Sub RtsExit_POM_NOK_2()
        If RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_NOK_2 Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "dc6327bf-e227-4952-9882-7d5e74ec078a", 0, SimPrimitives.NullString)

            RtsExitSSOf_POM_NOK_2()

        End If
    End Sub

    ''' <summary>
    ''' Reached only through RtsExitSSOf_DISTURBED when DISTURBED itself is left.
    ''' </summary>
    Private Sub RtsExit_WITHOUT_POM_2()
        If RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_WITHOUT_POM_2 Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
                "62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19", 0, SimPrimitives.NullString)

            RtsExitSSOf_WITHOUT_POM_2()

        End If
    End Sub

    ''' <summary>
    ''' Default entry of the top composite: it notifies the initial pseudo-state, enters
    ''' REPORTING_OCCUPANCY_STATUS, notifies the default transition and enters WAITING. Both the
    ''' start transition and the ChgFlg1 restart use it, so either path ends in WAITING.
    ''' </summary>
    Private Sub RtsDefault_REPORTING_OCCUPANCY_STATUS()

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "1668273f-4b66-42b8-92b5-849770fc768b", 0, SimPrimitives.NullString)

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
            "1668273f-4b66-42b8-92b5-849770fc768b", 0, SimPrimitives.NullString)

        RtsEnter_REPORTING_OCCUPANCY_STATUS()

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
            "a9781ddb-7499-4159-adc0-445b4d0830ad", 0, SimPrimitives.NullString)

        RtsEnter_WAITING()
    End Sub

    ''' <summary>
    ''' Enters VACANT and then picks its substate from the latched POM input: "Power supply NOK"
    ''' gives POM_NOK, "Power supply OK" gives POM_OK, and any other value gives WITHOUT_POM.
    ''' </summary>
    Private Sub RtsDefault_VACANT()

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "c4db3f1e-9020-4791-8f96-705aa2caaf60", 0, SimPrimitives.NullString)

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
            "c4db3f1e-9020-4791-8f96-705aa2caaf60", 0, SimPrimitives.NullString)

        RtsEnter_VACANT()

        ' For example, a latched "Power supply OK" fails this test, matches the ElseIf and ends in
        ' POM_OK with a Vacant/OK message. The transition id notified first is the same in all
        ' three branches.
        If d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK" Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "e6e926bc-ae22-4de4-9199-978280f6b4be", 0, SimPrimitives.NullString)

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "006df2ea-9c3b-46a8-a9b0-ab9fd3b77101", 0, SimPrimitives.NullString)

            RtsEnter_POM_NOK()

        ElseIf d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK" Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "e6e926bc-ae22-4de4-9199-978280f6b4be", 0, SimPrimitives.NullString)

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "f6e7379e-5062-4f96-ab86-09dc9f9acea0", 0, SimPrimitives.NullString)

            RtsEnter_POM_OK()

        Else

            ' Reached for any POM value other than the two literals compared above.
            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "e6e926bc-ae22-4de4-9199-978280f6b4be", 0, SimPrimitives.NullString)

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "6bd585ed-3784-4b03-af1c-0b615713ac78", 0, SimPrimitives.NullString)

            RtsEnter_WITHOUT_POM()

        End If
    End Sub

    ''' <summary>
    ''' Same choice as RtsDefault_VACANT, entering OCCUPIED and then POM_NOK_1, POM_OK_1 or
    ''' WITHOUT_POM_1.
    ''' </summary>
    Private Sub RtsDefault_OCCUPIED()

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "6df6c814-630e-477b-85c0-363233838df9", 0, SimPrimitives.NullString)

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
            "6df6c814-630e-477b-85c0-363233838df9", 0, SimPrimitives.NullString)

        RtsEnter_OCCUPIED()

        If d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK" Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "0de4ad83-264e-4787-acde-0bab785fc07b", 0, SimPrimitives.NullString)

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "49d98f13-2e36-40be-bc68-8077466179e8", 0, SimPrimitives.NullString)

            RtsEnter_POM_NOK_1()

        ElseIf d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK" Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "0de4ad83-264e-4787-acde-0bab785fc07b", 0, SimPrimitives.NullString)

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "b68f205e-115e-40fc-9521-67236b2ae2bb", 0, SimPrimitives.NullString)

            RtsEnter_POM_OK_1()

        Else

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "0de4ad83-264e-4787-acde-0bab785fc07b", 0, SimPrimitives.NullString)

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "e214b8ac-300e-486d-b2c2-6b6e6806ba85", 0, SimPrimitives.NullString)

            RtsEnter_WITHOUT_POM_1()

        End If
    End Sub

    ''' <summary>
    ''' Same choice as RtsDefault_VACANT, entering DISTURBED and then POM_NOK_2, POM_OK_2 or
    ''' WITHOUT_POM_2.
    ''' </summary>
    Private Sub RtsDefault_DISTURBED()

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsENTER_BASIC_STATE, _
            "7bc12e25-4ef5-4713-b849-1a6179e1b5dc", 0, SimPrimitives.NullString)

        SimPrimitives.RtsNotify(Me, _
            SimPrimitives.NotifyEnum.RtsEXIT_BASIC_STATE, _
            "7bc12e25-4ef5-4713-b849-1a6179e1b5dc", 0, SimPrimitives.NullString)

        RtsEnter_DISTURBED()

        If d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK" Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "19f7dcbe-c68e-40a5-8d3a-e3c64274191a", 0, SimPrimitives.NullString)

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "e48ab2b3-9388-4e1a-93bb-529dbde40ca1", 0, SimPrimitives.NullString)

            RtsEnter_POM_NOK_2()

        ElseIf d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK" Then

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "19f7dcbe-c68e-40a5-8d3a-e3c64274191a", 0, SimPrimitives.NullString)

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "f9142223-c19d-4a25-8f86-b9f6396cec87", 0, SimPrimitives.NullString)

            RtsEnter_POM_OK_2()

        Else

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "19f7dcbe-c68e-40a5-8d3a-e3c64274191a", 0, SimPrimitives.NullString)

            SimPrimitives.RtsNotify(Me, _
                SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                "73fe517b-8d02-4900-a46c-e6e85cbedc6e", 0, SimPrimitives.NullString)

            RtsEnter_WITHOUT_POM_2()

        End If
    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, _
        ByRef TheEvent As String, _
        ByRef Params As SimStringArray, _
        ByRef pInstance As F_SCI_TDS_Report_Track_Circuit)

    End Sub

    ''' <summary>
    ''' Read callback registered in SMGInitialize. pInstance is the object read; Name selects a
    ''' state field by its exact spelling, and the field's text is written into Value. The names
    ''' "$ClassID", "$Model" and "$AttributeNames" return fixed ids or the list of names. RetValue
    ''' carries the converter's result, or 0 when no field name matched.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, _
        ByRef Name As String, _
        ByRef Value As String, _
        ByVal buflen As Integer, _
        ByRef pInstance As F_SCI_TDS_Report_Track_Circuit)

        Dim RetVal As Integer = 0

        If Name = "RtsCurrent_F_SCI_TDS_Report_Track_Circuit" Then

            ' ConvertToString writes the text into Value; its return code is handed back through
            ' RetValue at the end.
            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_TDS_Report_Track_Circuit, _
                "RtsF_SCI_TDS_Report_Track_Circuit_States")

        End If

        If Name = "RtsCurrent_REPORTING_OCCUPANCY_STATUS" Then

            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_OCCUPANCY_STATUS, _
                "RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States")

        End If

        If Name = "RtsCurrent_VACANT" Then

            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_VACANT, _
                "RtsF_SCI_TDS_Report_Track_CircuitVACANT_States")

        End If

        If Name = "RtsCurrent_OCCUPIED" Then

            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OCCUPIED, _
                "RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States")

        End If

        If Name = "RtsCurrent_DISTURBED" Then

            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_DISTURBED, _
                "RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States")

        End If

        If Name = "RtsBusy" Then

            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, _
                "SMSupport.RtsSemaphore")

        End If

        If Name = "RtsCurrent_F_SCI_TDS_Report_Track_Circuit" Then

            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_TDS_Report_Track_Circuit, _
                "RtsF_SCI_TDS_Report_Track_Circuit_States")

        End If

        If Name = "RtsCurrent_REPORTING_OCCUPANCY_STATUS" Then

            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_REPORTING_OCCUPANCY_STATUS, _
                "RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States")

        End If

        If Name = "RtsCurrent_VACANT" Then

            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_VACANT, _
                "RtsF_SCI_TDS_Report_Track_CircuitVACANT_States")

        End If

        If Name = "RtsCurrent_OCCUPIED" Then

            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OCCUPIED, _
                "RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States")

        End If

        If Name = "RtsCurrent_DISTURBED" Then

            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_DISTURBED, _
                "RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States")

        End If

        If Name = "RtsBusy" Then

            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, _
                "SMSupport.RtsSemaphore")

        End If

        ' The same class id that SMGInitialize registered, returned as a constant.
        If Name = "$ClassID" Then
            Value = "ab26875d-931f-4a5a-98a6-13f7d13adeaa"
        End If

        ' The same model id that SMGInitialize passed to SimSetModelId.
        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If

        ' The list starts with the count "12", and each name is appended after a "|", giving
        ' "12|RtsCurrent_F_SCI_TDS_Report_Track_Circuit|...", so a reader can split on "|" and
        ' check the count.
        If Name = "$AttributeNames" Then
            Value = "12"

            Value += "|RtsCurrent_F_SCI_TDS_Report_Track_Circuit"

            Value += "|RtsCurrent_REPORTING_OCCUPANCY_STATUS"

            Value += "|RtsCurrent_VACANT"

            Value += "|RtsCurrent_OCCUPIED"

            Value += "|RtsCurrent_DISTURBED"

            Value += "|RtsBusy"

            Value += "|RtsCurrent_F_SCI_TDS_Report_Track_Circuit"

            Value += "|RtsCurrent_REPORTING_OCCUPANCY_STATUS"

            Value += "|RtsCurrent_VACANT"

            Value += "|RtsCurrent_OCCUPIED"

            Value += "|RtsCurrent_DISTURBED"

            Value += "|RtsBusy"

        End If

        RetValue = RetVal
    End Sub

    ''' <summary>
    ''' Write callback: converts Value to the named field's type. Both the exact name and its
    ''' all-lowercase spelling are accepted; other casings match nothing and leave RetValue 0. Only
    ''' the field is assigned: no exit or entry actions run, no id is added to OperatedStates and no
    ''' message is sent, so a written state takes effect at the next RtsRunToCompletion.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, _
        ByRef Name As String, _
        ByRef Value As String, _
        ByRef pInstance As F_SCI_TDS_Report_Track_Circuit)

        Dim RetVal As Integer = 0

        If Name = "RtsCurrent_F_SCI_TDS_Report_Track_Circuit" Then

            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_TDS_Report_Track_Circuit, Value, _
                "RtsF_SCI_TDS_Report_Track_Circuit_States", GetType(RtsF_SCI_TDS_Report_Track_Circuit_States))

        ElseIf Name = "rtscurrent_f_sci_tds_report_track_circuit" Then

            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_TDS_Report_Track_Circuit, Value, _
                "RtsF_SCI_TDS_Report_Track_Circuit_States", GetType(RtsF_SCI_TDS_Report_Track_Circuit_States))

        End If

        If Name = "RtsCurrent_REPORTING_OCCUPANCY_STATUS" Then

            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_REPORTING_OCCUPANCY_STATUS, Value, _
                "RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States", GetType(RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States))

        ElseIf Name = "rtscurrent_reporting_occupancy_status" Then

            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_REPORTING_OCCUPANCY_STATUS, Value, _
                "RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States", GetType(RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States))

        End If

        If Name = "RtsCurrent_VACANT" Then

            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_VACANT, Value, _
                "RtsF_SCI_TDS_Report_Track_CircuitVACANT_States", GetType(RtsF_SCI_TDS_Report_Track_CircuitVACANT_States))

        ElseIf Name = "rtscurrent_vacant" Then

            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_VACANT, Value, _
                "RtsF_SCI_TDS_Report_Track_CircuitVACANT_States", GetType(RtsF_SCI_TDS_Report_Track_CircuitVACANT_States))

        End If

        If Name = "RtsCurrent_OCCUPIED" Then

            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OCCUPIED, Value, _
                "RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States", GetType(RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States))

        ElseIf Name = "rtscurrent_occupied" Then

            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OCCUPIED, Value, _
                "RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States", GetType(RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States))

        End If

        If Name = "RtsCurrent_DISTURBED" Then

            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_DISTURBED, Value, _
                "RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States", GetType(RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States))

        ElseIf Name = "rtscurrent_disturbed" Then

            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_DISTURBED, Value, _
                "RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States", GetType(RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States))

        End If

        If Name = "RtsBusy" Then

            ' Writing this name replaces the semaphore object that SMGInitialize and
            ' RtsStart_Status_Report lock.
            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, _
                "SMSupport.RtsSemaphore", GetType(RtsSemaphore))

        ElseIf Name = "rtsbusy" Then

            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, _
                "SMSupport.RtsSemaphore", GetType(RtsSemaphore))

        End If

        RetValue = RetVal
    End Sub

    ''' <summary>
    ''' Handler for the Start_Status_Report message. Under RtsBusy it tries the WAITING exit, then
    ''' runs RtsRunToCompletion until it returns False. The loop passes ChangeEventsActive False, so
    ''' no change-event transition fires here; those wait for RunChangeEvents later in the same
    ''' SMQueueStep.
    ''' </summary>
    Public Sub RtsStart_Status_Report()
        Dim RetValue As Boolean
        RtsBase.RtsLock(RtsBusy)
        RtsStart_Status_Report_In_F_SCI_TDS_Report_Track_Circuit(RetValue)
        ' Forces at least one pass whether or not the message was taken. In a started machine
        ' outside WAITING, the message changes nothing and that pass returns False.
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While

        RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Passes the event down only when the top level is in REPORTING_OCCUPANCY_STATUS; RetValue
    ''' tells the caller whether a child took it.
    ''' </summary>
    Private Sub RtsStart_Status_Report_In_F_SCI_TDS_Report_Track_Circuit(ByRef RetValue As Boolean)
        If RtsCurrent_F_SCI_TDS_Report_Track_Circuit = RtsF_SCI_TDS_Report_Track_Circuit_States.RtsF_SCI_TDS_Report_Track_Circuit_States_REPORTING_OCCUPANCY_STATUS Then

            RtsStart_Status_Report_In_REPORTING_OCCUPANCY_STATUS(RetValue)
            If RetValue Then
                RetValue = True : Exit Sub
            End If

        End If
        RetValue = False : Exit Sub
    End Sub

    ''' <summary>
    ''' The event is taken only in WAITING; in VACANT, OCCUPIED or DISTURBED it returns False and
    ''' the state is kept. The latched occupancy text picks the target: "TVPS is in state occupied"
    ''' gives OCCUPIED, "TVPS is in state vacant" gives VACANT, and any other value gives DISTURBED.
    ''' </summary>
    Private Sub RtsStart_Status_Report_In_REPORTING_OCCUPANCY_STATUS(ByRef RetValue As Boolean)
        If RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_WAITING Then

            If d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied" Then

                ' WAITING is exited before the notices and the target's RtsDefault method runs,
                ' the same exit-transition-entry order as in RtsRunToCompletion; the first
                ' transition id is shared by all three branches.
                RtsExit_WAITING()

                SimPrimitives.RtsNotify(Me, _
                    SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                    "be2ff872-e68b-4421-a45d-de3070763124", 0, SimPrimitives.NullString)

                SimPrimitives.RtsNotify(Me, _
                    SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                    "31ca7654-879a-48ba-9c1a-a36c8d5a6894", 0, SimPrimitives.NullString)

                RtsDefault_OCCUPIED()

                RetValue = True : Exit Sub

            ElseIf d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant" Then

                RtsExit_WAITING()

                SimPrimitives.RtsNotify(Me, _
                    SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                    "be2ff872-e68b-4421-a45d-de3070763124", 0, SimPrimitives.NullString)

                SimPrimitives.RtsNotify(Me, _
                    SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                    "facf8e47-7cf4-4865-a43e-5e04ac7fac99", 0, SimPrimitives.NullString)

                RtsDefault_VACANT()

                RetValue = True : Exit Sub

            Else

                ' Fallback branch: for example, a latched "TVPS is in state disturbed" reaches
                ' here and enters DISTURBED with a substate chosen from the POM input.
                RtsExit_WAITING()

                SimPrimitives.RtsNotify(Me, _
                    SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                    "be2ff872-e68b-4421-a45d-de3070763124", 0, SimPrimitives.NullString)

                SimPrimitives.RtsNotify(Me, _
                    SimPrimitives.NotifyEnum.RtsEXECUTE_TRANSITION, _
                    "3360b52e-aa2a-48fe-93c7-4f5f9880048b", 0, SimPrimitives.NullString)

                RtsDefault_DISTURBED()

                RetValue = True : Exit Sub

            End If
        End If
        RetValue = False : Exit Sub
    End Sub

    ''' <summary>
    ''' Runs after the parent's exit notice. It records the id, exits whichever child is current
    ''' (each child exit cascades into its own substates), then marks the region NotIn so
    ''' RtsRunToCompletion skips it.
    ''' </summary>
    Private Sub RtsExitSSOf_REPORTING_OCCUPANCY_STATUS()
        If Not OperatedStates.Contains("8e35dc3a-e4b0-419b-917d-fa4629be5d8e|") Then OperatedStates += "8e35dc3a-e4b0-419b-917d-fa4629be5d8e|"

        Select Case RtsCurrent_REPORTING_OCCUPANCY_STATUS

            Case RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_WAITING
                RtsExit_WAITING()
            Case RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_VACANT
                RtsExit_VACANT()
            Case RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_OCCUPIED
                RtsExit_OCCUPIED()
            Case RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_DISTURBED
                RtsExit_DISTURBED()
        End Select

        RtsCurrent_REPORTING_OCCUPANCY_STATUS = RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States.RtsF_SCI_TDS_Report_Track_CircuitREPORTING_OCCUPANCY_STATUS_States_NotIn_REPORTING_OCCUPANCY_STATUS
    End Sub

    ''' <summary>
    ''' Leaf helpers only record the id in OperatedStates, since there is nothing below them to
    ''' exit.
    ''' </summary>
    Private Sub RtsExitSSOf_WAITING()
        If Not OperatedStates.Contains("74a32f7d-f194-4b9d-919f-0ebad7a6dd40|") Then OperatedStates += "74a32f7d-f194-4b9d-919f-0ebad7a6dd40|"

    End Sub

    ''' <summary>
    ''' RtsCurrent_VACANT becomes NotIn_VACANT here. This stops the VACANT Select in
    ''' RtsRunToCompletion from matching once VACANT has been left.
    ''' </summary>
    Private Sub RtsExitSSOf_VACANT()
        If Not OperatedStates.Contains("6774fc8e-39d2-4074-bd27-785e27807ad7|") Then OperatedStates += "6774fc8e-39d2-4074-bd27-785e27807ad7|"

        Select Case RtsCurrent_VACANT

            Case RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_OK
                RtsExit_POM_OK()
            Case RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_POM_NOK
                RtsExit_POM_NOK()
            Case RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_WITHOUT_POM
                RtsExit_WITHOUT_POM()
        End Select

        RtsCurrent_VACANT = RtsF_SCI_TDS_Report_Track_CircuitVACANT_States.RtsF_SCI_TDS_Report_Track_CircuitVACANT_States_NotIn_VACANT
    End Sub

    ''' <summary>
    ''' Same cascade for OCCUPIED, ending with NotIn_OCCUPIED.
    ''' </summary>
    Private Sub RtsExitSSOf_OCCUPIED()
        If Not OperatedStates.Contains("d53d5460-db5e-4e36-bbd3-679c02f31731|") Then OperatedStates += "d53d5460-db5e-4e36-bbd3-679c02f31731|"

        Select Case RtsCurrent_OCCUPIED

            Case RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_NOK_1
                RtsExit_POM_NOK_1()
            Case RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_POM_OK_1
                RtsExit_POM_OK_1()
            Case RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_WITHOUT_POM_1
                RtsExit_WITHOUT_POM_1()
        End Select

        RtsCurrent_OCCUPIED = RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States.RtsF_SCI_TDS_Report_Track_CircuitOCCUPIED_States_NotIn_OCCUPIED
    End Sub

    ''' <summary>
    ''' Same cascade for DISTURBED, ending with NotIn_DISTURBED.
    ''' </summary>
    Private Sub RtsExitSSOf_DISTURBED()
        If Not OperatedStates.Contains("ebd6800f-afdc-446f-a2f0-348778a827fc|") Then OperatedStates += "ebd6800f-afdc-446f-a2f0-348778a827fc|"

        Select Case RtsCurrent_DISTURBED

            Case RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_OK_2
                RtsExit_POM_OK_2()
            Case RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_POM_NOK_2
                RtsExit_POM_NOK_2()
            Case RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_WITHOUT_POM_2
                RtsExit_WITHOUT_POM_2()
        End Select

        RtsCurrent_DISTURBED = RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States.RtsF_SCI_TDS_Report_Track_CircuitDISTURBED_States_NotIn_DISTURBED
    End Sub

    Private Sub RtsExitSSOf_POM_OK()
        If Not OperatedStates.Contains("b9a8b23b-3dba-4695-8da6-33e88413345e|") Then OperatedStates += "b9a8b23b-3dba-4695-8da6-33e88413345e|"

    End Sub

    Private Sub RtsExitSSOf_POM_NOK()
        If Not OperatedStates.Contains("6aec1142-b96b-4692-8e5e-4eabfad2a0e4|") Then OperatedStates += "6aec1142-b96b-4692-8e5e-4eabfad2a0e4|"

    End Sub

    Private Sub RtsExitSSOf_WITHOUT_POM()
        If Not OperatedStates.Contains("740b882f-cae3-43eb-bd5d-a78c7a15b447|") Then OperatedStates += "740b882f-cae3-43eb-bd5d-a78c7a15b447|"

    End Sub

    Private Sub RtsExitSSOf_POM_NOK_1()
        If Not OperatedStates.Contains("a7575ffd-7f89-468a-98b2-eed87b6ddfc4|") Then OperatedStates += "a7575ffd-7f89-468a-98b2-eed87b6ddfc4|"

    End Sub

    Private Sub RtsExitSSOf_POM_OK_1()
        If Not OperatedStates.Contains("fc64e06b-7844-4a81-9cec-bde1d5de22bf|") Then OperatedStates += "fc64e06b-7844-4a81-9cec-bde1d5de22bf|"

    End Sub

    Private Sub RtsExitSSOf_WITHOUT_POM_1()
        If Not OperatedStates.Contains("2f15a2c8-bf2d-44b3-b2c7-3892431fef09|") Then OperatedStates += "2f15a2c8-bf2d-44b3-b2c7-3892431fef09|"

    End Sub

    Private Sub RtsExitSSOf_POM_OK_2()
        If Not OperatedStates.Contains("95fc448c-f33c-48bd-ad6a-11d060baa6b7|") Then OperatedStates += "95fc448c-f33c-48bd-ad6a-11d060baa6b7|"

    End Sub

    Private Sub RtsExitSSOf_POM_NOK_2()
        If Not OperatedStates.Contains("dc6327bf-e227-4952-9882-7d5e74ec078a|") Then OperatedStates += "dc6327bf-e227-4952-9882-7d5e74ec078a|"

    End Sub

    Private Sub RtsExitSSOf_WITHOUT_POM_2()
        If Not OperatedStates.Contains("62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19|") Then OperatedStates += "62e93de7-0a7e-47b4-90d6-0fb0ae4f1d19|"

    End Sub

    ''' <summary>
    ''' Records the time passed in by SMQueueStep and reports a TTL of 10000, in Duration's units,
    ''' back to the caller; no state changes here.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, _
        ByRef TTL As Duration)

        Dim CallTTL As Duration = 10000

        CurrentTime = NewCurrentTime
        TTL = CallTTL

    End Sub

    ''' <summary>
    ''' Per-step entry point. On the first call it loops RtsRunToCompletion with change events off,
    ''' which takes only the start transition into WAITING, and SMStarted keeps this from repeating.
    ''' Then it dispatches the queued messages, updates time and TTL, and evaluates change events
    ''' last, so a Start_Status_Report handled in this step is in effect before input edges are
    ''' tested.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If Not SMStarted Then
            Dim RetValue As Boolean

            RetValue = True

            While RetValue
                RtsRunToCompletion(RetValue)
            End While

            SMStarted = True
        End If
        ' GetQueue is Overridable, so a derived class can supply another queue for this dispatch.
        GetQueue().DispatchAllExisting(Me)

        SMStep(CurrentTime, TTL)

        RunChangeEvents()
    End Sub

    ''' <summary>
    ''' Turns input changes into transitions. First it sets each ChgFlg to the rising edge of its
    ''' expression against the value saved by the previous call, clears OperatedStates and makes
    ''' thirteen passes. Then, while the input ports report further events, it compares masked and
    ''' unmasked readings and runs each edge found on its own. At the end every flag is cleared.
    ''' </summary>
    Public Sub RunChangeEvents()

        Dim RetValue As Boolean = False

        Dim ExprValueLast5 As Boolean
        Dim ExprValue5 As Boolean
        Dim ExprValueLast13 As Boolean
        Dim ExprValue13 As Boolean
        Dim ExprValueLast3 As Boolean
        Dim ExprValue3 As Boolean
        Dim ExprValueLast9 As Boolean
        Dim ExprValue9 As Boolean
        Dim ExprValueLast11 As Boolean
        Dim ExprValue11 As Boolean
        Dim ExprValueLast2 As Boolean
        Dim ExprValue2 As Boolean
        Dim ExprValueLast4 As Boolean
        Dim ExprValue4 As Boolean
        Dim ExprValueLast1 As Boolean
        Dim ExprValue1 As Boolean
        Dim ExprValueLast7 As Boolean
        Dim ExprValue7 As Boolean
        Dim ExprValueLast8 As Boolean
        Dim ExprValue8 As Boolean
        Dim ExprValueLast10 As Boolean
        Dim ExprValue10 As Boolean
        Dim ExprValueLast12 As Boolean
        Dim ExprValue12 As Boolean
        Dim ExprValueLast6 As Boolean
        Dim ExprValue6 As Boolean

        ' Flags 5, 8 and 13 share one expression but guard different source states; keeping one
        ' flag per transition lets the loop below raise them separately.
        ExprValue5 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK"
        ' Worked case: ChgFlgLast5 False with the input now reading "Power supply OK" gives True;
        ' on the next call, with the value unchanged, ChgFlgLast5 is True and the flag is False
        ' again.
        ChgFlg5 = EvalTrigger(ExprValue5, ChgFlgLast5)

        ExprValue13 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK"
        ChgFlg13 = EvalTrigger(ExprValue13, ChgFlgLast13)

        ExprValue3 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state disturbed"
        ChgFlg3 = EvalTrigger(ExprValue3, ChgFlgLast3)

        ExprValue9 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK"
        ChgFlg9 = EvalTrigger(ExprValue9, ChgFlgLast9)

        ExprValue11 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant"
        ChgFlg11 = EvalTrigger(ExprValue11, ChgFlgLast11)

        ExprValue2 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied"
        ChgFlg2 = EvalTrigger(ExprValue2, ChgFlgLast2)

        ExprValue4 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK"
        ChgFlg4 = EvalTrigger(ExprValue4, ChgFlgLast4)

        ' True when the PDI state equals any of the three listed values; VB's Or evaluates all
        ' three comparisons.
        ExprValue1 = d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or _
             d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or _
             d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"

        ChgFlg1 = EvalTrigger(ExprValue1, ChgFlgLast1)

        ExprValue7 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant"
        ChgFlg7 = EvalTrigger(ExprValue7, ChgFlgLast7)

        ExprValue8 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK"
        ChgFlg8 = EvalTrigger(ExprValue8, ChgFlgLast8)

        ExprValue10 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied"
        ChgFlg10 = EvalTrigger(ExprValue10, ChgFlgLast10)

        ExprValue12 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK"
        ChgFlg12 = EvalTrigger(ExprValue12, ChgFlgLast12)

        ExprValue6 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state disturbed"
        ChgFlg6 = EvalTrigger(ExprValue6, ChgFlgLast6)

        'Reset operated states
        OperatedStates = ""

        ' Thirteen passes, one per change flag, since a pass fires at most one transition.
        ' OperatedStates grows across the passes, so a state touched in one pass is not left in a
        ' later one. Worked case: in VACANT::POM_OK with "occupied" and "Power supply NOK" edges
        ' at once, pass 1 moves to POM_NOK, pass 2 fires ChgFlg2 into OCCUPIED::POM_NOK_1, and
        ' later passes find nothing.
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)

        'Save trigger flag values for next time
        ChgFlgLast5 = ExprValue5
        ' These are the readings taken before the passes, so the next call measures its edges from
        ' them.
        ChgFlgLast13 = ExprValue13
        ChgFlgLast3 = ExprValue3
        ChgFlgLast9 = ExprValue9
        ChgFlgLast11 = ExprValue11
        ChgFlgLast2 = ExprValue2
        ChgFlgLast4 = ExprValue4
        ChgFlgLast1 = ExprValue1
        ChgFlgLast7 = ExprValue7
        ChgFlgLast8 = ExprValue8
        ChgFlgLast10 = ExprValue10
        ChgFlgLast12 = ExprValue12
        ChgFlgLast6 = ExprValue6

        ' Each iteration handles further input events counted down by DecrementInPorts, testing
        ' edges with the masked reading as the old value and the unmasked reading as the new one.
        While DecrementInPorts()
            'Determine triggered activities
            '------------------------------
            MaskInPorts(True)

            ExprValueLast5 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK"
            ExprValueLast13 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK"
            ExprValueLast3 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state disturbed"
            ExprValueLast9 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK"
            ExprValueLast11 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant"
            ExprValueLast2 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied"
            ExprValueLast4 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK"
            ExprValueLast1 = d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or _
                             d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or _
                             d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"

            ExprValueLast7 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant"
            ExprValueLast8 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK"
            ExprValueLast10 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied"
            ExprValueLast12 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK"
            ExprValueLast6 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state disturbed"

            ' Readings after unmasking are the current values; a flag can fire in this iteration
            ' only where its expression went from False on the masked reading to True here.
            MaskInPorts(False)

            ExprValue5 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK"
            ExprValue13 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK"
            ExprValue3 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state disturbed"
            ExprValue9 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK"
            ExprValue11 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant"
            ExprValue2 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied"
            ExprValue4 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK"
            ExprValue1 = d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP" Or _
                 d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI" Or _
                 d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED"
            ExprValue7 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state vacant"
            ExprValue8 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply OK"
            ExprValue10 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state occupied"
            ExprValue12 = d47in_Report_POM_Status.GetLatchedValue() = "Power supply NOK"
            ExprValue6 = d45in_Reported_TVPS_Occupancy_Status.GetLatchedValue() = "TVPS is in state disturbed"

            ' Snapshots taken before the If chain rewrites the flags. Each test uses its snapshot,
            ' so a flag cleared by an earlier If can still fire here, but a flag that was False on
            ' entry to the iteration cannot.
            Dim ChgFlgNow5 As Boolean = ChgFlg5
            Dim ChgFlgNow13 As Boolean = ChgFlg13
            Dim ChgFlgNow3 As Boolean = ChgFlg3
            Dim ChgFlgNow9 As Boolean = ChgFlg9
            Dim ChgFlgNow11 As Boolean = ChgFlg11
            Dim ChgFlgNow2 As Boolean = ChgFlg2
            Dim ChgFlgNow4 As Boolean = ChgFlg4
            Dim ChgFlgNow1 As Boolean = ChgFlg1
            Dim ChgFlgNow7 As Boolean = ChgFlg7
            Dim ChgFlgNow8 As Boolean = ChgFlg8
            Dim ChgFlgNow10 As Boolean = ChgFlg10
            Dim ChgFlgNow12 As Boolean = ChgFlg12
            Dim ChgFlgNow6 As Boolean = ChgFlg6

            ' Raises this flag alone, clears OperatedStates and runs one pass, so its transition
            ' is judged apart from the other flags. For example, ChgFlgNow5 True, a masked "Power
            ' supply NOK" and an unmasked "Power supply OK" move VACANT::POM_NOK to POM_OK if that
            ' state is current.
            If ChgFlgNow5 And ExprValue5 And Not ExprValueLast5 Then
                ChgFlg5 = True
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If

            If ChgFlgNow13 And ExprValue13 And Not ExprValueLast13 Then
                ChgFlg5 = False
                ChgFlg13 = True
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If

            If ChgFlgNow3 And ExprValue3 And Not ExprValueLast3 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = True
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If

            If ChgFlgNow9 And ExprValue9 And Not ExprValueLast9 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = True
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If

            If ChgFlgNow11 And ExprValue11 And Not ExprValueLast11 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = True
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If

            If ChgFlgNow2 And ExprValue2 And Not ExprValueLast2 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = True
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If

            If ChgFlgNow4 And ExprValue4 And Not ExprValueLast4 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = True
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If

            ' The PDI restart fired here re-enters WAITING, after which none of the occupancy or
            ' POM transitions applies until a Start_Status_Report arrives.
            If ChgFlgNow1 And ExprValue1 And Not ExprValueLast1 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = True
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If

            If ChgFlgNow7 And ExprValue7 And Not ExprValueLast7 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = True
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If

            If ChgFlgNow8 And ExprValue8 And Not ExprValueLast8 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = True
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If

            If ChgFlgNow10 And ExprValue10 And Not ExprValueLast10 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = True
                ChgFlg12 = False
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If

            If ChgFlgNow12 And ExprValue12 And Not ExprValueLast12 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = True
                ChgFlg6 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If

            If ChgFlgNow6 And ExprValue6 And Not ExprValueLast6 Then
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg9 = False
                ChgFlg11 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg12 = False
                ChgFlg6 = True
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)

            End If
        End While

        ' Cleared so that a flag raised in this call cannot fire a transition in a later call; the
        ' next call recomputes every flag through EvalTrigger.
        ChgFlg5 = False
        ChgFlg13 = False
        ChgFlg3 = False
        ChgFlg9 = False
        ChgFlg11 = False
        ChgFlg2 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg7 = False
        ChgFlg8 = False
        ChgFlg10 = False
        ChgFlg12 = False
        ChgFlg6 = False
    End Sub

    ''' <summary>
    ''' A guarded transition fires only when all three conditions hold: change events are active,
    ''' ThisState's id with its "|" is not yet in OperatedStates, and the flag passed as ExprValue
    ''' is True. With ChangeEventActive False it returns False whatever the flag, which keeps the
    ''' start and message loops out of change-event transitions.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, _
        ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim RetVal As Boolean = False

        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState & "|") Then
                If ExprValue Then
                    RetVal = True
                End If
            End If
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Rising-edge test: True only for ExprValue True with LastExprValue False; True/True,
    ''' False/True and False/False all give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, _
        ByVal LastExprValue As Boolean) As Boolean

        Dim RetVal As Boolean = False
        If ExprValue And Not LastExprValue Then
            RetVal = True
        End If
        Return RetVal
    End Function

    ' returns true if at least one input port received an event
    Public Function DecrementInPorts() As Boolean
        Dim RetVal As Boolean = False

        ' VB's Or does not short-circuit, so every port's Decrement runs on each call even after
        ' RetVal is True.
        RetVal = RetVal Or d45in_Reported_TVPS_Occupancy_Status.Decrement
        RetVal = RetVal Or d46in_Reported_Ability_To_Be_Forced_To_Clear.Decrement
        RetVal = RetVal Or d47in_Report_POM_Status.Decrement
        RetVal = RetVal Or d50in_PDI_Connection_State.Decrement

        Return RetVal
    End Function

    ' Masks or unmasks the input ports for re-evaluation of boolean
    ' expressions in change events (needed to prevent re-triggering when
    ' evaluating which guard to follow)
    Public Sub MaskInPorts(ByVal What As Boolean)
        ' Applies the same mask setting to all four input ports, including d46in, which no trigger
        ' expression here reads.
        d45in_Reported_TVPS_Occupancy_Status.Mask(What)
        d46in_Reported_Ability_To_Be_Forced_To_Clear.Mask(What)
        d47in_Report_POM_Status.Mask(What)
        d50in_PDI_Connection_State.Mask(What)
    End Sub

    ''' <summary>
    ''' Returns the queue that SMQueueStep dispatches from.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' Queue that routes messages to the state machine by numeric id.
    ''' </summary>
    Protected Class F_SCI_TDS_Report_Track_CircuitSMQueue
        Inherits SMQueue

        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            ' Sender is stored before the Select, so it is set for each dispatched message
            ' whatever its id.
            DirectCast(Target, F_SCI_TDS_Report_Track_Circuit).Sender = Msg.GetSender()

            Select Case Msg.GetId()
                ' Id 5 is handled as Start_Status_Report; DirectCast throws InvalidCastException
                ' if a message with this id is of another type. Other ids fall through the Select
                ' with no effect.
                Case 5
                    Dim Msg_As_Start_Status_Report As Start_Status_Report = DirectCast(Msg, Start_Status_Report)
                    DirectCast(Target, F_SCI_TDS_Report_Track_Circuit).RtsStart_Status_Report()
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Output port on which the nine leaf entries publish Msg_TVPS_Occupancy_Status.
    ''' </summary>
    Protected P51out As SySimFWK.OOutputPort(Of SCI_TDS_Track_Circuits)
    ''' <summary>
    ''' Latched PDI connection state; drives ChgFlg1.
    ''' </summary>
    Protected d50in_PDI_Connection_State As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' Decremented and masked with the other inputs, but no guard in this class reads it.
    ''' </summary>
    Protected d46in_Reported_Ability_To_Be_Forced_To_Clear As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' Latched occupancy text, read by RtsStart_Status_Report_In_REPORTING_OCCUPANCY_STATUS and by
    ''' flags 2, 3, 6, 7, 10 and 11.
    ''' </summary>
    Protected d45in_Reported_TVPS_Occupancy_Status As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' Latched POM status text, read by the three RtsDefault methods and by flags 4, 5, 8, 9, 12
    ''' and 13.
    ''' </summary>
    Protected d47in_Report_POM_Status As SySimFWK.OInputPort(Of String)
    Protected p3inout As SySimFWK.OInputOutputPort(Of F_SCI_Specific)

End Class
End Namespace

Option Explicit On
Imports System
Imports SyITF
Imports SySimFWK
Imports SystemTrace
Imports SMSupport
Imports TimingSet
Imports Ops
Imports Objects
Imports SimSupport

Namespace Simulation_Package


<System.ComponentModel.ToolboxItem(False)>
Partial Public Class S_SCI_TDS_Receive_Track_Circuit
    Inherits SMSupport.SMQueued
    
    '--> Functions and procedures


    'S_SCI_TDS_Receive_Track_Circuit - Runs to completion semantics
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim RtsMsgName As String = Nothing
            Select Case RtsCurrent_S_SCI_TDS_Receive_Track_Circuit

                Case RtsS_SCI_TDS_Receive_Track_Circuit_States.RtsS_SCI_TDS_Receive_Track_Circuit_States_NotIn_S_SCI_TDS_Receive_Track_Circuit

                RtsMsgName = "3154c672-fb93-4ba0-9c7a-99e480fd1fad"

                    ' Normal State "NotIn_<FC Diagram>"
                    '----------------------------------------------------------------------------------------------
                    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Enter, "3154c672-fb93-4ba0-9c7a-99e480fd1fad", 0, SimPrimitives.NullString)
                    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Exit, "3154c672-fb93-4ba0-9c7a-99e480fd1fad", 0, SimPrimitives.NullString)
                    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Transition, "fc51af06-6f97-485f-99d3-7af27d0d1267", 0, SimPrimitives.NullString)

                    ' Default State selected...
                    RtsEnter_REPOPRTING_OCCUPANCY_STATUS()

                    RetValue = True
                    Exit Sub
                Case Else
                RetValue = False
                Exit Sub
            End Select
    End Sub
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)

        'Register instance in Simulation Framework
        SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimPrimitives.SimInitialize()

        'Initialize Run to Completion semantics
        CurrentTime = New Time()

        'SCI_TDS_Receive_Track_Circuit 
        SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.RtsNotify_Register, "357f6fca-038b-4fa0-90a9-23a74112b3b4", 0, SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsCurrent_S_SCI_TDS_Receive_Track_Circuit = RtsS_SCI_TDS_Receive_Track_Circuit_States.RtsS_SCI_TDS_Receive_Track_Circuit_States_NotIn_S_SCI_TDS_Receive_Track_Circuit
        SMSupport.RtsBase.RtsUnlock(RtsBusy)

    End Sub
    Public Sub SMGTerminate()


        'SCI_TDS_Receive_Track_Circuit 
        SimPrimitives.RtsUnregister(Me)

    End Sub
    'StateExit handler for compound states
    
    Private Sub RtsExit_REPOPRTING_OCCUPANCY_STATUS()
        If (RtsCurrent_S_SCI_TDS_Receive_Track_Circuit = RtsS_SCI_TDS_Receive_Track_Circuit_States.RtsS_SCI_TDS_Receive_Track_Circuit_States_REPOPRTING_OCCUPANCY_STATUS) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Exit, "d4b405c7-ee62-4777-a358-5f7f86f28b84", 0, SimPrimitives.NullString)
            RtsExitSSOf_REPOPRTING_OCCUPANCY_STATUS()
        End If
    End Sub
    
    'State Entry Handler: REPOPRTING_OCCUPANCY_STATUS
    Private Sub RtsEnter_REPOPRTING_OCCUPANCY_STATUS()
        If Not (OperatedStates.Contains("d4b405c7-ee62-4777-a358-5f7f86f28b84|")) Then OperatedStates &= "d4b405c7-ee62-4777-a358-5f7f86f28b84|"
        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotify_Enter, "d4b405c7-ee62-4777-a358-5f7f86f28b84", 0, SimPrimitives.NullString)
        SimCore.EnterState("d4b405c7-ee62-4777-a358-5f7f86f28b84", "REPOPRTING_OCCUPANCY_STATUS")
        RtsCurrent_S_SCI_TDS_Receive_Track_Circuit = RtsS_SCI_TDS_Receive_Track_Circuit_States.RtsS_SCI_TDS_Receive_Track_Circuit_States_REPOPRTING_OCCUPANCY_STATUS
    End Sub
    
    '--> Internal functions: InjectEvent, GetAttributeValue and SetAttributeValue

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As S_SCI_TDS_Receive_Track_Circuit)

    End Sub

    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As S_SCI_TDS_Receive_Track_Circuit)
        Dim RtsRetValue As Integer = 0
        If Name = "RtsCurrent_S_SCI_TDS_Receive_Track_Circuit" Then RtsRetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_TDS_Receive_Track_Circuit, "RtsS_SCI_TDS_Receive_Track_Circuit_States")
        If Name = "RtsBusy" Then RtsRetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If Name = "RtsCurrent_S_SCI_TDS_Receive_Track_Circuit" Then RtsRetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_TDS_Receive_Track_Circuit, "RtsS_SCI_TDS_Receive_Track_Circuit_States")
        If Name = "RtsBusy" Then RtsRetValue = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If Name = "$ClassID" Then Value = "357f6fca-038b-4fa0-90a9-23a74112b3b4"
        If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        If Name = "$AttributeNames" Then
            Value = "4"
            Value &= "|RtsCurrent_S_SCI_TDS_Receive_Track_Circuit"
            Value &= "|RtsBusy"
            Value &= "|RtsCurrent_S_SCI_TDS_Receive_Track_Circuit"
            Value &= "|RtsBusy"
        End If
        RetValue = RtsRetValue
    End Sub

    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_TDS_Receive_Track_Circuit)
        Dim RtsRetValue As Integer = 0
        If Name = "RtsCurrent_S_SCI_TDS_Receive_Track_Circuit" Then RtsRetValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_TDS_Receive_Track_Circuit, Value, "RtsS_SCI_TDS_Receive_Track_Circuit_States", GetType(RtsS_SCI_TDS_Receive_Track_Circuit_States))
        If Name = "RtsBusy" Then RtsRetValue = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        RetValue = RtsRetValue
    End Sub

End Class
End Namespace

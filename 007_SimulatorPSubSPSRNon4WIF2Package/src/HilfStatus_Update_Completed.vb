' Makes a pulse button a simulation device whose core has a single PulsedOut output named outp.
' Bind sends that output to the HilfStatus_Update_Completed input of every core named
' SubS_P_SR_Non_4W_IF_2.Help1, which is one of the inputs the Help1 control fetches. GetSimCore
' creates the core lazily, copies it into any inherited SimCore property, and stores the port in
' the control's outp field. Unlike the Help blocks, the control handles no simulation events.
Imports SySimFWK
Imports System.ComponentModel
Imports Simulation_Package
Imports EULYNX_Profile

Public Class HilfStatus_Update_Completed_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore


    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("a839569a-289d-4650-9132-2c5171bb8584")


        'Input/output ports
        Dim p_outp = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("8c58ba84-25f5-4faa-bfa5-3b940fe90490")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)


        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As HilfStatus_Update_Completed)
            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class


    ''' <summary>
    ''' UnBind runs before the loop, and each Help1 core that is found gets one binding.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Help1")
            Me.BindPort(DestCore, "outp", "HilfStatus_Update_Completed", ErrList)
        Next

    End Sub
End Class


<ToolboxItem(True)>
Public Class HilfStatus_Update_Completed
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice


    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "HilfStatus_Update_Completed:PulseButton"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New HilfStatus_Update_Completed_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.HilfStatus_Update_Completed", Me)

            Dim DevType As Type = Me.GetType
            Dim CurDevType As Type = DevType.BaseType
            ' The walk goes up from the base type, setting every property named SimCore, matched
            ' without regard to case, to this core.
            Do Until CurDevType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = CurDevType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If

                CurDevType = CurDevType.BaseType
            Loop

            ' outp is available only after the first GetSimCore call.
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

End Class

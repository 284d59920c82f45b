' Publishes an input combo box's selection to the simulation as a String output, outp. Bind fans
' that single output out to three destinations. These are the D35in_PM_Position input of
' Block_2_1_PM_1_Crucial cores and the D22in_PM1_Crucial_Position input of both Block_3 and
' Block_4 cores. GetSimCore builds the core on first call, copies it into any inherited SimCore
' property, and then stores the port in outp.
Imports SySimFWK
Imports System.ComponentModel
Imports Simulation_Package
Imports EULYNX_Profile

Public Class In_Bl3_d10_PM1_InputComboBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore


    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)
        Me.SetStudioId("b3a6d046-777c-4ae2-b6c8-b8613da1d11b")


        'Input/output ports
        Dim p_outp = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("6e75d776-ad25-4f4b-ba75-f42bb5d85967")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)


        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_Bl3_d10_PM1)
            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class


    ''' <summary>
    ''' The three loops are independent. A missing name skips only its own binding, and each core
    ''' found under a name gets its one link.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_1_PM_1_Crucial")
            Me.BindPort(DestCore, "outp", "D35in_PM_Position", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_3")
            Me.BindPort(DestCore, "outp", "D22in_PM1_Crucial_Position", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_4")
            Me.BindPort(DestCore, "outp", "D22in_PM1_Crucial_Position", ErrList)
        Next

    End Sub
End Class


<ToolboxItem(True)>
Public Class In_Bl3_d10_PM1
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Implements OISimDevice


    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_Bl3_d10_PM1:InputComboBox"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The core is created only when SimCore is still Nothing.
        If SimCore Is Nothing Then
            SimCore = New In_Bl3_d10_PM1_InputComboBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl3_d10_PM1", Me)

            Dim DevType As Type = Me.GetType
            Dim CurDevType As Type = DevType.BaseType
            ' The walk climbs from the base type and assigns the core to each SimCore property
            ' found, whatever its case or visibility.
            Do Until CurDevType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = CurDevType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If

                CurDevType = CurDevType.BaseType
            Loop

            ' The field is set from the port registered under outp.
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

End Class

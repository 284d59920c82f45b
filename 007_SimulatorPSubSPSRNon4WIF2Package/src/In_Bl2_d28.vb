' Exposes an integer input box to the simulation as a core with one Integer output named outp.
' Bind connects that output to the D20in_Con_tmax_PM_Operation input of each core named
' SubS_P_SR_Non_4W_IF_2.Block_Timer, so the value set in the box feeds that timer input.
' GetSimCore creates the core once, passes it to any SimCore property in the base types, and then
' stores the port in outp.
Imports SySimFWK
Imports System.ComponentModel
Imports Simulation_Package
Imports EULYNX_Profile

Public Class In_Bl2_d28_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore


    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("33e81aeb-355e-4efb-b1b3-571c31726f04")


        'Input/output ports
        Dim p_outp = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("9f7ff58f-86a4-4f2e-8eb4-88c9fc056fb0")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)


        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_Bl2_d28)
            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class


    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        ' If no core carries this name, the loop does nothing and the output stays unbound.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_Timer")
            Me.BindPort(DestCore, "outp", "D20in_Con_tmax_PM_Operation", ErrList)
        Next

    End Sub
End Class


<ToolboxItem(True)>
Public Class In_Bl2_d28
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements OISimDevice


    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_Bl2_d28:InputIntegerBox"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The first call creates the core, and later calls skip straight to the return.
        If SimCore Is Nothing Then
            SimCore = New In_Bl2_d28_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl2_d28", Me)

            Dim DevType As Type = Me.GetType
            Dim CurDevType As Type = DevType.BaseType
            ' Each base type up the chain is checked for a SimCore property, matched
            ' case-insensitively and including non-public ones.
            Do Until CurDevType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = CurDevType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If

                CurDevType = CurDevType.BaseType
            Loop

            ' The port name must match the one given to the port in the core constructor.
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

End Class

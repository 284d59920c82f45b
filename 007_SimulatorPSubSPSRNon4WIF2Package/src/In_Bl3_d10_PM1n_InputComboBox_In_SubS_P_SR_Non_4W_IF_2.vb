' Core for a second input combo box, whose String output outp is bound to D35in_PM_Position on
' Block_2_2_PM_1n_Crucial cores. The same output is also bound to D23in_PM1n_Crucial_Position on
' both Block_3 and Block_4 cores.
Imports SySimFWK
Imports Simulation_Package
Imports EULYNX_Profile

Public Class In_Bl3_d10_PM1n_InputComboBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore


    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)
        Me.SetStudioId("18a25059-0af1-43b5-a5e7-f523ddd3676a")


        'Input/output ports
        Dim p_outp = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("f35d658a-1786-45d3-a97b-9cbc5ea8f7ff")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)


        ''' <summary>
        ''' PortOwner must be an In_Bl3_d10_PM1n control.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_Bl3_d10_PM1n)
            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class


    ''' <summary>
    ''' Each loop binds the output once per core found under its name, and a name with no cores adds
    ''' nothing.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_2_PM_1n_Crucial")
            Me.BindPort(DestCore, "outp", "D35in_PM_Position", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_3")
            Me.BindPort(DestCore, "outp", "D23in_PM1n_Crucial_Position", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_4")
            Me.BindPort(DestCore, "outp", "D23in_PM1n_Crucial_Position", ErrList)
        Next

    End Sub
End Class

' Simulation core for the integer input box. The constructor creates its single Integer output
' port "outp", and Bind wires that port to input D21in_Con_tmax_No_Maintenance on each core named
' SubS_P_SR_Non_4W_IF_2.F_EST_Gen.
Imports SySimFWK

Public Class In_EST_D21_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

#Region " Binding "


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        ' If no core has that name, nothing is bound and this method adds no error; errors raised
        ' by BindPort are collected in ErrList.
        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_EST_Gen")
            Me.BindPort(DestCore, "outp", "D21in_Con_tmax_No_Maintenance", ErrList)
        Next
    End Sub

#End Region

#Region " Ports "

    Public Class OutputPort_outp : Inherits OOutputPort(Of Integer)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_EST_D21)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#End Region

#Region " InputIntegerBox Constructor "

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)

        SetStudioId("77a64c33-af99-4bc8-9850-b2b20722eb86")


        Dim out_outp_Port = New OutputPort_outp("outp", Me, D)
        out_outp_Port.SetStudioId("b4bd9d6a-fb93-43c4-8d8d-e1dd31a4ab8e")


    End Sub

#End Region

End Class

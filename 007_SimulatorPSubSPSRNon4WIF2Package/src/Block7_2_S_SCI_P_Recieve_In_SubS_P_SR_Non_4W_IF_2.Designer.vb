Option Strict Off
Imports EULYNX_Profile.Data_Types

Public Class Block7_2_S_SCI_P_Recieve_In_SubS_P_SR_Non_4W_IF_2
  Inherits SySimFWK.OSimDeviceCore

  Public Sub New(ByVal N As String, ByVal D As Simulation_Package.S_SCI_P_Recieve)
    MyBase.New(D, N)
    Me.SetStudioId("778bd615-f698-46a4-92b6-b8ddf8480277") ' <<--- DO NOT CHANGE THIS GUID, needed to reference respective Studio Block
    Dim NewInputPort_d50in_PDI_Connection_State As Object = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
    NewInputPort_d50in_PDI_Connection_State.SetStudioId("1ece1b16-44f4-4eb2-a396-91e0c9b25826")
    Dim NewOutputPort_d5out_Point_Position As Object = New OutputPort_d5out_Point_Position("d5out_Point_Position", Me, D)
    NewOutputPort_d5out_Point_Position.SetStudioId("302bf3fd-7277-4b08-93b0-9ca4d5454fd2")
    Dim NewOutputPort_d8out_Ability_To_Move As Object = New OutputPort_d8out_Ability_To_Move("d8out_Ability_To_Move", Me, D)
    NewOutputPort_d8out_Ability_To_Move.SetStudioId("6a1a3910-f50a-4b38-b4c9-dba993f9c125")
    Dim NewInputPort_P9in As Object = New InputPort_P9in("P9in", Me, D)
    NewInputPort_P9in.SetStudioId("701e6623-fe8b-4df1-ae42-74127cc2eaaf")
    Dim NewOutputPort_t4out_Point_Position As Object = New OutputPort_t4out_Point_Position("t4out_Point_Position", Me, D)
    NewOutputPort_t4out_Point_Position.SetStudioId("a2f09bda-f97a-487c-a243-0c21a25cc97c")
    Dim NewOutputPort_t6out_Movement_Failed As Object = New OutputPort_t6out_Movement_Failed("t6out_Movement_Failed", Me, D)
    NewOutputPort_t6out_Movement_Failed.SetStudioId("b4627fdb-f25b-4588-9cf8-1c8e076ff985")
    Dim NewOutputPort_t7out_Ability_To_Move As Object = New OutputPort_t7out_Ability_To_Move("t7out_Ability_To_Move", Me, D)
    NewOutputPort_t7out_Ability_To_Move.SetStudioId("0167466c-d7fa-4ab5-aa65-96dbcf322ef5")
  End Sub
  Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
    Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
    MyBase.UnBind()
    For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl7_d32")
      BindPort(DestCore, "d5out_Point_Position", "inp", ErrList)
    Next
    For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl7_d33")
      BindPort(DestCore, "d8out_Ability_To_Move", "inp", ErrList)
    Next
    For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl7_t32")
      BindPort(DestCore, "t4out_Point_Position", "inp", ErrList)
    Next
    For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl7_d31")
      BindPort(DestCore, "t6out_Movement_Failed", "inp", ErrList)
    Next
    For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_Bl7_t33")
      BindPort(DestCore, "t7out_Ability_To_Move", "inp", ErrList)
    Next
  End Sub
  'Non Studio:
  Public Class InputPort_d50in_PDI_Connection_State : Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block7_2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class OutputPort_d5out_Point_Position : Inherits SySimFWK.OOutputPort(Of String)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block7_2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class OutputPort_d8out_Ability_To_Move : Inherits SySimFWK.OOutputPort(Of String)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block7_2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_P9in : Inherits SySimFWK.OInputPort(Of Simulation_Package.SCI_P_2)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block7_2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class OutputPort_t4out_Point_Position : Inherits SySimFWK.OOutputPort(Of PulsedOut)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block7_2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class OutputPort_t6out_Movement_Failed : Inherits SySimFWK.OOutputPort(Of PulsedOut)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block7_2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class OutputPort_t7out_Ability_To_Move : Inherits SySimFWK.OOutputPort(Of PulsedOut)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block7_2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class

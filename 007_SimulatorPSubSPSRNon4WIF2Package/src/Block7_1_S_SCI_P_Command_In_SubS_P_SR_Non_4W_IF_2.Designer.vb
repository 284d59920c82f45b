Option Strict Off
Imports EULYNX_Profile.Data_Types

Public Class Block7_1_S_SCI_P_Command_In_SubS_P_SR_Non_4W_IF_2
  Inherits SySimFWK.OSimDeviceCore

  Public Sub New(ByVal N As String, ByVal D As Simulation_Package.S_SCI_P_Command)
    MyBase.New(D, N)
    Me.SetStudioId("240c9879-9f9c-40e7-93c6-1a1e1d698705") ' <<--- DO NOT CHANGE THIS GUID, needed to reference respective Studio Block
    Dim NewInputPort_d2in_Move_Point As Object = New InputPort_d2in_Move_Point("d2in_Move_Point", Me, D)
    NewInputPort_d2in_Move_Point.SetStudioId("ab791872-2080-405d-98de-c02dd9fac9df")
    Dim NewInputPort_d50in_PDI_Connection_State As Object = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
    NewInputPort_d50in_PDI_Connection_State.SetStudioId("73240850-d1e4-4bc5-84c4-a7f08c0c927c")
    Dim NewOutputPort_P3out As Object = New OutputPort_P3out("P3out", Me, D)
    NewOutputPort_P3out.SetStudioId("708ce3ec-56d8-44b8-955c-d2ea72d67f29")
    Dim NewInputPort_t1in_Move_Point As Object = New InputPort_t1in_Move_Point("t1in_Move_Point", Me, D)
    NewInputPort_t1in_Move_Point.SetStudioId("1f0e0f23-4a4b-4e00-afd0-f583cc294b68")
  End Sub
  Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
    Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
    MyBase.UnBind()
    For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_8")
      BindPort(DestCore, "P3out", "P3in", ErrList)
    Next
  End Sub
  'Non Studio:
  Public Class InputPort_d2in_Move_Point : Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block7_1)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_d50in_PDI_Connection_State : Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block7_1)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class OutputPort_P3out : Inherits SySimFWK.OOutputPort(Of Simulation_Package.SCI_P_1)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block7_1)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_t1in_Move_Point : Inherits SySimFWK.OInputPort(Of PulsedIn)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block7_1)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class

Option Strict Off

Public Class Block2_F_Control_Point_In_SubS_P_SR_Non_4W_IF_2
  Inherits SySimFWK.OSimDeviceCore

  Public Sub New(ByVal N As String, ByVal D As Simulation_Package.F_Control_Point)
    MyBase.New(D, N)
    Me.SetStudioId("f4900782-e203-4ccd-8e6d-785eb113acee") ' <<--- DO NOT CHANGE THIS GUID, needed to reference respective Studio Block
    Dim NewInputPort_d10in_Required_Point_Position As Object = New InputPort_d10in_Required_Point_Position("d10in_Required_Point_Position", Me, D)
    NewInputPort_d10in_Required_Point_Position.SetStudioId("fa1615ce-9e41-404b-a800-0cfb010a730c")
    Dim NewInputPort_d11in_Observed_Ability_To_Move As Object = New InputPort_d11in_Observed_Ability_To_Move("d11in_Observed_Ability_To_Move", Me, D)
    NewInputPort_d11in_Observed_Ability_To_Move.SetStudioId("179cb706-bc50-4777-a061-835da33a49a3")
    Dim NewInputPort_d13in_Observed_Movement_Failed As Object = New InputPort_d13in_Observed_Movement_Failed("d13in_Observed_Movement_Failed", Me, D)
    NewInputPort_d13in_Observed_Movement_Failed.SetStudioId("8cc8b059-6c3f-48e9-98fa-0597e3347ef7")
    Dim NewInputPort_d14in_Observed_Point_Position As Object = New InputPort_d14in_Observed_Point_Position("d14in_Observed_Point_Position", Me, D)
    NewInputPort_d14in_Observed_Point_Position.SetStudioId("dac21699-7ba9-4ad9-8680-85ebc422ada9")
    Dim NewInputPort_D18in_Con_Use_Redrive As Object = New InputPort_D18in_Con_Use_Redrive("D18in_Con_Use_Redrive", Me, D)
    NewInputPort_D18in_Con_Use_Redrive.SetStudioId("fe3ade06-47b5-4885-83dd-58f435050bd1")
    Dim NewInputPort_d19in_Observed_Last_Point_End_Position As Object = New InputPort_d19in_Observed_Last_Point_End_Position("d19in_Observed_Last_Point_End_Position", Me, D)
    NewInputPort_d19in_Observed_Last_Point_End_Position.SetStudioId("0dd5cd9d-54ea-4106-ab46-efe75b0d512a")
    Dim NewOutputPort_d21out_Required_PM_Position As Object = New OutputPort_d21out_Required_PM_Position("d21out_Required_PM_Position", Me, D)
    NewOutputPort_d21out_Required_PM_Position.SetStudioId("fe34c2ff-237f-4dd6-ae79-8003dd6f0236")
    Dim NewInputPort_d51in_EST_EfeS_State As Object = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State", Me, D)
    NewInputPort_d51in_EST_EfeS_State.SetStudioId("10664ca1-4fe0-48e3-8b72-e2651cb2f95b")
  End Sub
  Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
    Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
    MyBase.UnBind()
    For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_1_PM_1_Crucial")
      BindPort(DestCore, "d21out_Required_PM_Position", "d12in_Required_PM_Position", ErrList)
    Next
    For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_2_PM_1n_Crucial")
      BindPort(DestCore, "d21out_Required_PM_Position", "d12in_Required_PM_Position", ErrList)
    Next
    For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_3_PM_2_Non_Crucial")
      BindPort(DestCore, "d21out_Required_PM_Position", "d12in_Required_PM_Position", ErrList)
    Next
    For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_4_PM_2n_Non_Crucial")
      BindPort(DestCore, "d21out_Required_PM_Position", "d12in_Required_PM_Position", ErrList)
    Next
    For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_8")
      BindPort(DestCore, "d21out_Required_PM_Position", "d12in_Required_PM_Position", ErrList)
    Next
    For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_Timer")
      BindPort(DestCore, "d21out_Required_PM_Position", "d12in_Required_PM_Position", ErrList)
    Next
  End Sub
  'Non Studio:
  Public Class InputPort_d10in_Required_Point_Position : Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_d11in_Observed_Ability_To_Move : Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_d13in_Observed_Movement_Failed : Inherits SySimFWK.OInputPort(Of Boolean)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_d14in_Observed_Point_Position : Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_D18in_Con_Use_Redrive : Inherits SySimFWK.OInputPort(Of Boolean)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_d19in_Observed_Last_Point_End_Position : Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class OutputPort_d21out_Required_PM_Position : Inherits SySimFWK.OOutputPort(Of String)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_d51in_EST_EfeS_State : Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class

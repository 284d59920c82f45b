Imports Simulation_Package

Namespace Simulator_TDS.SubS_TDSPackage
Public Class F2_F_SCI_TDS_Receive_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    Dim Dev As SySimFWK.OSimDeviceCore = Nothing
    MyBase.UnBind()
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F3")
      BindPort(Dev, "p90out", "p90in", ErrList)
    Next
  End Sub

  Public Sub New(N As String, D As F_SCI_TDS_Receive)
    MyBase.New(D, N)
    SetStudioId("3325dcf7-cfa6-42f3-8b12-ef89442f8460")
    Call CObj(New InputPort_P1in("P1in", Me, D)).SetStudioId("d8901514-ccc8-4eb9-af13-4bcb13fec5b0")
    Call CObj(New OutputPort_p90out("p90out", Me, D)).SetStudioId("df0679b1-41ed-41c9-99ef-71e7dc6d5b84")
  End Sub

  '-- I/O Ports
  '   -------
  Public Class InputPort_P1in
    Inherits SySimFWK.OInputPort(Of SCI_TDS_Command_TVPS)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class OutputPort_p90out
    Inherits SySimFWK.OOutputPort(Of Request_Commands)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F2)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class
End Namespace

Imports Simulation_Package

Namespace Simulator_TDS.SubS_TDSPackage
Public Class F1gen_F_SCI_EfeS_Sec_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    Dim Dev As SySimFWK.OSimDeviceCore = Nothing
    MyBase.UnBind()
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F10")
      BindPort(Dev, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F12")
      BindPort(Dev, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F5")
      BindPort(Dev, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_D50N")
      BindPort(Dev, "d50out_PDI_Connection_State", "inp", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_D60N")
      BindPort(Dev, "d60out_PDI_Close_Reason", "inp", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
      BindIOPort(Dev, "P1inout", "P1inout", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F2gen")
      BindIOPort(Dev, "p2inout", "p2inout", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F10")
      BindIOPort(Dev, "p3inout", "p3inout", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F12")
      BindIOPort(Dev, "p3inout", "p3inout", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F14")
      BindIOPort(Dev, "p3inout", "p3inout", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F5")
      BindIOPort(Dev, "p3inout", "p3inout", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_T12N")
      BindPort(Dev, "T12out_Terminate_SCP_Connection", "inp", ErrList)
    Next
  End Sub

  Public Sub New(N As String, D As F_SCI_EfeS_Sec)
    MyBase.New(D, N)
    SetStudioId("91829916-3de9-4e64-98e7-02ce33f0ac71")
    Call CObj(New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, D)).SetStudioId("4869cbaa-1823-4bfb-b8c5-e87c92fa953d")
    Call CObj(New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, D)).SetStudioId("fcf8ef19-f659-4c3b-8851-5b58ec4e52b9")
    Call CObj(New OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me, D)).SetStudioId("a214dac1-9b9a-480d-aa9c-261629664a8e")
    Call CObj(New OutputPort_d60out_PDI_Close_Reason("d60out_PDI_Close_Reason", Me, D)).SetStudioId("a54f873f-0a80-4cd2-a9f9-8dfe45480989")
    Call CObj(New InputOutputPort_P1inout("P1inout", Me, D)).SetStudioId("cf888389-51d7-420a-8b69-1c9477a7e1da")
    Call CObj(New InputOutputPort_p2inout("p2inout", Me, D)).SetStudioId("a0b45bd7-a1da-4cb1-b61d-a4e11b36520d")
    Call CObj(New InputOutputPort_p3inout("p3inout", Me, D)).SetStudioId("59571638-0187-4960-bc1b-0d8160b5518a")
    Call CObj(New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, D)).SetStudioId("eaab8fb0-d1f9-475a-aaf3-c77f9ea25c0b")
    Call CObj(New OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me, D)).SetStudioId("779283cc-fdd3-4abc-bad1-5ee2c6565b1e")
    Call CObj(New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, D)).SetStudioId("6d07d098-6bb5-477a-8f9b-405efa688193")
    Call CObj(New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, D)).SetStudioId("8b69ff39-9a64-4bdf-b5ba-02f831c9a63a")
    Call CObj(New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, D)).SetStudioId("9e31566e-8254-455e-b954-b9c04defbc1d")
    Call CObj(New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, D)).SetStudioId("e0bebd21-cd9a-4bda-bdc5-13d23fe107f3")
  End Sub

  '-- I/O Ports
  '   -------
  Public Class InputPort_D3in_Con_PDI_Version
    Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_D4in_Con_Checksum_Data
    Inherits SySimFWK.OInputPort(Of String)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class OutputPort_d50out_PDI_Connection_State
    Inherits SySimFWK.OOutputPort(Of String)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class OutputPort_d60out_PDI_Close_Reason
    Inherits SySimFWK.OOutputPort(Of String)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputOutputPort_P1inout
    Inherits SySimFWK.OInputOutputPort(Of SCI_GEN)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
      SetNeedsConjugatedCheck(True)
      SetConjugated(False)
    End Sub
  End Class
  Public Class InputOutputPort_p2inout
    Inherits SySimFWK.OInputOutputPort(Of EST_SCI_GEN)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
      SetNeedsConjugatedCheck(True)
      SetConjugated(False)
    End Sub
  End Class
  Public Class InputOutputPort_p3inout
    Inherits SySimFWK.OInputOutputPort(Of F_SCI_Specific)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
      SetNeedsConjugatedCheck(True)
      SetConjugated(True)
    End Sub
  End Class
  Public Class InputPort_T10in_SCP_Connection_Terminated
    Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class OutputPort_T12out_Terminate_SCP_Connection
    Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_T20in_Protocol_Error
    Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_T21in_Formal_Telegram_Error
    Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_T22in_Content_Telegram_Error
    Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
  Public Class InputPort_T5in_SCP_Connection_Established
    Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F1gen)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class
End Namespace

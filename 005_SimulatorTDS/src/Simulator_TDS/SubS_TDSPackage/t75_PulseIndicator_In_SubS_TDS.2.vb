' This is the simulation core for the t75 pulse indicator. Its constructor registers one "inp"
' input port of PulsedIn values, owned by the t75 control. Bind only calls UnBind and creates no
' bindings of its own.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage


  Public Class t75_PulseIndicator_In_SubS_TDS
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
      Me.UnBind()

  
    End Sub
  
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
      ' The base constructor takes the device first and the name second.
      MyBase.New(D, N)

      SetStudioId("3f99f3e8-77d7-4871-b645-222ccbccaffa")
      Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("5db655d4-402a-4971-ab85-c493231cb298")

    End Sub


    Public Class InputPort_inp
      Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t75)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

  
End Namespace

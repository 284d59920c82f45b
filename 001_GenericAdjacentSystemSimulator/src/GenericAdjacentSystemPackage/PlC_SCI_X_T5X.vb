' Pulse button device that delivers PulsedOut pulses from its port outp to both the primary and
' the secondary adjacent systems. The control creates its core on the first GetSimCore call and
' assigns that core to any SimCore property on its base types. It then picks up outp by name. Bind
' clears existing links and binds outp to T5in_SCP_Connection_Established on every Adj_Prim core
' and then on every Adj_Sec core.
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
  Public Class SCI_X_T5X_PulseButton_In_GenericAdjacentSystem
    Inherits OSimDeviceCore

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)
      Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_X_T5X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

    Sub New(ByVal N As String, ByVal D As PulseButton.PulseButton)
      MyBase.New(D, N)
      SetStudioId("44a96b88-3f2e-477b-a8f0-3b5628e3ce9d")
      Dim P As Object = New OutputPort_outp("outp", Me, D)
      P.SetStudioId("9815526b-5e77-43e0-a13b-caa7243ad3ca")
    End Sub

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim DestCore As OSimDeviceCore = Nothing
      Me.UnBind()
      ' Primary cores are bound first, then secondary ones. If neither name matches a core, both
      ' loops do nothing and outp stays unlinked.
      For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Prim")
        BindPort(DestCore, "outp", "T5in_SCP_Connection_Established", ErrList)
      Next
      ' With two Adj_Prim cores and no Adj_Sec core, this loop does nothing and outp ends up with
      ' two links.
      For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Sec")
        BindPort(DestCore, "outp", "T5in_SCP_Connection_Established", ErrList)
      Next
    End Sub

  End Class

  <ToolboxItem(True)>
  Public Class SCI_X_T5X
    Inherits PulseButton.PulseButton
    Implements OISimDevice

#Region "Device Simulation"
    ' Device Simulation 
    Protected WithEvents SimCore As OSimDeviceCore

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        ' The core is registered under the name GenericAdjacentSystem.SCI_X_T5X and keeps a
        ' reference to this control as its device.
        SimCore = New SCI_X_T5X_PulseButton_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_X_T5X", Me)
        Dim ThisType As Type = Me.GetType
        Dim CurrentType As Type = ThisType.BaseType
        Do Until (CurrentType Is Nothing)
          Dim CPropInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
          If Not (CPropInfo Is Nothing) Then
            CPropInfo.SetValue(Me, SimCore, Nothing)
          End If
          CurrentType = CurrentType.BaseType
        Loop
        Me.outp = SimCore.GetOutPorts("outp")
      End If
      Return SimCore
    End Function

    Private LastScanTime As TimeSpan

#End Region

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "SCI_X_T5X:PulseButton"

  End Class
End Namespace

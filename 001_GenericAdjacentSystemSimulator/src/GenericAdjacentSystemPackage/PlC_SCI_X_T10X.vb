' Pulse button device whose PulsedOut port outp reaches both adjacent systems. GetSimCore builds
' the core once, shares it with base-class SimCore properties and takes the outp port the core
' constructor registered. When Bind runs, links are cleared. Then outp is bound to
' T10in_SCP_Connection_Terminated on every GenericAdjacentSystem.Adj_Prim core, and then on every
' GenericAdjacentSystem.Adj_Sec core.
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
  Public Class SCI_X_T10X_PulseButton_In_GenericAdjacentSystem
    Inherits OSimDeviceCore

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)
      Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_X_T10X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

    Sub New(ByVal N As String, ByVal D As PulseButton.PulseButton)
      MyBase.New(D, N)
      SetStudioId("b5d0a92a-6907-4910-a313-e898e22806dd")
      Dim P As Object = New OutputPort_outp("outp", Me, D)
      P.SetStudioId("1587306d-e8d3-4d5b-b18e-feea6a2faf5c")
    End Sub

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim DestCore As OSimDeviceCore = Nothing
      Me.UnBind()
      ' Both loops use the same destination port name, so each primary and secondary core receives
      ' the same pulse. For example, one Adj_Prim core and two Adj_Sec cores make BindPort run
      ' three times.
      For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Prim")
        BindPort(DestCore, "outp", "T10in_SCP_Connection_Terminated", ErrList)
      Next
      ' DestCore is reused from the first loop. For Each reassigns it, so no value carries over.
      For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Sec")
        BindPort(DestCore, "outp", "T10in_SCP_Connection_Terminated", ErrList)
      Next
    End Sub

  End Class

  <ToolboxItem(True)>
  Public Class SCI_X_T10X
    Inherits PulseButton.PulseButton
    Implements OISimDevice

#Region "Device Simulation"
    ' Device Simulation 
    Protected WithEvents SimCore As OSimDeviceCore

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New SCI_X_T10X_PulseButton_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_X_T10X", Me)
        Dim ThisType As Type = Me.GetType
        Dim CurrentType As Type = ThisType.BaseType
        Do Until (CurrentType Is Nothing)
          Dim CPropInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
          If Not (CPropInfo Is Nothing) Then
            CPropInfo.SetValue(Me, SimCore, Nothing)
          End If
          CurrentType = CurrentType.BaseType
        Loop
        ' Connects the control's outp to the port that the bindings above attach to.
        Me.outp = SimCore.GetOutPorts("outp")
      End If
      Return SimCore
    End Function

    Private LastScanTime As TimeSpan

#End Region

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "SCI_X_T10X:PulseButton"

  End Class
End Namespace

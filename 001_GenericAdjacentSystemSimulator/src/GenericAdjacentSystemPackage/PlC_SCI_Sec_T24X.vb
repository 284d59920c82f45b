' Pulse button device that sends pulses from its PulsedOut port outp to every
' GenericAdjacentSystem.Adj_Sec core. The control creates the core lazily in GetSimCore. It pushes
' the same instance into any base-class SimCore property and then picks up the port the core
' constructor made. Bind, called on the core, first clears links and then binds outp to the
' T25in_Prim_Status_Report_Complete port of each matching core.
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
  Public Class SCI_Sec_T24X_PulseButton_In_GenericAdjacentSystem
    Inherits OSimDeviceCore

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)
      Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_Sec_T24X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

    Sub New(ByVal N As String, ByVal D As PulseButton.PulseButton)
      MyBase.New(D, N)
      SetStudioId("f26b0023-d20d-419a-9066-5b4015d81d01")
      Dim P As Object = New OutputPort_outp("outp", Me, D)
      P.SetStudioId("2f6c916d-a3a4-492e-98fb-89ff01c3fbe0")
    End Sub

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim DestCore As OSimDeviceCore = Nothing
      Me.UnBind()
      ' BindPort runs once per core returned for the name. For example, two registered Adj_Sec
      ' cores give outp two links.
      For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Sec")
        BindPort(DestCore, "outp", "T25in_Prim_Status_Report_Complete", ErrList)
      Next
    End Sub

  End Class

  <ToolboxItem(True)>
  Public Class SCI_Sec_T24X
    Inherits PulseButton.PulseButton
    Implements OISimDevice

#Region "Device Simulation"
    ' Device Simulation 
    Protected WithEvents SimCore As OSimDeviceCore

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New SCI_Sec_T24X_PulseButton_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_Sec_T24X", Me)
        Dim ThisType As Type = Me.GetType
        Dim CurrentType As Type = ThisType.BaseType
        ' The loop ends when BaseType yields Nothing, which happens after the root type has been
        ' visited. Types without a SimCore property are simply passed over.
        Do Until (CurrentType Is Nothing)
          Dim CPropInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
          If Not (CPropInfo Is Nothing) Then
            CPropInfo.SetValue(Me, SimCore, Nothing)
          End If
          CurrentType = CurrentType.BaseType
        Loop
        ' After this line the control's outp refers to the port registered as outp on the new
        ' core.
        Me.outp = SimCore.GetOutPorts("outp")
      End If
      Return SimCore
    End Function

    Private LastScanTime As TimeSpan

#End Region

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "SCI_Sec_T24X:PulseButton"

  End Class
End Namespace

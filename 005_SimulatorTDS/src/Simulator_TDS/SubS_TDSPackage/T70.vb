' The pulse button t70 pairs a control with a simulation core that registers one "outp" output
' port of PulsedOut values. Bind attaches that port to the "t70in_FC" name on each core called
' "SubS_TDS.S1". GetSimCore creates the core once and shares it with SimCore properties on the
' base types. It then takes the port back by name into outp.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage


  Public Class t70_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
      Dim BoundPortCore As OSimDeviceCore = Nothing
      ' The previous bindings are cleared by UnBind before the loop binds again.
      Me.UnBind()

      ' With no core named "SubS_TDS.S1" the loop makes no binding; errors from BindPort go into
      ' ErrList.
      For Each BoundPortCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1")
        BindPort(BoundPortCore, "outp", "t70in_FC", ErrList)
      Next

  
    End Sub
  
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      ' The arguments are passed as device, then name.
      MyBase.New(D, N)

      SetStudioId("c219995c-5208-498f-becc-8824f5fa13ec")



      ' The port object is reached later only through GetOutPorts("outp").
      Call CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("e652bc33-aeb8-47dc-9353-93cf241e5cc9")


    End Sub


    Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t70)
        MyBase.New(N, Core, PortOwner)
      End Sub

    End Class

  End Class


  <System.ComponentModel.ToolboxItem(True)> Public Class t70

    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As System.TimeSpan

    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "t70:PulseButton"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      ' The core is created on the first call only.
      If SimCore Is Nothing Then
        SimCore = New t70_PulseButton_In_SubS_TDS("SubS_TDS.t70", Me)

        Dim _type As System.Type = Me.GetType.BaseType

        ' Every ancestor with a SimCore property, in any case and with any visibility, is given
        ' this core.
        While _type IsNot Nothing
          Dim _prop As System.Reflection.PropertyInfo = _type.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
          If _prop IsNot Nothing Then _prop.SetValue(Me, SimCore, Nothing)
          _type = _type.BaseType
        End While

        'Shared SyVar Binding
        outp = DirectCast(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))


      End If
      Return SimCore
    End Function


  End Class

End Namespace

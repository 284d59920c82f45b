' The pulse button t73 gets a simulation core that registers one "outp" output port carrying
' PulsedOut values. Bind links that port to "t73in_Cancel" on each core named "SubS_TDS.S1".
' GetSimCore creates the core once and assigns it to SimCore properties on the base types. It then
' fetches the port by the same name into outp.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage


  Public Class t73_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
      Dim BoundPortCore As OSimDeviceCore = Nothing
      ' Each Bind call begins with UnBind before making new bindings.
      Me.UnBind()

      ' Every core carrying the name "SubS_TDS.S1" receives a binding; when none exist the loop is
      ' skipped, and BindPort passes its errors to ErrList.
      For Each BoundPortCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1")
        BindPort(BoundPortCore, "outp", "t73in_Cancel", ErrList)
      Next

  
    End Sub
  
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      ' The base constructor takes the device and name in the reverse order of this constructor's
      ' parameters.
      MyBase.New(D, N)

      SetStudioId("62eb193a-4117-4dca-a86d-64002997cd59")



      ' GetSimCore looks this port up by the name "outp".
      Call CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("a15e5a1a-2320-426d-9b23-d8a6cf367ef1")


    End Sub


    Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t73)
        MyBase.New(N, Core, PortOwner)
      End Sub

    End Class

  End Class


  <System.ComponentModel.ToolboxItem(True)> Public Class t73

    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As System.TimeSpan

    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "t73:PulseButton"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      ' The core is built once and reused on every later call.
      If SimCore Is Nothing Then
        SimCore = New t73_PulseButton_In_SubS_TDS("SubS_TDS.t73", Me)

        Dim _type As System.Type = Me.GetType.BaseType

        ' Base types at every level are searched for a SimCore property to receive the core.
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

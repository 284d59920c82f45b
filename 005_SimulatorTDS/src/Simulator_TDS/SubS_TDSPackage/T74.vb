' The pulse button t74 is built like t70 to t73. Its core registers one "outp" output port of
' PulsedOut values. Bind attaches that port to "t74in_DRFC" on every core named "SubS_TDS.S1".
' GetSimCore creates the core lazily, passes it to base-type SimCore properties, and stores the
' named port in outp.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage


  Public Class t74_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
      Dim BoundPortCore As OSimDeviceCore = Nothing
      ' UnBind is called before the loop on every Bind call.
      Me.UnBind()

      ' No core with this name means no binding is made; several means one binding each, with
      ' errors collected in ErrList.
      For Each BoundPortCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1")
        BindPort(BoundPortCore, "outp", "t74in_DRFC", ErrList)
      Next

  
    End Sub
  
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      ' The device is passed ahead of the name.
      MyBase.New(D, N)

      SetStudioId("d413bedf-02c7-4ec5-875c-f0928b315d19")



      ' This is the port that GetSimCore retrieves as "outp".
      Call CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("7e4cdc57-2e8a-4259-9273-ca7bf4f3d2d9")


    End Sub


    Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t74)
        MyBase.New(N, Core, PortOwner)
      End Sub

    End Class

  End Class


  <System.ComponentModel.ToolboxItem(True)> Public Class t74

    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As System.TimeSpan

    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "t74:PulseButton"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      ' Creation happens only when SimCore is still Nothing.
      If SimCore Is Nothing Then
        SimCore = New t74_PulseButton_In_SubS_TDS("SubS_TDS.t74", Me)

        Dim _type As System.Type = Me.GetType.BaseType

        ' Any ancestor property named SimCore, public or not, is set to the new core.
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

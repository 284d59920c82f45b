' The pulse button t72 has a simulation core with one "outp" output port of PulsedOut values. The
' core's Bind connects that port to "t72in_Update_Filling_Level" on every core named
' "SubS_TDS.S1". GetSimCore builds the core on first use and pushes it into SimCore properties up
' the base-type chain. It then reads the "outp" port back into the shared outp member.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage


  Public Class t72_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
      Dim BoundPortCore As OSimDeviceCore = Nothing
      ' UnBind runs first, before any new port binding is made.
      Me.UnBind()

      ' No matching core means no binding; several matches bind outp to each, and failures are
      ' reported into ErrList.
      For Each BoundPortCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1")
        BindPort(BoundPortCore, "outp", "t72in_Update_Filling_Level", ErrList)
      Next

  
    End Sub
  
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      ' Note the argument order here: the device first, then the name.
      MyBase.New(D, N)

      SetStudioId("1229fe77-c987-4689-9629-80607ad7f758")



      ' The port is found again later by its "outp" name, so the string here and in GetSimCore
      ' must match.
      Call CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("fc569181-3dba-445f-be03-742fe8f40f8a")


    End Sub


    Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t72)
        MyBase.New(N, Core, PortOwner)
      End Sub

    End Class

  End Class


  <System.ComponentModel.ToolboxItem(True)> Public Class t72

    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As System.TimeSpan

    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "t72:PulseButton"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      ' A second call finds SimCore set and returns it without building a new core.
      If SimCore Is Nothing Then
        SimCore = New t72_PulseButton_In_SubS_TDS("SubS_TDS.t72", Me)

        Dim _type As System.Type = Me.GetType.BaseType

        ' Ascends from the base type to the root, setting each SimCore property it finds.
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

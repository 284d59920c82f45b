' Two pulse-button controls, T61 and T62, each build a simulation core on the first call to
' GetSimCore and share it with any "SimCore" property on their base types. Each control then looks
' up the core's "outp" port and fills its shared outp member with it. T62's core class registers
' one "outp" output port of PulsedOut values in its constructor. Its Bind connects that port to
' every core named "SubS_TDS.F13". The string "outp" must match in the constructor, GetSimCore and
' Bind, because each step finds the port by that name.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage


  ''' <summary>
  ''' ToolboxItem(True) lets the Windows Forms designer show T61 in its toolbox.
  ''' </summary>
  <System.ComponentModel.ToolboxItem(True)> Public Class T61

    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As System.TimeSpan

    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "T61:PulseButton"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      ' The core is built only on the first call; later calls skip this block and return the same
      ' instance.
      If SimCore Is Nothing Then
        SimCore = New T61_PulseButton_In_SubS_TDS("SubS_TDS.T61", Me)

        Dim _type As System.Type = Me.GetType.BaseType

        ' The walk starts at the base type, not T61 itself. Every ancestor that has a property
        ' named SimCore (any case, public or not) is set to this same core, so base-class code
        ' uses it too.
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


  Public Class T62_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
      Dim BoundPortCore As OSimDeviceCore = Nothing
      ' UnBind runs before any new binding is made on each Bind call.
      Me.UnBind()

      ' If no core is named "SubS_TDS.F13", the loop body never runs and nothing is bound; if
      ' several cores have that name, outp is bound to each of them, and BindPort reports into
      ' ErrList.
      For Each BoundPortCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F13")
        BindPort(BoundPortCore, "outp", "T62in_Receiving_An_Undefined_Pattern", ErrList)
      Next

  
    End Sub
  
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      ' The base constructor takes the device first and the name second, the reverse of this
      ' constructor's parameter order.
      MyBase.New(D, N)

      SetStudioId("36fc79e9-779c-4762-a2fc-68eb8e649def")



      ' The port is not kept in a variable; GetSimCore later finds it through GetOutPorts("outp").
      ' Going through CObj makes SetStudioId a late-bound call, resolved at run time.
      Call CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("79229152-f121-4f8d-9d37-8adbfab6d3ef")


    End Sub


    Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T62)
        MyBase.New(N, Core, PortOwner)
      End Sub

    End Class

  End Class


  <System.ComponentModel.ToolboxItem(True)> Public Class T62

    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As System.TimeSpan

    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "T62:PulseButton"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        ' Same steps as T61.GetSimCore, but the core is the T62_PulseButton_In_SubS_TDS class
        ' above, named "SubS_TDS.T62".
        SimCore = New T62_PulseButton_In_SubS_TDS("SubS_TDS.T62", Me)

        Dim _type As System.Type = Me.GetType.BaseType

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

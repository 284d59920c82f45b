' Gives a pulse button a simulation core with a single output port, outp, which Bind binds to the
' input T47in_Con_Other_PDI_Version_Available on every core named SubS_TDS.S1Gen. GetSimCore
' creates the core lazily, sets it on any SimCore property found along the button's base types and
' casts the port looked up by name into outp.
Imports SyBase
Imports SMSupport
Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage

  Public Class Gen_T47_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim DestCore As OSimDeviceCore = Nothing
      Me.UnBind()

      ' The destination port is matched by its exact name string, so renaming that input on the
      ' S1Gen side means changing the string here too.
      For Each DestCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
        Me.BindPort(DestCore, "outp", "T47in_Con_Other_PDI_Version_Available", ErrList)
      Next
    End Sub



    Public Sub New(N As String, ByVal D As PulseButton)
      MyBase.New(D, N)

      Me.SetStudioId("423ce661-358d-460f-aaec-86d7cf1a5e17")

      ' D becomes the port owner; the late-bound SetStudioId call below compiles only because
      ' MyPort is typed As Object with Option Strict off.
      Dim MyPort As Object = New Gen_T47_PulseButton_In_SubS_TDS.OutputPort_outp("outp", Me, D)
      MyPort.SetStudioId("0bf582c6-ea27-446d-9dec-109ef6c6eec8")

    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T47)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

  <System.ComponentModel.ToolboxItem(True)> _
  Public Class Gen_T47
    Inherits PulseButton
    Implements OISimDevice


    Public Sub New()

    End Sub

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_T47:PulseButton"
    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String
      Get
        Return _SySimTooltip
      End Get
      Set(ByVal value As String)
        _SySimTooltip = value
      End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If Me.SimCore Is Nothing Then
        Me.SimCore = New Gen_T47_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T47", Me)

        'First we search the Property in the Base Class
        Dim MyType As Type = Me.GetType
        Dim MyBaseType As Type = MyType.BaseType
        Do While MyBaseType IsNot Nothing
          ' GetProperty returns Nothing on ancestors that lack the property, so the loop moves on
          ' to the next base type until it passes Object.
          Dim MyPropertyInfo As Reflection.PropertyInfo = MyBaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
          If MyPropertyInfo IsNot Nothing Then MyPropertyInfo.SetValue(Me, Me.SimCore, Nothing)
          MyBaseType = MyBaseType.BaseType
        Loop


        Me.outp = CType(Me.SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
      End If
      Return Me.SimCore
    End Function


  End Class

End Namespace

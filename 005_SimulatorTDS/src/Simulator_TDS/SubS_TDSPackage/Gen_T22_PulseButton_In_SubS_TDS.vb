' Links a pulse button to the simulator through a core that owns one output port, outp, bound to
' T22in_Content_Telegram_Error on every core named SubS_TDS.S1Gen. GetSimCore creates and caches
' the core, shares it with any ancestor property called SimCore and stores the port it finds by
' name in outp.
Imports SyBase
Imports SMSupport
Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage

  Public Class Gen_T22_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim DestCore As OSimDeviceCore = Nothing
      ' UnBind comes before the loop, so running Bind again starts from the unbound state and
      ' rebuilds the links from the cores found now.
      Me.UnBind()

      For Each DestCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
        Me.BindPort(DestCore, "outp", "T22in_Content_Telegram_Error", ErrList)
      Next
    End Sub



    Public Sub New(N As String, ByVal D As PulseButton)
      MyBase.New(D, N)

      Me.SetStudioId("f6497b06-1050-4a1f-ac13-7894ea16e290")

      Dim MyPort As Object = New Gen_T22_PulseButton_In_SubS_TDS.OutputPort_outp("outp", Me, D)
      MyPort.SetStudioId("bf8d9654-4e1a-40dd-9c21-98a2bb8c1092")

    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)

      ''' <summary>
      ''' The core's constructor passes its PulseButton argument here, and it converts implicitly to
      ''' Gen_T22; that conversion throws InvalidCastException unless the button really is a
      ''' Gen_T22, which holds when the core comes from GetSimCore.
      ''' </summary>
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T22)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

  <System.ComponentModel.ToolboxItem(True)> _
  Public Class Gen_T22
    Inherits PulseButton
    Implements OISimDevice


    Public Sub New()

    End Sub

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_T22:PulseButton"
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
      ' The core is built once; later calls skip this block and return the cached SimCore, so the
      ' port and the ancestor properties are set up only on the first call.
      If Me.SimCore Is Nothing Then
        Me.SimCore = New Gen_T22_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T22", Me)

        'First we search the Property in the Base Class
        Dim MyType As Type = Me.GetType
        Dim MyBaseType As Type = MyType.BaseType
        Do While MyBaseType IsNot Nothing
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

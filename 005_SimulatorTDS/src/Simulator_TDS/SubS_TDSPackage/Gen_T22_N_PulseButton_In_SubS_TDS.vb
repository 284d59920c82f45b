' Connects a pulse button to the simulation framework: a core object owns the button's single
' output port, outp, and binds it to the input T22in_Content_Telegram_Error on each core named
' SubS_TDS.F1gen. The button builds that core lazily in GetSimCore, passes the same core to any
' base-type property named SimCore and reads the port back into outp. Bind belongs to the core, so
' it can only run after GetSimCore has made the core.
Imports SyBase
Imports SMSupport
Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage

  Public Class Gen_T22_N_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim DestCore As OSimDeviceCore = Nothing
      Me.UnBind()

      ' Each core the master returns under this name gets a link from outp; if none is found, the
      ' loop does nothing and outp stays unbound.
      For Each DestCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1gen")
        Me.BindPort(DestCore, "outp", "T22in_Content_Telegram_Error", ErrList)
      Next
    End Sub



    Public Sub New(N As String, ByVal D As PulseButton)
      MyBase.New(D, N)

      Me.SetStudioId("a2f31850-411d-424b-9887-7d215a5247d2")

      ' The port is not stored in a field: GetSimCore fetches it again with GetOutPorts("outp"),
      ' so the name used here and the name used there must match. Because MyPort is typed As
      ' Object, SetStudioId is resolved by late binding at run time.
      Dim MyPort As Object = New Gen_T22_N_PulseButton_In_SubS_TDS.OutputPort_outp("outp", Me, D)
      MyPort.SetStudioId("b53ec85b-a80d-4cb4-8a66-4312dfba5578")

    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T22_N)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

  <System.ComponentModel.ToolboxItem(True)> _
  Public Class Gen_T22_N
    Inherits PulseButton
    Implements OISimDevice


    Public Sub New()

    End Sub

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_T22_N:PulseButton"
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
        Me.SimCore = New Gen_T22_N_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T22_N", Me)

        'First we search the Property in the Base Class
        Dim MyType As Type = Me.GetType
        Dim MyBaseType As Type = MyType.BaseType
        Do While MyBaseType IsNot Nothing
          Dim MyPropertyInfo As Reflection.PropertyInfo = MyBaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
          ' Walking up to Object means a SimCore property on any ancestor, not just the direct
          ' base, is pointed at the new core; ancestors without such a property are skipped.
          If MyPropertyInfo IsNot Nothing Then MyPropertyInfo.SetValue(Me, Me.SimCore, Nothing)
          MyBaseType = MyBaseType.BaseType
        Loop


        Me.outp = CType(Me.SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
      End If
      Return Me.SimCore
    End Function


  End Class

End Namespace

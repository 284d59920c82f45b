' Wires a pulse button into the simulation through a core holding one output port, outp, which
' Bind links to the T3in_Reset input of each core named SubS_TDS.F2gen. The button's GetSimCore
' makes the core on first use, copies it into any ancestor SimCore property found by reflection
' and casts the named port into outp.
Imports SyBase
Imports SMSupport
Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage

  Public Class Gen_T3_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim DestCore As OSimDeviceCore = Nothing
      Me.UnBind()

      ' Cores are looked up by name when Bind runs, so an F2gen core that appears later gets no
      ' link until Bind is called again.
      For Each DestCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F2gen")
        Me.BindPort(DestCore, "outp", "T3in_Reset", ErrList)
      Next
    End Sub



    Public Sub New(N As String, ByVal D As PulseButton)
      MyBase.New(D, N)

      Me.SetStudioId("db73188c-f4da-4301-a6ef-82b914372bec")

      Dim MyPort As Object = New Gen_T3_PulseButton_In_SubS_TDS.OutputPort_outp("outp", Me, D)
      MyPort.SetStudioId("76827951-bf68-4b28-ba5b-9dbdf65e1099")

    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T3)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

  <System.ComponentModel.ToolboxItem(True)> _
  Public Class Gen_T3
    Inherits PulseButton
    Implements OISimDevice


    ''' <summary>
    ''' An empty public constructor lets the designer create the control; no core exists until
    ''' GetSimCore is first called.
    ''' </summary>
    Public Sub New()

    End Sub

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_T3:PulseButton"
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
        Me.SimCore = New Gen_T3_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T3", Me)

        'First we search the Property in the Base Class
        Dim MyType As Type = Me.GetType
        Dim MyBaseType As Type = MyType.BaseType
        Do While MyBaseType IsNot Nothing
          Dim MyPropertyInfo As Reflection.PropertyInfo = MyBaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
          If MyPropertyInfo IsNot Nothing Then MyPropertyInfo.SetValue(Me, Me.SimCore, Nothing)
          MyBaseType = MyBaseType.BaseType
        Loop


        ' The cast succeeds because the port made in the core's constructor is an OutputPort_outp,
        ' which derives from OOutputPort(Of PulsedOut); a port with another name or type would
        ' make CType throw.
        Me.outp = CType(Me.SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
      End If
      Return Me.SimCore
    End Function


  End Class

End Namespace

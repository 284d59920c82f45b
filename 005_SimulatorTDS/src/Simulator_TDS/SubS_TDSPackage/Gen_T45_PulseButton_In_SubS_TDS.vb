' Attaches a pulse button to the simulator: its core owns the output port outp and, in Bind, links
' it to T45in_Reset_Severe_Error on each core named SubS_TDS.S1Gen. The button's GetSimCore
' constructs the core once, propagates it to ancestor SimCore properties through reflection and
' fetches the port into outp by name.
Imports SyBase
Imports SMSupport
Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage

  Public Class Gen_T45_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim DestCore As OSimDeviceCore = Nothing
      Me.UnBind()

      For Each DestCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
        ' ErrList is handed to BindPort for each link; Bind itself adds nothing to it.
        Me.BindPort(DestCore, "outp", "T45in_Reset_Severe_Error", ErrList)
      Next
    End Sub



    Public Sub New(N As String, ByVal D As PulseButton)
      MyBase.New(D, N)

      Me.SetStudioId("9fe98844-942d-4900-a4a4-40dabd484f01")

      Dim MyPort As Object = New Gen_T45_PulseButton_In_SubS_TDS.OutputPort_outp("outp", Me, D)
      MyPort.SetStudioId("adc8ab5b-524a-4dd9-92ae-de2a9320b9de")

    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T45)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

  <System.ComponentModel.ToolboxItem(True)> _
  Public Class Gen_T45
    Inherits PulseButton
    Implements OISimDevice


    Public Sub New()

    End Sub

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' The default text is the class name and the base control joined by a colon; the SySim
    ''' category and description attributes place the property in the designer's property grid.
    ''' </summary>
    Private _SySimTooltip As String = "Gen_T45:PulseButton"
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
        ' The name passed here has the same form as the SubS_TDS.S1Gen name that Bind looks up
        ' with GetAllSimCoreNamed.
        Me.SimCore = New Gen_T45_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T45", Me)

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

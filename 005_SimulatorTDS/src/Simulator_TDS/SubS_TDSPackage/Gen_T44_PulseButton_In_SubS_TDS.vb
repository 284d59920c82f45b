' Gives a pulse button a simulation core whose single output port, outp, is attached by Bind to
' the T44in_Initiate_Maintenance input of every core named SubS_TDS.S1Gen. The core is made on the
' first call of GetSimCore, which also assigns it to any SimCore property on the button's
' ancestors and keeps the typed port in outp.
Imports SyBase
Imports SMSupport
Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage

  Public Class Gen_T44_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim DestCore As OSimDeviceCore = Nothing
      Me.UnBind()

      For Each DestCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
        Me.BindPort(DestCore, "outp", "T44in_Initiate_Maintenance", ErrList)
      Next
    End Sub



    Public Sub New(N As String, ByVal D As PulseButton)
      MyBase.New(D, N)

      Me.SetStudioId("eedc8806-111b-489e-8bfa-78bfc022279f")

      Dim MyPort As Object = New Gen_T44_PulseButton_In_SubS_TDS.OutputPort_outp("outp", Me, D)
      MyPort.SetStudioId("0200ae25-788f-42f8-ad18-393fafd4b44c")

    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T44)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

  ''' <summary>
  ''' ToolboxItem(True) makes the control available in the designer toolbox; the control's behaviour
  ''' comes from PulseButton, and this class adds the tooltip property and the link to the
  ''' simulation core.
  ''' </summary>
  <System.ComponentModel.ToolboxItem(True)> _
  Public Class Gen_T44
    Inherits PulseButton
    Implements OISimDevice


    Public Sub New()

    End Sub

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' WithEvents allows Handles clauses on SimCore events; the field stays Nothing until
    ''' GetSimCore assigns it.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_T44:PulseButton"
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
        Me.SimCore = New Gen_T44_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T44", Me)

        'First we search the Property in the Base Class
        Dim MyType As Type = Me.GetType
        Dim MyBaseType As Type = MyType.BaseType
        Do While MyBaseType IsNot Nothing
          ' IgnoreCase together with Public and NonPublic lets a private property, or one spelled
          ' simCore, on an ancestor match as well.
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

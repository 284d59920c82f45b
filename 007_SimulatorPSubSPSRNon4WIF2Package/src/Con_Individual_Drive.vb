' Turns a Boolean slider control into a simulation source. Its core class registers one Boolean
' output, outp. On Bind, outp is fanned out to the D37in_Con_Common_Drive input of every core
' found under four block names. The device class builds the core lazily, gives it to any base
' class property named SimCore, and caches the output port. It handles no framework events, so it
' only provides the slider value to the bound inputs.
Imports SySimFWK
Imports System.ComponentModel
Imports SMSupport
Imports EULYNX_Profile
Imports EULYNX_Profile.Controls

Public Class Con_Individual_Drive_BoolSlider_In_SubS_P_SR_Non_4W_IF_2
  Inherits OSimDeviceCore

  ''' <summary>
  ''' Each of the four loops binds the same outp to every core found under one name, so one slider
  ''' value feeds all four blocks.
  ''' </summary>
  Public Overrides Sub Bind(ErrList As OErrorList)
    Dim DestCore As OSimDeviceCore = Nothing
    MyBase.UnBind()
    For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_1_PM_1_Crucial")
      MyBase.BindPort(DestCore, "outp", "D37in_Con_Common_Drive", ErrList)
    Next
    For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_2_PM_1n_Crucial")
      MyBase.BindPort(DestCore, "outp", "D37in_Con_Common_Drive", ErrList)
    Next
    For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_3_PM_2_Non_Crucial")
      MyBase.BindPort(DestCore, "outp", "D37in_Con_Common_Drive", ErrList)
    Next
    For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_4_PM_2n_Non_Crucial")
      MyBase.BindPort(DestCore, "outp", "D37in_Con_Common_Drive", ErrList)
    Next
  End Sub

  ''' <summary>
  ''' The single port is created against this core and the slider D.
  ''' </summary>
  Public Sub New(N As String, D As BoolSlider.BoolSlider)
    MyBase.New(D, N)
    MyBase.SetStudioId("f87448eb-5371-4bf0-83b1-196d21e80a1a")
    Dim P As Object = New OutputPort_outp("outp", Me, D)
    P.SetStudioId("604aced0-d9a1-47fa-a255-f256aa9c7f3e")
  End Sub

  Public Class OutputPort_outp
    Inherits OOutputPort(Of Boolean)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Con_Individual_Drive)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class

<ToolboxItem(True)>
Public Class Con_Individual_Drive
  Inherits BoolSlider.BoolSlider
  Implements OISimDevice

  <Category("SySim")>
  <Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Con_Individual_Drive:BoolSlider"

  Private LastScanTime As TimeSpan

  Protected WithEvents SimCore As OSimDeviceCore
  Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
    If SimCore Is Nothing Then
      ' Uses the same reflection pattern as the blocks, so base classes share this core.
      SimCore = New Con_Individual_Drive_BoolSlider_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Con_Individual_Drive", Me)
      Dim ThisType As System.Type = Me.GetType
      Dim CurrentType As System.Type = ThisType.BaseType
      Do While CurrentType IsNot Nothing
        Dim SimCoreProperty = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase _
                                  Or Reflection.BindingFlags.NonPublic _
                                  Or Reflection.BindingFlags.Public _
                                  Or Reflection.BindingFlags.Instance)
        If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore)
        CurrentType = CurrentType.BaseType
      Loop
      ' The port fetched here is the one registered as "outp" in the core constructor.
      outp = SimCore.GetOutPorts("outp")
    End If
    Return SimCore
  End Function


End Class

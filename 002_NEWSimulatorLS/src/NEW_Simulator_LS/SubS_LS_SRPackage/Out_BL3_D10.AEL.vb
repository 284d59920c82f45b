' Connects an LED bulb control to the simulation as a device whose only port is the Boolean input
' Inp. The device and the port each receive a fixed studio identifier at construction. Bind
' unbinds and makes no new links.
Imports SySimFWK
Imports EULYNX_Profile
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL3_D10_LedBulb_In_SubS_LS_SR
  Inherits SySimFWK.OSimDeviceCore
#Region "Methods"
  ''' <summary>
  ''' UnBind is the only action, so repeated Bind calls leave the device in the same unbound state.
  ''' </summary>
  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim PortNotBound As OSimDeviceCore = Nothing

    UnBind()

  End Sub
  Sub New(ByVal N As String, ByVal D As PredefinedControls.LedBulb)
    MyBase.New(D, N)
    'Project Specific setup
    SetStudioId("1e0ae653-5b28-40a7-9581-2be5771c4c6e")
    'Ports Setup
    Dim In_Inp As Object = New Out_BL3_D10_LedBulb_In_SubS_LS_SR.InputPort_Inp("Inp", Me, D)
    ' The port object is reached only through this local variable, so the identifier is set right
    ' after construction.
    In_Inp.SetStudioId("dbd29786-5e4c-455c-b00e-aaebb0da38d0")
  End Sub
#End Region
#Region "Ports"
  Class InputPort_Inp
    Inherits SySimFWK.OInputPort(Of Boolean)
#Region "Members"
#End Region
    Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL3_D10)
      MyBase.New(N, Core, PortOwner)
    End Sub
#Region "Methods"
#End Region
  End Class
#End Region
#Region "Members"
#End Region
End Class


End Namespace

' Exposes an LED bulb control to the simulation as a device that has one Boolean input, Inp. The
' constructor sets fixed studio identifiers for the device and for Inp. Bind calls UnBind and
' nothing else, so the device stays unconnected.
Imports SySimFWK
Imports EULYNX_Profile
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL2_D19_LedBulb_In_SubS_LS_SR
  Inherits SySimFWK.OSimDeviceCore
#Region "Methods"
  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim PortNotBound As OSimDeviceCore = Nothing

    UnBind()

  End Sub
  ''' <summary>
  ''' The control D is passed to the base constructor ahead of the name N, which is the reverse of
  ''' this constructor's own parameter order.
  ''' </summary>
  Sub New(ByVal N As String, ByVal D As PredefinedControls.LedBulb)
    MyBase.New(D, N)
    'Project Specific setup
    SetStudioId("a3c91509-0762-45c4-b553-3160f0e0cca1")
    'Ports Setup
    Dim In_Inp As Object = New Out_BL2_D19_LedBulb_In_SubS_LS_SR.InputPort_Inp("Inp", Me, D)
    In_Inp.SetStudioId("667a351b-b556-43d2-ae4d-fd718ebdb922")
  End Sub
#End Region
#Region "Ports"
  Class InputPort_Inp
    Inherits SySimFWK.OInputPort(Of Boolean)
#Region "Members"
#End Region
    ''' <summary>
    ''' The name, core and owner go straight to the generic Boolean input port, which does all of
    ''' the port's work.
    ''' </summary>
    Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL2_D19)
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

' Turns an LED bulb control into a simulation device that listens on one Boolean input named Inp.
' Construction gives the device and Inp fixed studio identifiers. Bind reduces to UnBind, so the
' device never binds to other devices.
Imports SySimFWK
Imports EULYNX_Profile
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL3_D9_LedBulb_In_SubS_LS_SR
  Inherits SySimFWK.OSimDeviceCore
#Region "Methods"
  ''' <summary>
  ''' ErrList is left untouched; the only effect of binding is UnBind.
  ''' </summary>
  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim PortNotBound As OSimDeviceCore = Nothing

    UnBind()

  End Sub
  ''' <summary>
  ''' The control D goes to the base constructor first and the name N second.
  ''' </summary>
  Sub New(ByVal N As String, ByVal D As PredefinedControls.LedBulb)
    MyBase.New(D, N)
    'Project Specific setup
    SetStudioId("34288720-17ad-48da-9858-6d7119f1fe0f")
    'Ports Setup
    Dim In_Inp As Object = New Out_BL3_D9_LedBulb_In_SubS_LS_SR.InputPort_Inp("Inp", Me, D)
    In_Inp.SetStudioId("e481d695-4d63-4cd2-b27e-e4ece61d0208")
  End Sub
#End Region
#Region "Ports"
  Class InputPort_Inp
    Inherits SySimFWK.OInputPort(Of Boolean)
#Region "Members"
#End Region
    Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL3_D9)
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

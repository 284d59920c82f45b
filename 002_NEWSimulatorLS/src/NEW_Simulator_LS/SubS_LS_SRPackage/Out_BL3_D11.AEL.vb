' Models an LED bulb as a simulation device that accepts one Boolean value on Inp. The constructor
' fixes the studio identifiers of the device and the port. Bind only calls UnBind, so the device
' has no outgoing connections.
Imports SySimFWK
Imports EULYNX_Profile
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL3_D11_LedBulb_In_SubS_LS_SR
  Inherits SySimFWK.OSimDeviceCore
#Region "Methods"
  ''' <summary>
  ''' Bind ignores ErrList and performs only UnBind, leaving the device with no bindings afterwards.
  ''' </summary>
  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim PortNotBound As OSimDeviceCore = Nothing

    UnBind()

  End Sub
  Sub New(ByVal N As String, ByVal D As PredefinedControls.LedBulb)
    MyBase.New(D, N)
    'Project Specific setup
    SetStudioId("9e233c2a-bba9-4804-82d7-344269065f6e")
    'Ports Setup
    Dim In_Inp As Object = New Out_BL3_D11_LedBulb_In_SubS_LS_SR.InputPort_Inp("Inp", Me, D)
    In_Inp.SetStudioId("a7a11062-45e3-4ac1-8ada-65ea9a72aa03")
  End Sub
#End Region
#Region "Ports"
  ''' <summary>
  ''' The nested port class adds no members, so Inp behaves exactly like the framework's Boolean
  ''' input port.
  ''' </summary>
  Class InputPort_Inp
    Inherits SySimFWK.OInputPort(Of Boolean)
#Region "Members"
#End Region
    Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL3_D11)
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

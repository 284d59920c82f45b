' Presents an LED bulb as a simulation device that receives a single Boolean through its Inp port.
' Construction assigns fixed studio identifiers to the device and the port. Binding just unbinds,
' leaving the device as an endpoint.
Imports SySimFWK
Imports EULYNX_Profile
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL2_D18_LedBulb_In_SubS_LS_SR
  Inherits SySimFWK.OSimDeviceCore
#Region "Methods"
  ''' <summary>
  ''' Only UnBind runs here; ErrList is never written, so binding this device cannot report errors.
  ''' </summary>
  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim PortNotBound As OSimDeviceCore = Nothing

    UnBind()

  End Sub
  Sub New(ByVal N As String, ByVal D As PredefinedControls.LedBulb)
    MyBase.New(D, N)
    'Project Specific setup
    SetStudioId("19419588-7eca-4f6a-b8e1-fb11be459cca")
    'Ports Setup
    Dim In_Inp As Object = New Out_BL2_D18_LedBulb_In_SubS_LS_SR.InputPort_Inp("Inp", Me, D)
    In_Inp.SetStudioId("3bdcac0d-ebcd-41dc-9739-4f559d5b4ba5")
  End Sub
#End Region
#Region "Ports"
  Class InputPort_Inp
    Inherits SySimFWK.OInputPort(Of Boolean)
#Region "Members"
#End Region
    ''' <summary>
    ''' The port adds nothing to the framework's Boolean input port and only forwards its name, core
    ''' and owner to the base constructor.
    ''' </summary>
    Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL2_D18)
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

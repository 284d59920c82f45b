Imports SySimFWK
Imports EULYNX_Profile
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
''' <summary>
''' Represents an LED bulb as a simulation device that has one Boolean input, Inp. The constructor
''' registers fixed studio identifiers for the device and the port. Bind does nothing except UnBind,
''' so the device stays unbound.
''' </summary>
Public Class Out_BL4_DT7_2_LedBulb_In_SubS_LS_SR
  Inherits SySimFWK.OSimDeviceCore
#Region "Methods"
  ''' <summary>
  ''' Calling UnBind is the only step, so ErrList is never populated here.
  ''' </summary>
  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim PortNotBound As OSimDeviceCore = Nothing

    UnBind()

  End Sub
  Sub New(ByVal N As String, ByVal D As PredefinedControls.LedBulb)
    MyBase.New(D, N)
    'Project Specific setup
    SetStudioId("753f1287-d314-427b-8cb8-cdea67346d04")
    'Ports Setup
    Dim In_Inp As Object = New Out_BL4_DT7_2_LedBulb_In_SubS_LS_SR.InputPort_Inp("Inp", Me, D)
    In_Inp.SetStudioId("f2e0cd9c-2285-493e-9be0-49288c6e05be")
  End Sub
#End Region
#Region "Ports"
  Class InputPort_Inp
    Inherits SySimFWK.OInputPort(Of Boolean)
#Region "Members"
#End Region
    ''' <summary>
    ''' The owner, core and name are handed unchanged to the generic Boolean input port.
    ''' </summary>
    Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL4_DT7_2)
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

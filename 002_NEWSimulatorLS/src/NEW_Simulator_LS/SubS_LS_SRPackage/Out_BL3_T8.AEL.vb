' Represents a pulse indicator control as a simulation device whose one input, inp, carries
' PulsedIn values instead of a plain Boolean. The constructor assigns fixed studio identifiers to
' the device and the port. Bind only unbinds. The step-machine event handlers are defined in
' Out_BL3_T8.vb.
Imports SySimFWK
Imports EULYNX_Profile
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL3_T8_PulseIndicator_In_SubS_LS_SR
  Inherits SySimFWK.OSimDeviceCore
#Region "Methods"
  ''' <summary>
  ''' Only UnBind runs, so no connections are made and nothing is added to ErrList.
  ''' </summary>
  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim PortNotBound As OSimDeviceCore = Nothing

    UnBind()

  End Sub

  Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
    MyBase.New(D, N)
    'Project Specific Setup
    SetStudioId("518f400e-092d-4de4-8da4-af6984af8519")
    'Ports setup
    Dim In_inp As Object = New Out_BL3_T8_PulseIndicator_In_SubS_LS_SR.InputPort_inp("inp", Me, D)
    In_inp.SetStudioId("bf3e09ec-cafd-4303-9658-1f9a6d463a95")
  End Sub
#End Region
#Region "Ports"
  ''' <summary>
  ''' The value type of this port is PulsedIn from the profile's data types, so senders must supply
  ''' that type rather than Boolean.
  ''' </summary>
  Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

#Region "Members"
#End Region

    Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL3_T8)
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

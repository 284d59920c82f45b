Imports SySimFWK
Imports EULYNX_Profile
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
''' <summary>
''' Wraps an output text box control as a simulation device with a single String input, inp. The
''' constructor tags the device and the port with fixed studio identifiers. Bind only unbinds, so
''' the device is an endpoint that only receives text.
''' </summary>
Public Class Out_BL4_DT7_1_OutputTextBox_In_SubS_LS_SR
  Inherits SySimFWK.OSimDeviceCore
#Region "Methods"
  ''' <summary>
  ''' Bind consists only of UnBind; ErrList gets no entries and no port links are made.
  ''' </summary>
  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim PortNotBound As OSimDeviceCore = Nothing

    UnBind()

  End Sub

  Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
    MyBase.New(D, N)
    'Project Specific Setup
    SetStudioId("a3f2c5bb-c838-4776-b927-8e97807d834f")
        'Ports setup 
        Dim In_inp As Object = New Out_BL4_DT7_1_OutputTextBox_In_SubS_LS_SR.InputPort_inp("inp", Me, D)
        In_inp.SetStudioId("c96307a8-2e49-468c-b3d0-381f2ea0bcc8")
  End Sub
#End Region
#Region "Ports"
  ''' <summary>
  ''' Text reaches the control through this String port, which adds nothing to the framework input
  ''' port.
  ''' </summary>
  Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of String)

#Region "Members"
#End Region

    Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL4_DT7_1)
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

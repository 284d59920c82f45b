' Exposes an output text box control to the simulation as a device that takes text on its single
' String port, inp. The device and the port get fixed studio identifiers when they are
' constructed. Bind leaves the device unbound.
Imports SySimFWK
Imports EULYNX_Profile
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL4_DT8_OutputTextBox_In_SubS_LS_SR
  Inherits SySimFWK.OSimDeviceCore
#Region "Methods"
  ''' <summary>
  ''' Binding reduces to UnBind, so this device makes no connections and reports nothing in ErrList.
  ''' </summary>
  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim PortNotBound As OSimDeviceCore = Nothing

    UnBind()

  End Sub

  Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
    MyBase.New(D, N)
    'Project Specific Setup
    SetStudioId("c40cae35-cf02-4cc5-a1b3-de3de88b6b43")
            'Ports setup 
            Dim In_inp As Object = New Out_BL4_DT8_OutputTextBox_In_SubS_LS_SR.InputPort_inp("inp", Me, D)
            In_inp.SetStudioId("a16eea6f-931b-4040-a849-385db9f8c4e7")
  End Sub
#End Region
#Region "Ports"
  ''' <summary>
  ''' inp carries String values and adds nothing to the framework's input port behaviour.
  ''' </summary>
  Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of String)

#Region "Members"
#End Region

    Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL4_DT8)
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

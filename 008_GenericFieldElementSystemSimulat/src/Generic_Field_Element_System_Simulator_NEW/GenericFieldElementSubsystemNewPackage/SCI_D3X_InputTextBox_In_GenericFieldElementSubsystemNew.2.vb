' Simulation core behind the SCI_D3X text box. It owns one string output port named outp, and Bind
' connects that port to the D3in_Con_PDI_Version input of every core named
' GenericFieldElementSubsystemNew.SCI_Sec_NEU.
Imports SySimFWK


Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class SCI_D3X_InputTextBox_In_GenericFieldElementSubsystemNew
  Inherits OSimDeviceCore

  Public Sub New(N As String, D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)
    MyBase.New(D, N)

    Call SetStudioId("5b03550e-d0f9-4b57-bb16-857e35d4665c")

    ' The cast throws if D is any other input text box. The port is not kept in a field here, so
    ' the control finds it again by the name outp.
    Dim Tmp = New OutputPort_outp("outp", Me, CType(D, SCI_D3X))
    Call Tmp.SetStudioId("be29fe89-881e-4024-aa98-c39cee9f0a88")
  End Sub

  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim DestCore As OSimDeviceCore = Nothing

    Call MyBase.UnBind()
    For Each DestCore In GetSimMaster().GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Sec_NEU")
      ' If no core has that name, the loop never runs and outp stays unbound.
      Call BindPort(DestCore, "outp", "D3in_Con_PDI_Version", ErrList)
    Next
  End Sub

  Public Class OutputPort_outp
    Inherits OOutputPort(Of String)

    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_D3X)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
End Class
End Namespace

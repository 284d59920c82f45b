' Core for the SCI_T22X pulse button, with a single PulsedOut output port named outp. Bind
' connects that port to T22in_Content_Telegram_Error on every core named
' GenericFieldElementSubsystemNew.SCI_Sec_NEU.
Imports SySimFWK


Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class SCI_T22X_PulseButton_In_GenericFieldElementSubsystemNew
  Inherits OSimDeviceCore

  Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
    MyBase.New(D, N)

    Call SetStudioId("e7f107b9-254e-4417-b708-1b5e2ea0e2e7")

    ' The cast throws if D is not an SCI_T22X. The port is not stored here, so the control finds
    ' it again by name.
    Dim Tmp As Object = New OutputPort_outp("outp", Me, CType(D, SCI_T22X))
    Call Tmp.SetStudioId("6adac340-e58a-4ff7-81f4-f05f48b874f7")
  End Sub

  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim DestCore As OSimDeviceCore = Nothing

    Call MyBase.UnBind()
    For Each DestCore In GetSimMaster().GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Sec_NEU")
      ' If no core has that name, the loop is skipped; any binding errors land in ErrList.
      Call BindPort(DestCore, "outp", "T22in_Content_Telegram_Error", ErrList)
    Next
  End Sub

  Public Class OutputPort_outp
    Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_T22X)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
End Class
End Namespace

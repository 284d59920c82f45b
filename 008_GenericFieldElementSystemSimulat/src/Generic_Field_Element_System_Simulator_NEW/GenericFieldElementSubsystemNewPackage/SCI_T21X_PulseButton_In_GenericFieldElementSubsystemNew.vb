' Core for the SCI_T21X pulse button, holding one PulsedOut output port named outp. Bind routes
' that port to T21in_Formal_Telegram_Error on each core named
' GenericFieldElementSubsystemNew.SCI_Sec_NEU.
Imports SySimFWK


Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class SCI_T21X_PulseButton_In_GenericFieldElementSubsystemNew
  Inherits OSimDeviceCore

  Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
    MyBase.New(D, N)

    Call SetStudioId("8eadf4eb-4964-4197-8dcb-4b5297cab9e3")

    ' The cast throws when D is any other pulse button. The unstored port is found again later by
    ' the name outp.
    Dim Tmp As Object = New OutputPort_outp("outp", Me, CType(D, SCI_T21X))
    Call Tmp.SetStudioId("3848575f-a5b2-481d-847c-6f3c6c45d9b4")
  End Sub

  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim DestCore As OSimDeviceCore = Nothing

    Call MyBase.UnBind()
    For Each DestCore In GetSimMaster().GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Sec_NEU")
      ' If no core has the name, nothing is bound; errors from BindPort collect in ErrList.
      Call BindPort(DestCore, "outp", "T21in_Formal_Telegram_Error", ErrList)
    Next
  End Sub

  Public Class OutputPort_outp
    Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_T21X)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
End Class
End Namespace

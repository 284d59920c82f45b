' Core for the SCI_T20X pulse button, with one PulsedOut output port named outp. Bind connects
' that port to T20in_Protocol_Error on every core named
' GenericFieldElementSubsystemNew.SCI_Sec_NEU.
Imports SySimFWK


Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class SCI_T20X_PulseButton_In_GenericFieldElementSubsystemNew
  Inherits OSimDeviceCore

  Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
    MyBase.New(D, N)

    Call SetStudioId("185c4257-01bc-49ec-b3b8-f6fc02d9933c")

    ' The cast throws if D is not an SCI_T20X. The port is not kept in a field, so the control
    ' finds it again by its name.
    Dim Tmp As Object = New OutputPort_outp("outp", Me, CType(D, SCI_T20X))
    Call Tmp.SetStudioId("62f4257a-3fd2-48d4-89f5-5a26a0bad4cd")
  End Sub

  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim DestCore As OSimDeviceCore = Nothing

    Call MyBase.UnBind()
    For Each DestCore In GetSimMaster().GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Sec_NEU")
      ' With no matching core the loop is skipped and outp stays unbound; binding errors are
      ' gathered in ErrList.
      Call BindPort(DestCore, "outp", "T20in_Protocol_Error", ErrList)
    Next
  End Sub

  Public Class OutputPort_outp
    Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_T20X)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
End Class
End Namespace

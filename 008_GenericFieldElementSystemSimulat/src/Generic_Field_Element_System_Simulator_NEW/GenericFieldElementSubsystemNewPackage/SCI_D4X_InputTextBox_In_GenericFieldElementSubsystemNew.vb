' Core for the SCI_D4X text box. Its constructor creates one string output port named outp, and
' Bind connects that port to D4in_Con_Checksum_Data on each core named
' GenericFieldElementSubsystemNew.SCI_Sec_NEU.
Imports SySimFWK


Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class SCI_D4X_InputTextBox_In_GenericFieldElementSubsystemNew
  Inherits OSimDeviceCore

  Public Sub New(N As String, D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)
    MyBase.New(D, N)

    Call SetStudioId("e5b8081f-ee71-486d-b8ae-260d8a875685")

    ' The cast throws when D is not an SCI_D4X. Because the port is not stored, the control finds
    ' it again by the name outp.
    Dim Tmp As Object = New OutputPort_outp("outp", Me, CType(D, SCI_D4X))
    Call Tmp.SetStudioId("e9eb9324-9a51-4db4-8575-368fcb38aec3")
  End Sub

  Public Overrides Sub Bind(ByVal ErrList As OErrorList)
    Dim DestCore As OSimDeviceCore = Nothing

    Call MyBase.UnBind()
    For Each DestCore In GetSimMaster().GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Sec_NEU")
      ' Binding errors go into ErrList; with no matching core, nothing is bound.
      Call BindPort(DestCore, "outp", "D4in_Con_Checksum_Data", ErrList)
    Next
  End Sub

  Public Class OutputPort_outp
    Inherits OOutputPort(Of String)

    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_D4X)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
End Class
End Namespace

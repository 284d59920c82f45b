' Core for the SCI_T12X pulse indicator, exposing one input port named inp that carries PulsedIn
' values. Bind only unbinds, so the core creates no links of its own.
Imports SySimFWK


Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class SCI_T12X_PulseIndicator_In_GenericFieldElementSubsystemNew
  Inherits OSimDeviceCore

  Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
    MyBase.New(D, N)

    Call SetStudioId("7dbc50a3-24bd-4d44-928d-108f47b39f15")

    ' The cast throws for any pulse indicator that is not an SCI_T12X.
    Dim Tmp As Object = New InputPort_inp("inp", Me, CType(D, SCI_T12X))
    Call Tmp.SetStudioId("ed7a7dbb-af49-475d-a2aa-6225d1ea0ca1")

  End Sub

  Public Overrides Sub Bind(ByVal ErrList As OErrorList)

    Call MyBase.UnBind()
  End Sub

  Public Class InputPort_inp
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_T12X)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class
End Namespace

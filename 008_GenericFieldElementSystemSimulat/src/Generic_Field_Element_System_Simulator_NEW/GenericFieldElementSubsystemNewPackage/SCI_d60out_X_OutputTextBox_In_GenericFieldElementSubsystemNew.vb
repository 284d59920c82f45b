' Core for the SCI_d60out_X output text box, holding one string input port named inp. Bind only
' unbinds, so this core adds no connections of its own.
Imports SySimFWK


Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class SCI_d60out_X_OutputTextBox_In_GenericFieldElementSubsystemNew
  Inherits OSimDeviceCore

  Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
    MyBase.New(D, N)

    Call SetStudioId("04cc8693-a603-4c15-87fe-40aa49ebd417")

    ' The cast throws for any output text box that is not an SCI_d60out_X.
    Dim Tmp As Object = New InputPort_inp("inp", Me, CType(D, SCI_d60out_X))
    Call Tmp.SetStudioId("26517dbc-2f71-461c-9ecc-bacc7a51efd2")

  End Sub

  Public Overrides Sub Bind(ByVal ErrList As OErrorList)

    Call MyBase.UnBind()
  End Sub

  Public Class InputPort_inp
    Inherits OInputPort(Of String)

    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_d60out_X)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
End Class
End Namespace

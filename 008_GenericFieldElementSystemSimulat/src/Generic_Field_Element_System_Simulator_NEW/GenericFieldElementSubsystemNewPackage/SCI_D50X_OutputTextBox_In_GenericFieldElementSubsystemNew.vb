' Core for the SCI_D50X output text box, holding one string input port named inp. Its Bind only
' unbinds, so this core makes no links of its own.
Imports SySimFWK


Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class SCI_D50X_OutputTextBox_In_GenericFieldElementSubsystemNew
  Inherits OSimDeviceCore

  Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
    MyBase.New(D, N)

    Call SetStudioId("00795ff3-de16-4979-9be6-d57ee8d88cc6")

    ' The cast throws if D is any output text box other than SCI_D50X.
    Dim Tmp As Object = New InputPort_inp("inp", Me, CType(D, SCI_D50X))
    Call Tmp.SetStudioId("f6c3b781-ec35-4e00-a9cd-3c1a693b8a7d")

  End Sub

  Public Overrides Sub Bind(ByVal ErrList As OErrorList)

    Call MyBase.UnBind()
  End Sub

  Public Class InputPort_inp
    Inherits OInputPort(Of String)

    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_D50X)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
End Class
End Namespace

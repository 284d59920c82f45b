' Simulation core for an output text box: one string input port, inp, owned by
' Sec_d60_PDI_Close_Reason. Its Bind only clears links and makes none of its own.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
  Public Class Sec_d60_PDI_Close_Reason_OutputTextBox_In_GenericAdjacentSystem
    Inherits OSimDeviceCore

    Public Class InputPort_inp
      Inherits OInputPort(Of String)
      Sub New(N As String, Core As OSimDeviceCore, PortOwner As Sec_d60_PDI_Close_Reason)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

    Sub New(ByVal N As String, ByVal D As OutputTextBox.OutputTextBox)
      MyBase.New(D, N)
      SetStudioId("e0d24ace-fc39-4565-9f69-3f177f974887")
      Dim P As Object = New InputPort_inp("inp", Me, D)
      P.SetStudioId("dd7bbd8a-061f-4736-bde7-ce2c6a6aefcf")
    End Sub

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Me.UnBind()
    End Sub

  End Class

End Namespace

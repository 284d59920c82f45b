' Wraps an output text box as a simulation core with a String input port "inp". The constructor
' creates that port. Bind only calls UnBind, so this core makes no outgoing bindings of its own
' and has no ports to connect from.
Imports SySimFWK
Imports VBSimLibs
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class PrimS_SCI_D50X_OutputTextBox_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)

        MyBase.UnBind()
    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)

        MyBase.New(D, N)

        Me.SetStudioId("5c954f0b-e2c4-402a-bf06-2bbfbc3e3dda")
        Dim Temp As Object = New InputPort_inp("inp", Me, D)
        Temp.SetStudioId("aa43fb5a-b197-485b-afe4-d91bedf5098b")
    End Sub

    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As PrimS_SCI_D50X)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
End Namespace

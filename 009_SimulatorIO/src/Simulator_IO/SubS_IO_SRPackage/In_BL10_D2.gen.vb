' Defines the simulation core for the In_BL10_D2 combo box. Its constructor creates one String
' output port named outp, and Bind removes any links without adding new ones.
Imports System.ComponentModel
Imports System.Drawing.Design

Namespace Simulator_IO.SubS_IO_SRPackage

Public Class In_BL10_D2_InputComboBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        ' No peers are bound here.
        MyBase.UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(CType(D, SySimFWK.OISimDevice), N)
        MyBase.SetStudioId("05f4f2f3-fcbc-42ca-918f-8ded1758b46c")
        ' Throws InvalidCastException unless D is an In_BL10_D2.
        Dim Port As Object = New OutputPort_outp("outp", Me, CType(D, In_BL10_D2))
        Port.SetStudioId("52c31d30-16a5-40f9-b714-3fa93635ae1c")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_BL10_D2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace

' Turns an OutputTextBox control into a simulator device core with one input port whose values are
' String. The constructor passes the control and name to the framework base, stamps the core with
' a fixed studio id, and then creates the port on this core and stamps it too. Bind does nothing
' except call UnBind.
Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Out_S_SCI_d60_OutputTextBox_In_SubS_LC_SR
    '**********************************************************************************
    'SubS_LC_SR_Out_S_SCI_d60 Class
    'Port List: 
    '   Name                InputPort                               OutputPort  
    '   ---------------------------------------------------------------------------------------------------------------
    '   inp                 Out_S_SCI_d60_InPort_inp           
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim myDOut As SySimFWK.OSimDeviceCore = Nothing

        UnBind()
    End Sub


    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        ' The argument order is swapped relative to this constructor, with the control first and
        ' the name second. VB requires this call to come first.
        MyBase.New(D, N)

        SetStudioId("b0b25d2f-d26f-4ce3-8674-2a757e792e24") 'Core Studio Id

        Dim myOInPort As Object

        'Port Basic Definition
        myOInPort = New InputPort_inp("inp", Me, D)
        ' myOInPort is declared As Object, so this call is resolved by late binding when it runs.
        myOInPort.SetStudioId("98e7027d-71d4-4225-abe6-f7f8e1f66a91") 'Standard InPort Studio Id

    End Sub


    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String) 'InPort Data Type

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_S_SCI_d60)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

End Namespace

' Turns an OutputTextBox control into a simulator device core with a single String input port. The
' base receives the control and name, the core is given its studio id, and then the port is
' constructed with this core and given its own id. Bind only calls UnBind.
Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Out_S_SCI_d50_OutputTextBox_In_SubS_LC_SR
    '**********************************************************************************
    'SubS_LC_SR_Out_S_SCI_d50 Class
    'Port List: 
    '   Name                InputPort                               OutputPort  
    '   ---------------------------------------------------------------------------------------------------------------
    '   inp                 Out_S_SCI_d50_InPort_inp           
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim myDOut As SySimFWK.OSimDeviceCore = Nothing

        UnBind()
    End Sub


    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        ' The control goes before the name, the reverse of this constructor's parameters. VB
        ' requires this base call to be the first statement.
        MyBase.New(D, N)

        SetStudioId("dd8913db-13d8-4db1-a3bf-eb720298530b") 'Core Studio Id

        Dim myOInPort As Object

        'Port Basic Definition
        myOInPort = New InputPort_inp("inp", Me, D)
        ' The Object-typed variable makes SetStudioId a late-bound call that is looked up at run
        ' time.
        myOInPort.SetStudioId("b29ab067-d3dd-4a35-b5b3-15bbaa7620b2") 'Standard InPort Studio Id

    End Sub


    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String) 'InPort Data Type

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_S_SCI_d50)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

End Namespace

' Turns an OutputTextBox control into a simulator device core with a single input port of type
' String. The constructor passes the control and name to the framework base, assigns the core's
' studio id, and creates the port with this instance as its core before giving the port its own
' id. Bind only calls UnBind.
Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Out_F_SCI_D2_OutputTextBox_In_SubS_LC_SR
    '**********************************************************************************
    'SubS_LC_SR_Out_F_SCI_D2 Class
    'Port List: 
    '   Name                InputPort                               OutputPort  
    '   ---------------------------------------------------------------------------------------------------------------
    '   inp                 Out_F_SCI_D2_InPort_inp           
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim myDOut As SySimFWK.OSimDeviceCore = Nothing

        UnBind()
    End Sub


    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        ' The argument order is swapped relative to this constructor: the control comes first and
        ' the name second. VB requires this call to be the first line.
        MyBase.New(D, N)

        SetStudioId("3e0c1cfe-ef5d-46f0-9cf9-828af77263aa") 'Core Studio Id

        Dim myOInPort As Object

        'Port Basic Definition
        myOInPort = New InputPort_inp("inp", Me, D)
        ' The port is held in an Object variable, so SetStudioId is looked up by late binding at
        ' run time.
        myOInPort.SetStudioId("20102dc5-a269-4e5a-9626-ae056c04a739") 'Standard InPort Studio Id

    End Sub


    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String) 'InPort Data Type

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_F_SCI_D2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

End Namespace

' Turns an OutputTextBox control into a simulator device core with one input port that carries
' String values. The constructor passes the control and name to the framework base, tags the core
' with a fixed studio id, and then builds the port against this core and tags it as well. Bind
' only calls UnBind.
Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Out_F_EST_D51_OutputTextBox_In_SubS_LC_SR
    '**********************************************************************************
    'SubS_LC_SR_Out_F_EST_D51 Class
    'Port List: 
    '   Name                InputPort                               OutputPort  
    '   ---------------------------------------------------------------------------------------------------------------
    '   inp                 Out_F_EST_D51_InPort_inp           
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim myDOut As SySimFWK.OSimDeviceCore = Nothing

        UnBind()
    End Sub


    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        ' The base takes the control first and the name second, which reverses this constructor's
        ' parameter order. VB requires this call to be the first statement.
        MyBase.New(D, N)

        SetStudioId("50492b44-0f8b-4690-be9b-1edf8cefc7b7") 'Core Studio Id

        Dim myOInPort As Object

        'Port Basic Definition
        myOInPort = New InputPort_inp("inp", Me, D)
        ' myOInPort is typed Object, so this SetStudioId call is resolved by late binding at run
        ' time, not checked at compile time.
        myOInPort.SetStudioId("668d677a-dbb0-4ba8-8351-d4729748b8fd") 'Standard InPort Studio Id

    End Sub


    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String) 'InPort Data Type

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_F_EST_D51)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

End Namespace

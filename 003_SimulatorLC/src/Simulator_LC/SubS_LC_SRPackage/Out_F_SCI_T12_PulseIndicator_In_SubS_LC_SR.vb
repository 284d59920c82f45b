' Turns a PulseIndicator control into a simulator device core with one input port whose values are
' PulsedIn, not String. The constructor passes the control and name to the framework base, assigns
' the core's studio id, and then builds the port with this core and tags it. Bind only calls
' UnBind.
Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Out_F_SCI_T12_PulseIndicator_In_SubS_LC_SR
    '**********************************************************************************
    'SubS_LC_SR_Out_F_SCI_T12 Class
    'Port List: 
    '   Name                InputPort                               OutputPort  
    '   ---------------------------------------------------------------------------------------------------------------
    '   inp                 Out_F_SCI_T12_InPort_inp           
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim myDOut As SySimFWK.OSimDeviceCore = Nothing

        UnBind()
    End Sub


    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        ' The PulseIndicator is passed before the name, the reverse of this constructor's
        ' parameter order. VB requires the base call to come first.
        MyBase.New(D, N)

        SetStudioId("aa5cb800-c3d2-49b8-84a3-63126b509704") 'Core Studio Id

        Dim myOInPort As Object

        'Port Basic Definition
        myOInPort = New InputPort_inp("inp", Me, D)
        ' The Object-typed variable makes this a late-bound call that is resolved at run time.
        myOInPort.SetStudioId("8ff5a160-947d-44d8-8227-c5554ddbac00") 'Standard InPort Studio Id

    End Sub


    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn) 'InPort Data Type

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_F_SCI_T12)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

End Namespace

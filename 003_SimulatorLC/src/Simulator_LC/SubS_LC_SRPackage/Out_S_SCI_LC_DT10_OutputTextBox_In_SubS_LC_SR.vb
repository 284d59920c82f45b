' Turns an OutputTextBox control into a simulator device core with one input port carrying String
' values. The constructor passes the control and name to the framework base, tags the core with a
' fixed studio id, and then builds the port on this core and tags it too. Bind consists of a
' single UnBind call.
Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Out_S_SCI_LC_DT10_OutputTextBox_In_SubS_LC_SR
    '**********************************************************************************
    'SubS_LC_SR_Out_S_SCI_LC_DT10 Class
    'Port List: 
    '   Name                InputPort                               OutputPort  
    '   ---------------------------------------------------------------------------------------------------------------
    '   inp                 Out_S_SCI_LC_DT10_InPort_inp           
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim myDOut As SySimFWK.OSimDeviceCore = Nothing

        UnBind()
    End Sub


    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        ' The base receives the control before the name, the opposite of how this constructor
        ' takes them. VB requires this to be the first statement.
        MyBase.New(D, N)

        SetStudioId("17964a17-7ba5-4913-b7bb-db7e2b57995c") 'Core Studio Id

        Dim myOInPort As Object

        'Port Basic Definition
        myOInPort = New InputPort_inp("inp", Me, D)
        ' Because the port variable is declared As Object, this call binds late and is resolved
        ' only at run time.
        myOInPort.SetStudioId("43ec17ce-f86a-4041-a17b-3b556fa30e4c") 'Standard InPort Studio Id

    End Sub


    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String) 'InPort Data Type

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_S_SCI_LC_DT10)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

End Namespace

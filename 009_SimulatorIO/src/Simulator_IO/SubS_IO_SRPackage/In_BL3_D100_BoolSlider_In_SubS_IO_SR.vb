' Simulation core for a boolean slider device: the constructor creates one Boolean output port
' named "outp", and Bind calls the base UnBind without binding any ports.
Imports SySimFWK
Imports EULYNX_Profile.Mods.FltwND
Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' This is the SimCore for the BlockType "BoolSlider"
''' </summary>
Public Class In_BL3_D100_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCore1 As OSimDeviceCore
        SimCore1 = Nothing
        MyBase.UnBind()

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Dim Port As Object
        Me.SetStudioId("beabc5c0-13af-4018-8151-f20c09a8729a")
        'Create Ports
        Port = New OutputPort_outp("outp", Me, D)
        Port.SetStudioId("3071758d-cbdc-4057-81ff-32d33de91400")

    End Sub
    ''' <summary>
    ''' These are the OutputPorts
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL3_D100)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class
End Namespace

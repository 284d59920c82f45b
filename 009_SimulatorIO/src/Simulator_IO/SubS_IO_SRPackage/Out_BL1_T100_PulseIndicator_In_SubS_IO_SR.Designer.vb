Imports SySimFWK

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Out_BL1_T100_PulseIndicator_In_SubS_IO_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind the OSimDeviceCore
    ''' </summary>
    ''' <param name="ErrList"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim _thisparent As OSimDeviceCore = Nothing
        MyBase.UnBind()
    End Sub

    Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator) 'you could change type of D in order to facilitate access to control methods
        MyBase.New(D, N)
        MyBase.SetStudioId("7306c8ab-0c38-430a-9bcb-7e102e5e7a96")

        Dim inp As Object = New InputPort_inp("inp", Me, D)
        inp.SetStudioId("0cf53e11-7f72-4a05-9699-a30edaaca09a")

    End Sub

    Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_BL1_T100)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class

End Namespace

Imports SySimFWK

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Out_BL1_T200_PulseIndicator_In_SubS_IO_SR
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
        MyBase.SetStudioId("ea82c1c2-d29a-4312-b23f-10bc68de7373")

        Dim inp As Object = New InputPort_inp("inp", Me, D)
        inp.SetStudioId("2f564539-0ac5-4e37-abd7-c8814352bcce")

    End Sub

    Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_BL1_T200)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class

End Namespace

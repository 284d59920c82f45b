Imports SySimFWK

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
    ''' <summary>
    ''' Core for the T49 button: its outp feeds T49in_Enable_Or_Connect_PDI_EfeS of SCI_Prim_Neu.
    ''' </summary>
    Public Class PrimT49in_Connect_PDI_EfeS_PulseButton_In_GenericFieldElementSubsystemNew
        Inherits OSimDeviceCore
        ''' <summary>
        ''' Bind calls MyBase.UnBind before the loop, then joins outp to the
        ''' T49in_Enable_Or_Connect_PDI_EfeS input of each core found under the
        ''' GenericFieldElementSubsystemNew.SCI_Prim_Neu name, passing ErrList to every BindPort
        ''' call.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
                BindPort(DestCore, "outp", "T49in_Enable_Or_Connect_PDI_EfeS", ErrList)
            Next
        End Sub
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Call SetStudioId("9dcf47b6-35d5-46d1-af2e-86bc2672d0e9")
            ' The name outp must stay equal to the port name Bind passes to BindPort.
            Dim Out0 As Object = New OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)("outp", Me, D)
        End Sub
    End Class
End Namespace

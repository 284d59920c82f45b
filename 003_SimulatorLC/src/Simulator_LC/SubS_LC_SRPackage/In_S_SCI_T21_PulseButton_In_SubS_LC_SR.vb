Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types
Imports SySimSupport.VBSimLibs.VBSimLibs

Namespace Simulator_LC.SubS_LC_SRPackage

    ''' <summary>
    ''' Sim Device core of the control: creates its output port and binds it to the input ports of the static blocks.
    ''' </summary>
    Public Class In_S_SCI_T21_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)

            ''' <summary>
            ''' PortOwner is In_S_SCI_T21, so the PulseButton from the core constructor is narrowed
            ''' at run time and throws InvalidCastException for any other button.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_T21)
                MyBase.New(N, Core, PortOwner)


            End Sub

        End Class

        ''' <summary>
        ''' In this Constructor the Output Port is created.
        ''' </summary>
        Public Sub New(N As String, D As PulseButton)
            MyBase.New(D, N) 'MUST be called first
            SetStudioId("64dca737-1344-4082-81f9-afe9eb32d83d")

            'Output Ports creation. Violet strypes in the Studio:

            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            outp.SetStudioId("a7114660-6fb4-4ec9-a23e-dae889bfc9cb")
        End Sub

        ''' <summary>
        ''' Connects Output and Input Port between two Simulator Devices
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim Temp As OSimDeviceCore = Nothing

            ' Bind begins with UnBind, so repeated calls rebuild the connections rather than
            ' adding to them.
            UnBind() 'Disconnect everything, then build static connections:

            ' Only S_SCI gets this error input. If no core has the name, nothing is bound.
            For Each Temp In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.S_SCI") 'bind to static block!
                BindPort(Temp, "outp", "T21in_Formal_Telegram_Error", ErrList)
            Next


        End Sub

    End Class
End Namespace

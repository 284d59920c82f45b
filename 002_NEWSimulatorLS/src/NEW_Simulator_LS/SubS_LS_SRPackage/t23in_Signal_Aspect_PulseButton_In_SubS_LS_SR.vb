' Simulation core for a PulseButton control. Its constructor creates a single PulsedOut port named
' outp, and Bind connects that port to the t23in_Signal_Aspect input of every core named
' "SubS_LS_SR.Block4".
Imports System.Drawing.Design
Imports AtegoVSEP
Imports SMRulesShared
Imports SMSupport
Imports SySimFWK
Imports VBSimLibs
Imports EULYNX_Profile
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton

Namespace NEW_Simulator_LS.SubS_LS_SRPackage

    Public Class t23in_Signal_Aspect_PulseButton_In_SubS_LS_SR
        Inherits OSimDeviceCore

        ''' <summary>
        ''' UnBind runs first, so Bind can be called again without keeping old links. If no Block4
        ''' core is found, nothing is bound.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim Remote As OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each Remote In GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block4")
                BindPort(Remote, "outp", "t23in_Signal_Aspect", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.new(D, N)
            Call MyBase.SetStudioId("ed7e9fce-a327-44cb-b6f1-e24247847259")

            Dim NewPort As Object = New OutputPort_outp("outp", Me, D)
            NewPort.SetStudioId("3c6cff0d-6b8a-467a-be81-279d49b85dde")
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t23in_Signal_Aspect)
                MyBase.new(N, Core, PortOwner)
            End Sub
        End Class

    End Class


End Namespace

' Defines the device core for a pulse-button input. Its constructor creates one PulsedOut output
' port, outp. Bind connects that port to T10in_SCP_Connection_Terminated on every core named
' SubS_LS_SR.F_SCI_Gen, then on every core named SubS_LS_SR.S_SCI_Gen.
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton
Imports SySimFWK
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage


   Public Class In_EST_T10_PulseButton_In_SubS_LS_SR
      Inherits OSimDeviceCore
      Public Overloads Overrides Sub Bind(ErrList As OErrorList)
         Dim In_Devs As OSimDeviceCore = Nothing
         UnBind()

         For Each In_Dev In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_SCI_Gen")
            In_Devs = In_Dev
            BindPort(In_Devs, "outp", "T10in_SCP_Connection_Terminated", ErrList)
         Next
         ' The second group receives the same input name, so both sets of cores are bound to the
         ' one port.
         For Each In_Dev In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
            In_Devs = In_Dev
            BindPort(In_Devs, "outp", "T10in_SCP_Connection_Terminated", ErrList)
         Next
      End Sub
      Sub New(N As String, D As PulseButton)
         MyBase.New(D, N)

         Me.SetStudioId("e70726a0-1220-4157-8786-4784f029f876")
         Dim Ref As Object

         ' The cast requires D to be an In_EST_T10; any other PulseButton makes it throw
         ' InvalidCastException.
         Ref = New In_EST_T10_PulseButton_In_SubS_LS_SR.OutputPort_outp("outp", Me, CType(D, In_EST_T10))

         Ref.SetStudioId("934ba511-c1bc-4119-9266-1d205acca2f7")


      End Sub


      Public Class OutputPort_outp
         Inherits OOutputPort(Of PulsedOut)

         Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_EST_T10)
            MyBase.New(N, Core, PortOwner)
         End Sub


      End Class


   End Class
End Namespace

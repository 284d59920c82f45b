' Device core for the severe-error reset pulse button. The constructor creates one PulsedOut
' output port "outp". Unlike the status-report buttons, which target Help1, Bind connects this
' port to cores named GenericAdjacentSystem.Adj_Prim under the name T45in_Reset_Severe_Error.
Namespace GenericAdjacentSystemPackage
Public Class T45in_Reset_Severe_Error_PulseButton_In_GenericAdjacentSystem
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Core As SySimFWK.OSimDeviceCore

#Region "V"
#End Region
        MyBase.UnBind()

        ' Zero matches leave the port unbound, and several matches bind it to each one.
        For Each Core In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Prim")
            MyBase.BindPort(Core, "outp", "T45in_Reset_Severe_Error", ErrList)
        Next

#Region "E"
#End Region
    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("1639530b-5d7a-4bfc-bfa6-007be91956a0")
        Dim Portoutp As Object = New OutputPort_outp("outp", Me, CType(D, T45in_Reset_Severe_Error))
        Portoutp.SetStudioId("5fa3c5d6-06b9-45a8-9caa-03c44fca57fe")
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T45in_Reset_Severe_Error)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace

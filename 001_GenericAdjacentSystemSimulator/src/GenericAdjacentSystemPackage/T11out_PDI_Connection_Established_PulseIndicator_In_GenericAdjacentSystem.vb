' Device core for the connection-established pulse indicator. Its constructor hands the core name
' and the indicator to the base class and creates the single PulsedIn input port "inp", which the
' indicator later fetches by that name.
Namespace GenericAdjacentSystemPackage
Public Class T11out_PDI_Connection_Established_PulseIndicator_In_GenericAdjacentSystem
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Core As SySimFWK.OSimDeviceCore

#Region "V"
#End Region
        ' Clears previous bindings; no port is bound here.
        MyBase.UnBind()

#Region "E"
#End Region
    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("cc8cfe2f-106a-466b-ae00-954e73565709")
        ' CType throws InvalidCastException unless D is actually a
        ' T11out_PDI_Connection_Established.
        Dim Portinp As Object = New InputPort_inp("inp", Me, CType(D, T11out_PDI_Connection_Established))
        Portinp.SetStudioId("67840bfd-5bd2-4786-808e-353431f7a101")
    End Sub
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T11out_PDI_Connection_Established)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace

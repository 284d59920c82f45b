' Device core for the connection-closed pulse indicator. The constructor passes its arguments to
' the base in the order (D, N) and creates one PulsedIn input port named "inp", the name
' GetSimCore uses to retrieve it.
Namespace GenericAdjacentSystemPackage
Public Class T17out_PDI_Connection_Closed_PulseIndicator_In_GenericAdjacentSystem
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Core As SySimFWK.OSimDeviceCore

#Region "V"
#End Region
        ' Only clears existing bindings; an input-only core binds nothing itself.
        MyBase.UnBind()

#Region "E"
#End Region
    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("64fc332f-a3e1-4a5c-8f73-600f6777a747")
        ' The port is handed the core, and the owning indicator is cast, which fails for any other
        ' indicator type.
        Dim Portinp As Object = New InputPort_inp("inp", Me, CType(D, T17out_PDI_Connection_Closed))
        Portinp.SetStudioId("a5451f12-83dd-4ab3-9993-0ab366585c81")
    End Sub
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T17out_PDI_Connection_Closed)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace

' Defines the core for device F8, which owns one pulsed FC U input and one request-command output
' and connects that output to F3.
Imports Simulation_Package
Imports SySimFWK
Imports EULYNX_Profile
Namespace Simulator_TDS.SubS_TDSPackage

    Public Class F8_F_Handle_Internal_FC_U_Command_In_SubS_TDS
        Inherits OSimDeviceCore


        ''' <summary>
        ''' UnBind clears old links, then p90out is paired with p90in on every core named
        ''' SubS_TDS.F3; if there is no such core, nothing is bound, and any BindPort errors go to
        ''' ErrList.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim ToOLD As OSimDeviceCore = Nothing 'Holds pointer (OldName) reference
            'Unbind all connected interfaces before binding
            UnBind()

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
                BindPort(ToOLD, "p90out", "p90in", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' D is typed as the base state machine, but the ports need an F8 owner, so D must be an F8
        ''' at run time; the ports are later found by the names given here.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As F_Handle_Internal_FC_U_Command)
            MyBase.New(D, N)
            SetStudioId("ed25ffac-6b9d-4753-afab-c0b602482053")
            Call CObj(New OutputPort_p90out("p90out", Me, D)).SetStudioId("be5087fe-017e-4b11-af87-79dbb4adae79")
            Call CObj(New InputPort_T33in_FC_U("T33in_FC_U", Me, D)).SetStudioId("42db6599-a56e-4d41-96c9-716b66de4b0a")
        End Sub

#Region " -- Output Interfaces -- "

        ''' <summary>
        ''' Send request data to F3.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class OutputPort_p90out
            Inherits OOutputPort(Of Simulation_Package.Request_Commands)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F8)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

#End Region

#Region "-- Input Interfaces --"


        ''' <summary>
        ''' Receive the FC/U request
        ''' </summary>
        ''' <remarks></remarks>
        Public Class InputPort_T33in_FC_U
            Inherits OInputPort(Of Data_Types.PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F8)
                MyBase.New(N, Core, PortOwner)

            End Sub
        End Class


#End Region

    End Class

End Namespace

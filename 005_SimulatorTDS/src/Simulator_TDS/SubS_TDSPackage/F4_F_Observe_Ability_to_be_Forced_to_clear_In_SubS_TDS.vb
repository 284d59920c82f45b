' Defines the simulation core for the F4 device, which owns one Boolean output,
' d13out_Able_To_Be_Forced_To_Clear, and six data inputs. The constructor registers every port
' with the core by name. Bind sends the single output to the d13in_Able_To_Be_Forced_To_Clear
' input of every core named SubS_TDS.F3 or SubS_TDS.F5.
Option Strict Off
Option Explicit On

Imports System.Drawing.Design
Imports SySimFWK
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage

    Public Class F4_F_Observe_Ability_to_be_Forced_to_clear_In_SubS_TDS
        Inherits SySimFWK.OSimDeviceCore


        ''' <summary>
        ''' The same output is bound twice, once per consumer name; if a lookup finds no core, that
        ''' consumer gets no binding from this call.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim BindedToSimCore As OSimDeviceCore = Nothing

            UnBind()

            For Each BindedToSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F3")
                BindPort(BindedToSimCore, "d13out_Able_To_Be_Forced_To_Clear", "d13in_Able_To_Be_Forced_To_Clear", ErrList)
            Next BindedToSimCore

            For Each BindedToSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F5")
                BindPort(BindedToSimCore, "d13out_Able_To_Be_Forced_To_Clear", "d13in_Able_To_Be_Forced_To_Clear", ErrList)
            Next BindedToSimCore
        End Sub


        ''' <summary>
        ''' As in the F3 core, the base constructor takes (D, N). D also goes to port constructors
        ''' typed F4, so at run time D must be an F4 instance.
        ''' </summary>
        Public Sub New(N As String, D As Simulation_Package.F_Observe_Ability_to_be_Forced_to_clear)
            MyBase.New(D, N)
            SetStudioId("e4a1ea97-1af8-4331-95a3-c124bd90ee3d")

            Dim NewOutPort As Object

            NewOutPort = New F4_F_Observe_Ability_to_be_Forced_to_clear_In_SubS_TDS.OutputPort_d13out_Able_To_Be_Forced_To_Clear("d13out_Able_To_Be_Forced_To_Clear", Me, D)
            NewOutPort.SetStudioId("947df1d3-ffb2-4831-b9e9-d6593f3be172")

            Dim NewInPort As Object

            ' Registered as d14n_Monitoring_Time, so any core binding to it must use this exact
            ' string.
            NewInPort = New F4_F_Observe_Ability_to_be_Forced_to_clear_In_SubS_TDS.InputPort_d14n_Monitoring_Time("d14n_Monitoring_Time", Me, D)
            NewInPort.SetStudioId("59346dcd-44da-44e0-8631-528472926441")

            NewInPort = New F4_F_Observe_Ability_to_be_Forced_to_clear_In_SubS_TDS.InputPort_d18in_Perform_FC_P_Or_FC_P_A("d18in_Perform_FC_P_Or_FC_P_A", Me, D)
            NewInPort.SetStudioId("a3257468-8218-4e9a-a9fc-519e85350d26")

            NewInPort = New F4_F_Observe_Ability_to_be_Forced_to_clear_In_SubS_TDS.InputPort_D26in_Con_Variant_A_is_used("D26in_Con_Variant_A_is_used", Me, D)
            NewInPort.SetStudioId("b7ab50a7-d8f5-4c36-b0bd-a3c7df47e865")

            NewInPort = New F4_F_Observe_Ability_to_be_Forced_to_clear_In_SubS_TDS.InputPort_D32in_Critical_Failure_TVPS("D32in_Critical_Failure_TVPS", Me, D)
            NewInPort.SetStudioId("7ab15bac-2a1b-47ef-95ad-a62170fdf68d")

            ' Created as an input despite the out in its registered name; a producer must bind to
            ' d51out_EST_EfeS_State exactly.
            NewInPort = New F4_F_Observe_Ability_to_be_Forced_to_clear_In_SubS_TDS.InputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)
            NewInPort.SetStudioId("4921780d-209f-4b9c-b233-d6e9b901a208")

            NewInPort = New F4_F_Observe_Ability_to_be_Forced_to_clear_In_SubS_TDS.InputPort_d9in_Occupancy_Status("d9in_Occupancy_Status", Me, D)
            NewInPort.SetStudioId("880137f3-b33a-47c5-8258-16c623f0c91e")


        End Sub


        ''' <summary>
        ''' Port classes only fix the carried type and an F4 owner; d51out_EST_EfeS_State and
        ''' d9in_Occupancy_Status carry String, and every other port here carries Boolean.
        ''' </summary>
        Public Class OutputPort_d13out_Able_To_Be_Forced_To_Clear
            Inherits SySimFWK.OOutputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_d14n_Monitoring_Time
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_d18in_Perform_FC_P_Or_FC_P_A
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_D26in_Con_Variant_A_is_used
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_D32in_Critical_Failure_TVPS
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_d51out_EST_EfeS_State
            Inherits SySimFWK.OInputPort(Of String)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_d9in_Occupancy_Status
            Inherits SySimFWK.OInputPort(Of String)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F4)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

    End Class

End Namespace

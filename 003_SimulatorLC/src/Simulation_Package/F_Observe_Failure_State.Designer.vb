Option Strict Off
Option Explicit On
Imports System
Imports System.Math
Imports SySimFWK
Imports SimSupport.SimPrimitives
Imports SMSupport
Namespace Simulation_Package
Partial Public Class F_Observe_Failure_State
    Implements SMQueued
    ' Outer references
    Protected d61out_LC_Failure_Status As SySimFWK.OOutputPort(Of String)
    Protected d74in_LCPF_Failure_State As SySimFWK.OInputPort(Of String)
    Protected D69in_Con_LC_Failure_Status_After_Present_Failure As SySimFWK.OInputPort(Of String)
    Protected D67in_Con_LCPF_Failure_Status_After_Present_Failure As SySimFWK.OInputPort(Of String)
    Protected d62out_LCPF_Failure_Status As SySimFWK.OOutputPort(Of String)
    Protected D60in_LC_Failure As SySimFWK.OInputPort(Of Boolean)
    Protected d51out_EST_EfeS_State As SySimFWK.OInputPort(Of String)
End Class
End Namespace

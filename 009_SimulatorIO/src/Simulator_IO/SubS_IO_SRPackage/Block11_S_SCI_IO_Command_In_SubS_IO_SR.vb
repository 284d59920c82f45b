' Declares the core of a command device. It has four inputs (two String channel states, a String
' connection state and a PulsedIn trigger) and one conjugated bidirectional port typed SCI_IO_1.
' Only the bidirectional port is connected, through Bind, to the p10in port of Block12; the inputs
' stay unbound here. The constructor creates every port against owner D and keeps no reference to
' them.
Option Explicit On

Imports Simulator_IO.SubS_IO_SRPackage
Imports SySimFWK
Imports SMSupport
Imports NEW_LS_Components
Imports EULYNX_Profile.Data_Types

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Block11_S_SCI_IO_Command_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Class InputPort_d31in_Required_Channel_State1
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block11)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d32in_Required_Channel_StateN
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block11)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d50in_PDI_Connection_State
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block11)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    ''' <summary>
    ''' Marked conjugated and flagged for a conjugation check at construction, as p20in of the
    ''' receive core is, before Bind joins it to p10in.
    ''' </summary>
    Public Class InputOutputPort_p10out
        Inherits OInputOutputPort(Of SCI_IO_1)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block11)
            MyBase.New(N, Core, PortOwner)

            SetNeedsConjugatedCheck(True)
            SetConjugated(True)
        End Sub
    End Class
    Public Class InputPort_T30in_New_Output_Channel_State_Required
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block11)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' UnBind comes first, then p10out is paired through BindIOPort with p10in on every core
    ''' registered as SubS_IO_SR.Block12; when none is registered, nothing is bound.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCoreItem As OSimDeviceCore = Nothing
        UnBind()
        For Each SimCoreItem In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block12")
            Me.BindIOPort(SimCoreItem, "p10out", "p10in", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D is passed to the base before N. The port classes declare a Block11 owner, so D must be a
    ''' Block11 at run time for these constructions to succeed.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As S_SCI_IO_Command)
        MyBase.New(D, N)

        SetStudioId("5ad36c6f-0a23-41f4-bf46-927801cee275")
        Dim P_d31in_Required_Channel_State1 = New InputPort_d31in_Required_Channel_State1("d31in_Required_Channel_State1", Me, D)
        P_d31in_Required_Channel_State1.SetStudioId("5e35d70d-5b06-47e4-a755-b5362be7df5a")
        Dim P_d32in_Required_Channel_StateN = New InputPort_d32in_Required_Channel_StateN("d32in_Required_Channel_StateN", Me, D)
        P_d32in_Required_Channel_StateN.SetStudioId("bc20811e-6d4b-4884-887d-be032cc79c23")
        Dim P_d50in_PDI_Connection_State = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
        P_d50in_PDI_Connection_State.SetStudioId("aaeafaca-2a48-442f-ab23-e88dad04538e")
        Dim P_p10out = New InputOutputPort_p10out("p10out", Me, D)
        P_p10out.SetStudioId("80951e34-657c-4c04-89fb-af9fc71f780b")
        Dim P_T30in_New_Output_Channel_State_Required = New InputPort_T30in_New_Output_Channel_State_Required("T30in_New_Output_Channel_State_Required", Me, D)
        P_T30in_New_Output_Channel_State_Required.SetStudioId("d1830dff-0876-4f97-b441-20fd686f82da")
    End Sub

End Class

End Namespace

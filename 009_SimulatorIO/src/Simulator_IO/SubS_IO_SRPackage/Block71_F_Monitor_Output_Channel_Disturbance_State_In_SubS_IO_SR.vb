' Defines the simulation core behind Block71. Its constructor registers two Boolean disturbance
' inputs, a String channel-type input, a Boolean monitored input and one String output, and gives
' each a fixed studio id. Bind then wires that output into cores named Block0, Block12, Block13
' and Block5 of SubS_IO_SR. Block71.GetSimCore constructs this class and then looks the ports up
' by the names used here.
Imports SySimFWK
Imports SMSupport

Namespace Simulator_IO.SubS_IO_SRPackage
'Black box for F_Monitor_Output_Channel_Disturbance_State
Public Class Block71_F_Monitor_Output_Channel_Disturbance_State_In_SubS_IO_SR
    Inherits OSimDeviceCore

    'Bind method: binds outputs and inputs to neighbouring simcores
    Overrides Sub Bind(ErrList As OErrorList)
        Dim SimCore As OSimDeviceCore
        SimCore = Nothing
        UnBind()
        ' Each loop binds to every core that carries the name. If no such core exists, the loop
        ' body never runs and that target gets no binding. Binding problems are reported through
        ' the shared ErrList.
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block0")
            ' On these three blocks the output feeds the input ending in "State1". Block72's core
            ' binds its output to the input ending in "StateN" on the same blocks, so the two
            ' monitors do not share an input.
            BindPort(SimCore, "d9out_Monitored_Disturbance_State", "d9in_Monitored_Output_Channel_Disturbance_State1", ErrList)
        Next
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block12")
            BindPort(SimCore, "d9out_Monitored_Disturbance_State", "d9in_Monitored_Output_Channel_Disturbance_State1", ErrList)
        Next
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block13")
            BindPort(SimCore, "d9out_Monitored_Disturbance_State", "d9in_Monitored_Output_Channel_Disturbance_State1", ErrList)
        Next
        ' Block5 is the one target reached through the plain "d9in_Monitored_Disturbance_State"
        ' input name.
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block5")
            BindPort(SimCore, "d9out_Monitored_Disturbance_State", "d9in_Monitored_Disturbance_State", ErrList)
        Next
    End Sub
    Public Sub New(ByVal N As String, ByVal D As NEW_LS_Components.F_Monitor_Output_Channel_Disturbance_State)
        ' The base constructor takes the device first and the name second, the reverse of this
        ' constructor's parameter order.
        MyBase.new(D, N)
        SetStudioId("446e376e-0398-4415-ad4e-6178c50650c4")
        ' Each port receives D as its owner, but the port constructors take a Block71. D must
        ' therefore be a Block71 at run time or the conversion fails, and Block71 passes Me. The
        ' port names must match the strings Block71.GetSimCore passes to GetInPorts and
        ' GetOutPorts.
        Dim _D41in_Disturbance_ROC_ As Object = New InputPort_D41in_Disturbance_ROC("D41in_Disturbance_ROC", Me, D)
        _D41in_Disturbance_ROC_.SetStudioId("6d827926-9011-448f-a92e-854481e7277c")
        Dim _D42in_Disturbance_VOC_ As Object = New InputPort_D42in_Disturbance_VOC("D42in_Disturbance_VOC", Me, D)
        _D42in_Disturbance_VOC_.SetStudioId("81bdfbdd-dfbd-4b4f-8d09-9ead19d19647")
        Dim _D4in_Con_Channel_Type_ As Object = New InputPort_D4in_Con_Channel_Type("D4in_Con_Channel_Type", Me, D)
        _D4in_Con_Channel_Type_.SetStudioId("eea07a83-7b63-4f70-9f1a-1a1ad6f7eca1")
        Dim _D8in_Con_Monitored_ As Object = New InputPort_D8in_Con_Monitored("D8in_Con_Monitored", Me, D)
        _D8in_Con_Monitored_.SetStudioId("a131e56b-e17d-4388-a655-a73958b19139")
        Dim _d9out_Monitored_Disturbance_State_ As Object = New OutputPort_d9out_Monitored_Disturbance_State("d9out_Monitored_Disturbance_State", Me, D)
        _d9out_Monitored_Disturbance_State_.SetStudioId("f2912100-0e79-4385-87f8-fe4623ed9126")
    End Sub
    ''' <summary>
    ''' Each nested port class only fixes the value type and the owner type, and all other behaviour
    ''' comes from OInputPort or OOutputPort.
    ''' </summary>
    Public Class InputPort_D41in_Disturbance_ROC
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block71)
            MyBase.new(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D42in_Disturbance_VOC
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block71)
            MyBase.new(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D4in_Con_Channel_Type
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block71)
            MyBase.new(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D8in_Con_Monitored
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block71)
            MyBase.new(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_d9out_Monitored_Disturbance_State
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block71)
            MyBase.new(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace

' Wraps two instances of one output-channel-state component as simulation device cores and wires
' their ports into the simulation. Each core's constructor creates ten named ports, typed Boolean,
' Integer or String, and gives the core and every port a fixed studio id. Bind then looks up other
' cores by name through the sim master and connects the two String output ports to a port named
' "inp" on each match. The port name strings used here must match the names used in Bind and in
' the wrapper's GetSimCore.
Imports SySimFWK

Namespace Simulator_IO.SubS_IO_SRPackage

''' <summary>
''' Simulation core for the Block5 component; the wrapper creates it lazily in GetSimCore and passes
''' itself as D.
''' </summary>
Public Class Block5_F_Control_Output_Channel_State_In_SubS_IO_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' D is declared as the base component type, but each nested port constructor takes a Block5,
    ''' so D must be a Block5 at run time or the implicit conversion in the port constructor calls
    ''' fails.
    ''' </summary>
    Public Sub New(N As String, D As NEW_LS_Components.F_Control_Output_Channel_State)
        ' The base constructor takes the component first and the name second, which is the reverse
        ' of this constructor's parameter order.
        MyBase.New(D, N)
        Me.SetStudioId("2b370414-f18c-40be-aec5-65b8e563e61a")
        'Defines the Ports
        Dim Port As Object = New InputPort_d13in_Switch_Off_Each_Physical_Ouput_Channel("d13in_Switch_Off_Each_Physical_Ouput_Channel", Me, D)
        ' Port is typed Object, so SetStudioId is resolved by late binding at run time rather than
        ' checked at compile time.
        Port.SetStudioId("a7ab6ff7-81c3-4c6c-87d4-2ee7490bcbd4")
        ' The variable is reused for each port, so later code reaches a port only by the name
        ' string passed to its constructor; GetSimCore, GetInPorts and GetOutPorts, and BindPort
        ' in Bind all depend on these exact spellings.
        Port = New InputPort_D18in_Con_t_Flash_Duty_Cycle("D18in_Con_t_Flash_Duty_Cycle", Me, D)
        Port.SetStudioId("1eabfe73-8322-45d2-a28b-d4be3d045950")
        Port = New InputPort_D19in_Con_t_Flash_Period("D19in_Con_t_Flash_Period", Me, D)
        Port.SetStudioId("19a5e6a4-d3b4-4414-8992-fefc9eb61bfe")
        ' D1out_State_ROC and D2out_State_VOC are the only ports Bind connects to other cores.
        Port = New OutputPort_D1out_State_ROC("D1out_State_ROC", Me, D)
        Port.SetStudioId("1819358f-89dd-46fa-ac1f-8131e9520655")
        Port = New OutputPort_D2out_State_VOC("D2out_State_VOC", Me, D)
        Port.SetStudioId("0b39b334-c388-49ce-90e3-6435531e74eb")
        Port = New InputPort_d3in_Required_Channel_State("d3in_Required_Channel_State", Me, D)
        Port.SetStudioId("3e6dce28-e8c4-4f69-b815-2243ead81525")
        Port = New InputPort_D4in_Con_Channel_Type("D4in_Con_Channel_Type", Me, D)
        Port.SetStudioId("42b467fb-3af7-4690-9944-f0426564be0c")
        Port = New InputPort_D5in_Con_t_Activation_Delay_ON("D5in_Con_t_Activation_Delay_ON", Me, D)
        Port.SetStudioId("89a2436a-d009-4bc4-8bc1-5c7e81179c46")
        Port = New InputPort_D6in_Con_t_Activation_Delay_OFF("D6in_Con_t_Activation_Delay_OFF", Me, D)
        Port.SetStudioId("50e01463-24d4-40a4-b9b5-3b1ecd20d6be")
        Port = New InputPort_d9in_Monitored_Disturbance_State("d9in_Monitored_Disturbance_State", Me, D)
        Port.SetStudioId("c4a6f140-c860-4a5c-ae79-34b09bc601ba")
    End Sub

    ''' <summary>
    ''' Connects this core's two output ports to the "inp" port of the cores named
    ''' SubS_IO_SR.Out_BL5_D1 and SubS_IO_SR.Out_BL5_D2, passing ErrList through to BindPort.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim d_D1out_State_ROC As OSimDeviceCore = Nothing
        ' UnBind runs before both loops, so it comes before every BindPort call in this method.
        UnBind()
        ' Every core that matches the name is bound, so two matches give the port two bindings;
        ' with no match BindPort is never called and this method adds nothing to ErrList.
        For Each T As OSimDeviceCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Out_BL5_D1")
            d_D1out_State_ROC = T
            BindPort(d_D1out_State_ROC, "D1out_State_ROC", "inp", ErrList)
        Next
        ' The variable keeps only the last match after the loop, and nothing reads it afterwards.
        Dim d_D2out_State_VOC As OSimDeviceCore = Nothing
        ' The second lookup repeats the same pattern for the VOC output.
        For Each T As OSimDeviceCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Out_BL5_D2")
            d_D2out_State_VOC = T
            BindPort(d_D2out_State_VOC, "D2out_State_VOC", "inp", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' Each nested port class only fixes the value type through OInputPort or OOutputPort and
    ''' forwards its name, core and owner to the base constructor.
    ''' </summary>
    Public Class InputPort_d13in_Switch_Off_Each_Physical_Ouput_Channel
        Inherits OInputPort(Of Boolean)
        ''' <summary>
        ''' The owner is the Block5 wrapper, so this port can be built only with a Block5 component.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    ''' <summary>
    ''' The Integer-typed inputs carry the flash duty cycle, the flash period and the two activation
    ''' delays.
    ''' </summary>
    Public Class InputPort_D18in_Con_t_Flash_Duty_Cycle
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D19in_Con_t_Flash_Period
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    ''' <summary>
    ''' The output ports carry String values, as do the required-state, channel-type and
    ''' disturbance-state inputs.
    ''' </summary>
    Public Class OutputPort_D1out_State_ROC
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_D2out_State_VOC
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d3in_Required_Channel_State
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D4in_Con_Channel_Type
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D5in_Con_t_Activation_Delay_ON
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D6in_Con_t_Activation_Delay_OFF
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d9in_Monitored_Disturbance_State
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

''' <summary>
''' Mirrors the Block5 core for the Block61 component, with its own studio ids and its own target
''' core names.
''' </summary>
Public Class Block61_F_Control_Output_Channel_State_In_SubS_IO_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' As with Block5, D must be a Block61 at run time, because every nested port constructor below
    ''' takes a Block61 owner.
    ''' </summary>
    Public Sub New(N As String, D As NEW_LS_Components.F_Control_Output_Channel_State)
        MyBase.New(D, N)
        Me.SetStudioId("302379e9-0375-4e1f-83f9-612cce4f4c4d")
        'Defines the Ports
        Dim Port As Object = New InputPort_d13in_Switch_Off_Each_Physical_Ouput_Channel("d13in_Switch_Off_Each_Physical_Ouput_Channel", Me, D)
        Port.SetStudioId("aecd58d5-0a4e-4dc5-bcc7-b1d4d8e58fd0")
        Port = New InputPort_D18in_Con_t_Flash_Duty_Cycle("D18in_Con_t_Flash_Duty_Cycle", Me, D)
        Port.SetStudioId("311f0d56-4034-4f15-bfc4-10537d124010")
        Port = New InputPort_D19in_Con_t_Flash_Period("D19in_Con_t_Flash_Period", Me, D)
        Port.SetStudioId("1628af40-8549-499d-87ea-16d4e7d6d60a")
        Port = New OutputPort_D1out_State_ROC("D1out_State_ROC", Me, D)
        Port.SetStudioId("5f0dbeb5-d564-4bb3-8f45-6039bd0e2a25")
        Port = New OutputPort_D2out_State_VOC("D2out_State_VOC", Me, D)
        Port.SetStudioId("b9b6165e-a9a6-48db-8401-30a3615fa6d7")
        Port = New InputPort_d3in_Required_Channel_State("d3in_Required_Channel_State", Me, D)
        Port.SetStudioId("80962d1c-1ea7-458d-ba33-98e24582bf35")
        Port = New InputPort_D4in_Con_Channel_Type("D4in_Con_Channel_Type", Me, D)
        Port.SetStudioId("f13417aa-d572-440a-8c4e-cdcad9480a46")
        Port = New InputPort_D5in_Con_t_Activation_Delay_ON("D5in_Con_t_Activation_Delay_ON", Me, D)
        Port.SetStudioId("2798ec93-7dd3-40df-932a-35e13c20b847")
        Port = New InputPort_D6in_Con_t_Activation_Delay_OFF("D6in_Con_t_Activation_Delay_OFF", Me, D)
        Port.SetStudioId("7bed9269-7f4f-4c99-bb77-630381410124")
        Port = New InputPort_d9in_Monitored_Disturbance_State("d9in_Monitored_Disturbance_State", Me, D)
        Port.SetStudioId("34930f1b-a8c6-4e42-a6ee-5ce723f4d96d")
    End Sub

    ''' <summary>
    ''' Same unbind-then-bind sequence as Block5.Bind, applied to this core's two output ports.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim d_D1out_State_ROC As OSimDeviceCore = Nothing
        UnBind()
        ' The cores looked up here are named with BL6, as the string stands, not BL61.
        For Each T As OSimDeviceCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Out_BL6_D1")
            d_D1out_State_ROC = T
            BindPort(d_D1out_State_ROC, "D1out_State_ROC", "inp", ErrList)
        Next
        Dim d_D2out_State_VOC As OSimDeviceCore = Nothing
        ' If no core named SubS_IO_SR.Out_BL6_D2 exists, the VOC output is left without a binding.
        For Each T As OSimDeviceCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Out_BL6_D2")
            d_D2out_State_VOC = T
            BindPort(d_D2out_State_VOC, "D2out_State_VOC", "inp", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' These nested classes duplicate the Block5 ones but take a Block61 owner, so the two sets
    ''' cannot be swapped.
    ''' </summary>
    Public Class InputPort_d13in_Switch_Off_Each_Physical_Ouput_Channel
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block61)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D18in_Con_t_Flash_Duty_Cycle
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block61)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D19in_Con_t_Flash_Period
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block61)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_D1out_State_ROC
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block61)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_D2out_State_VOC
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block61)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d3in_Required_Channel_State
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block61)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D4in_Con_Channel_Type
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block61)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D5in_Con_t_Activation_Delay_ON
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block61)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D6in_Con_t_Activation_Delay_OFF
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block61)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    ''' <summary>
    ''' The last input port, String-typed like its Block5 counterpart.
    ''' </summary>
    Public Class InputPort_d9in_Monitored_Disturbance_State
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block61)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

End Namespace

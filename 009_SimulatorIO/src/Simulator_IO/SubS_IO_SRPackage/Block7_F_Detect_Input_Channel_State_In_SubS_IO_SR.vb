' Simulation core for Block7's input channel detector. Its constructor registers seven ports, each
' with a fixed studio id: two String channel-state inputs, three Integer inputs for the on delay,
' off delay and maximum switching period, a String channel-type input and one String output. Bind
' connects only that output, to the "d7in_Detected_Input_Channel_State1" input of every core named
' "SubS_IO_SR.Block13". Block7.GetSimCore creates this core and retrieves all seven ports by the
' names given here.
Imports SySimFWK
Imports SMSupport

Namespace Simulator_IO.SubS_IO_SRPackage
'Black box for F_Detect_Input_Channel_State
Public Class Block7_F_Detect_Input_Channel_State_In_SubS_IO_SR
    Inherits OSimDeviceCore

    'Bind method: binds outputs and inputs to neighbouring simcores
    Overrides Sub Bind(ErrList As OErrorList)
        Dim SimCore As OSimDeviceCore
        SimCore = Nothing
        UnBind()
        ' This is the only binding made here, and none of this core's six inputs is bound by this
        ' method. If no core named Block13 is present, the loop body never runs and the output
        ' stays unbound, with any binding problem reported through ErrList.
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block13")
            BindPort(SimCore, "d7out_Detected_Channel_State", "d7in_Detected_Input_Channel_State1", ErrList)
        Next
    End Sub
    Public Sub New(ByVal N As String, ByVal D As NEW_LS_Components.F_Detect_Input_Channel_State)
        ' The base constructor takes the device first and the name second.
        MyBase.new(D, N)
        SetStudioId("cde2e859-279b-4557-8f6f-2a06b73dabc2")
        ' Every port takes D as owner, yet the port constructors require a Block7, so D must be a
        ' Block7 at run time for the conversion to succeed. Block7.GetSimCore passes Me, which
        ' meets this rule.
        Dim _D11in_State_RIC_ As Object = New InputPort_D11in_State_RIC("D11in_State_RIC", Me, D)
        _D11in_State_RIC_.SetStudioId("7e3fa4ec-d468-4599-8c1c-8c983f252e36")
        Dim _D22in_State_VIC_ As Object = New InputPort_D22in_State_VIC("D22in_State_VIC", Me, D)
        _D22in_State_VIC_.SetStudioId("5b27d566-b48b-4fe0-98a7-49b144161f49")
        ' The delay and switching-period inputs are typed Integer, while the state and
        ' channel-type inputs carry String values.
        Dim _D44in_Con_t_Message_Delay_Time_ON_ As Object = New InputPort_D44in_Con_t_Message_Delay_Time_ON("D44in_Con_t_Message_Delay_Time_ON", Me, D)
        _D44in_Con_t_Message_Delay_Time_ON_.SetStudioId("1ab5c919-7826-4334-af25-961a4ca4cbe6")
        Dim _D4in_Con_Channel_Type_ As Object = New InputPort_D4in_Con_Channel_Type("D4in_Con_Channel_Type", Me, D)
        _D4in_Con_Channel_Type_.SetStudioId("1d44b688-047b-40df-9e4f-d043f9e107b2")
        Dim _D55in_Con_t_Message_Delay_Time_OFF_ As Object = New InputPort_D55in_Con_t_Message_Delay_Time_OFF("D55in_Con_t_Message_Delay_Time_OFF", Me, D)
        _D55in_Con_t_Message_Delay_Time_OFF_.SetStudioId("f924dd4b-7496-4f4c-bd9f-466625ab654d")
        Dim _D6in_Con_tmax_Switching_Period_ As Object = New InputPort_D6in_Con_tmax_Switching_Period("D6in_Con_tmax_Switching_Period", Me, D)
        _D6in_Con_tmax_Switching_Period_.SetStudioId("5442624d-0d88-479f-b450-5603ca36266d")
        ' The output port's name must match the string Block7.GetSimCore passes to GetOutPorts and
        ' the name used in Bind above.
        Dim _d7out_Detected_Channel_State_ As Object = New OutputPort_d7out_Detected_Channel_State("d7out_Detected_Channel_State", Me, D)
        _d7out_Detected_Channel_State_.SetStudioId("772cb4c4-123b-44b4-bea2-2f8e5819a250")
    End Sub
    ''' <summary>
    ''' The port classes add only a value type and a Block7 owner to OInputPort or OOutputPort.
    ''' Changing a type argument changes the kind of value that port carries.
    ''' </summary>
    Public Class InputPort_D11in_State_RIC
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block7)
            MyBase.new(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D22in_State_VIC
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block7)
            MyBase.new(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D44in_Con_t_Message_Delay_Time_ON
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block7)
            MyBase.new(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D4in_Con_Channel_Type
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block7)
            MyBase.new(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D55in_Con_t_Message_Delay_Time_OFF
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block7)
            MyBase.new(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D6in_Con_tmax_Switching_Period
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block7)
            MyBase.new(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_d7out_Detected_Channel_State
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block7)
            MyBase.new(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace

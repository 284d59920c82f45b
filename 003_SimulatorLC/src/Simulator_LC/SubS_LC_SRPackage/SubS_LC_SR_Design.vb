' Sets up the simulation core for an S_SCI node in SubS_LC_SR, with its typed ports. It also holds
' the designer-facing S_SCI device that owns the core, and a small core with one pulsed input.
' S_SCI.GetSimCore creates the core on first use. The core's constructor creates each named port,
' and GetSimCore then fetches those ports back by the same names into S_SCI's port fields. Bind
' links this core's output and inout ports to ports on other cores, which it finds by name through
' the sim master. Once SimCore is assigned, its start, advance and end events drive SMGInitialize,
' SMQueueStep and SMGTerminate.
Option Strict Off
Option Explicit On

Imports SySimFWK
Imports SySimFWK.OSimulation
Imports SySimFWK.OSimBlockDesign
Imports SySimFWK.OSimDevice
Imports SySimFWK.OSimAbstractDevice
Imports SMSupport
Imports SMSupport.SMTime
Imports SMSupport.SMQueue
Imports SMSupport.SMGraph
Imports SMSupport.SMGCEx


Namespace Simulator_LC.SubS_LC_SRPackage

''' ---------------------------------------------------------------------------------Largo para mostrar en ventana de entrada
''' <remarks>
''' Nota : Con algún navegador muestra el codigo como si fuera HTML por lo que muestra blancos sin sentido
''' 
'''     < Para poder usarlo se requiere actualizar el puerto de salida
'''       La lista que incorpora en visual basic solo es util cuando se le añade una condición a la funcion PS_> 
'''
''' </remarks> 

Public Class S_SCI_S_SCI_EfeS_Prim_In_SubS_LC_SR : Inherits OSimDeviceCore       

    ''' <summary>
    ''' UnBind runs before any link is laid down. Each loop then asks the sim master for every core
    ''' registered under one name. It binds a port of this core (the first name, which matches a
    ''' name given in the constructor) to a port of that core (the second name). If several cores
    ''' share a name, the same local port is bound to each of them. Input ports of this core are not
    ''' bound in this method.
    ''' </summary>
    Public Overrides Sub Bind (ErrList as OErrorList)
        Dim Core as OSimDeviceCore = Nothing

        UnBind

        ' The connection state goes to both Block4 and Block5, and also to the Out_S_SCI_DT104
        ' core below, so d50out_PDI_Connection_State has three kinds of target.
        For Each Core In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block4")
            BindPort(Core, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
        Next Core

        For Each Core In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block5")
            BindPort(Core, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
        Next Core

    'CAMBIO B de iluminacion de localking  
          
        For Each  Core in GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_DT104")
          ' Output cores are reached through a port named inp, the same name the T31out core at
          ' the end of this file gives its only port.
          BindPort(Core,"d50out_PDI_Connection_State","inp", ErrList)
        Next Core  'CAMBIO E
      
        For Each  Core in GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_DD60")
          BindPort(Core,"d60out_PDI_Close_Reason","inp", ErrList)
        Next Core  

        For Each  Core in GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_SCI")
          ' The inout port is linked with BindIOPort rather than BindPort, and it uses the same
          ' port name on both sides.
          BindIOPort(Core,"P1inout","P1inout", ErrList)
        Next Core
        
        For Each  Core in GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_T12")
          BindPort(Core,"T12out_Terminate_SCP_Connection","inp", ErrList)
        Next Core
 
        ' This target core is looked up by the port's own name, not by the Out_S_SCI_ pattern the
        ' other output targets use.
        For Each  Core in GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.T46out_Con_Other_PDI_Version_Request")
          BindPort(Core,"T46out_Con_Other_PDI_Version_Request","inp", ErrList)
        Next Core

        For Each Core In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_T6")
            BindPort(Core, "T6out_Establish_SCP_Connection", "inp", ErrList)
        Next Core


    End Sub

    'Node_Construct
    Sub New (N as String, D As Simulation_Package.S_SCI_EfeS_Prim)  
        ' The base constructor takes the owner device first and the name second, the reverse of
        ' this constructor's parameter order.
        MyBase.New(D,N)

        ' Studio ids are passed through as given and are not interpreted here.
        Call SetStudioId ("89267115-6772-4d97-9ba8-716a13031a9f")


        '-------------------------------------------------
        Dim InPt As Object

        ' Each port is built with Me as its core and D as its owner, and the local reference is
        ' then reused. The port stays reachable only by the name string passed here, so that name
        ' must match the names used in Bind and in S_SCI.GetSimCore. InPt is declared as Object,
        ' so SetStudioId is late bound, which works only because Option Strict is Off.
        InPt =    New InputPort_D2in_Con_tmax_PDI_Connection("D2in_Con_tmax_PDI_Connection", Me, D)
        Call InPt.SetStudioId ("2fc51202-f580-45c3-a2b5-f0beddf95040")


        InPt =    New InputPort_D39in_Con_Last_PDI_Version("D39in_Con_Last_PDI_Version", Me, D)
        Call InPt.SetStudioId ("64258e6c-0a0d-42e4-ae0e-8ce36316e988")


        InPt =    New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, D)
        Call InPt.SetStudioId ("279a6cbb-fc2f-4994-b413-54ecae17e7d2")


        InPt =    New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, D)
        Call InPt.SetStudioId ("9fada88f-667c-4244-970b-4798126972a3")


        ' Output and inout ports are created in the same list as the inputs; only the port class
        ' decides their kind.
        InPt =    New OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me, D)
        Call InPt.SetStudioId ("679ed548-0cd4-47d1-b1a2-8470e82e771e")


        InPt =    New OutputPort_d60out_PDI_Close_Reason("d60out_PDI_Close_Reason", Me, D)
        Call InPt.SetStudioId ("8aaec5ba-04e6-4399-972c-adb14b5effef")


        InPt =    New InputOutputPort_P1inout("P1inout", Me, D)
        Call InPt.SetStudioId ("fe93b258-63cc-472f-8757-7b1e3cd33c32")


        InPt =    New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, D)
        Call InPt.SetStudioId ("31dc8d48-5340-47af-a31a-11643e379485")


        InPt =    New OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me, D)
        Call InPt.SetStudioId ("04075f07-71a2-44cc-8744-f4e17e80bcf8")


        InPt =    New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, D)
        Call InPt.SetStudioId ("8520a595-30e6-4b21-9a60-8c169a7c2691")


        InPt =    New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, D)
        Call InPt.SetStudioId ("ac031e55-c95e-4b96-b5ab-2d14dcdfa325")


        InPt =    New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, D)
        Call InPt.SetStudioId ("b1a320e6-cb44-4efb-bff1-decff7c0214e")


        InPt =    New InputPort_T44in_Initiate_Maintenance("T44in_Initiate_Maintenance", Me, D)
        Call InPt.SetStudioId ("8b88fc82-f364-43e2-8e02-8a0a495f4f88")


        InPt =    New InputPort_T45in_Reset_Severe_Error("T45in_Reset_Severe_Error", Me, D)
        Call InPt.SetStudioId ("738262b2-b9f9-4947-ad50-6baca1f9f0c7")


        InPt =    New OutputPort_T46out_Con_Other_PDI_Version_Request("T46out_Con_Other_PDI_Version_Request", Me, D)
        Call InPt.SetStudioId ("a02989cc-d3b5-4bc6-a846-6157cf4b153e")


        InPt =    New InputPort_T47in_Con_Other_PDI_Version_Available("T47in_Con_Other_PDI_Version_Available", Me, D)
        Call InPt.SetStudioId ("9beacdb4-f948-4768-a315-5da251be7200")


        InPt =    New InputPort_T48in_Disable_Or_Disconnect_PDI_EfeS("T48in_Disable_Or_Disconnect_PDI_EfeS", Me, D)
        Call InPt.SetStudioId ("5df6cfbd-c312-433a-9b72-cb467a34a992")


        InPt =    New InputPort_T49in_Enable_Or_Connect_PDI_EfeS("T49in_Enable_Or_Connect_PDI_EfeS", Me, D)
        Call InPt.SetStudioId ("b5814794-b5db-4452-9052-8a4e67b205b7")


        InPt =    New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, D)
        Call InPt.SetStudioId ("8915245f-7f00-46df-ae90-9af301dce3ed")


        InPt =    New OutputPort_T6out_Establish_SCP_Connection("T6out_Establish_SCP_Connection", Me, D)
        Call InPt.SetStudioId ("a8779c28-354a-489c-884c-3ea8e03a23a4")

      
  End Sub

'(**)Inputs
    Class InputPort_D2in_Con_tmax_PDI_Connection  : Inherits OInputPort(Of Integer)

        ''' <summary>
        ''' Each port class fixes the value type through its generic argument (Integer here) and
        ''' forwards to the base constructor. PortOwner is typed S_SCI, but the caller passes a
        ''' S_SCI_EfeS_Prim. That narrowing conversion is implicit under Option Strict Off and
        ''' throws at run time unless the owner really is an S_SCI.
        ''' </summary>
        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

    ''' <summary>
    ''' This port carries a Boolean value; the two following inputs carry String values.
    ''' </summary>
    Class InputPort_D39in_Con_Last_PDI_Version  : Inherits OInputPort(Of Boolean)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

    Class InputPort_D3in_Con_PDI_Version  : Inherits OInputPort(Of String)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

    Class InputPort_D4in_Con_Checksum_Data  : Inherits OInputPort(Of String)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

'(-)Outputs
    Class OutputPort_d50out_PDI_Connection_State  : Inherits OOutputPort(Of String)

        ''' <summary>
        ''' String output that Bind links to Block4, Block5 and Out_S_SCI_DT104.
        ''' </summary>
        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

    ''' <summary>
    ''' String output that Bind links only to the inp port of Out_S_SCI_DT104's neighbour core named
    ''' Out_S_SCI_DD60.
    ''' </summary>
    Class OutputPort_d60out_PDI_Close_Reason  : Inherits OOutputPort(Of String)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

    ''' <summary>
    ''' The inout port carries SCI_GEN values in both directions. It is bound by BindIOPort, and
    ''' GetSimCore registers its allowed input signals.
    ''' </summary>
    Class InputOutputPort_P1inout  : Inherits OInputOutputPort (Of Simulation_Package.SCI_GEN)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)

            ' Marks this port as conjugated and turns on the conjugation check, which none of the
            ' other port classes here set.
            SetNeedsConjugatedCheck (true)
            SetConjugated (True)
      End Sub
    End Class

'(**)Inputs
    Class InputPort_T10in_SCP_Connection_Terminated  : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        ''' <summary>
        ''' All PulsedIn inputs share this shape; only the name and studio id given in the
        ''' constructor tell them apart.
        ''' </summary>
        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

'(-)Outputs
    Class OutputPort_T12out_Terminate_SCP_Connection  : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        ''' <summary>
        ''' PulsedOut is the output counterpart of PulsedIn and is used by every T-prefixed output
        ''' port here.
        ''' </summary>
        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

'(**)Inputs
    Class InputPort_T20in_Protocol_Error  : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

    Class InputPort_T21in_Formal_Telegram_Error  : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

    Class InputPort_T22in_Content_Telegram_Error  : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

    Class InputPort_T44in_Initiate_Maintenance  : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

    Class InputPort_T45in_Reset_Severe_Error  : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

'(-)Outputs
    Class OutputPort_T46out_Con_Other_PDI_Version_Request  : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

'(**)Inputs
    Class InputPort_T47in_Con_Other_PDI_Version_Available  : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

    Class InputPort_T48in_Disable_Or_Disconnect_PDI_EfeS  : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

    Class InputPort_T49in_Enable_Or_Connect_PDI_EfeS  : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

    ''' <summary>
    ''' Pulsed input whose counterpart output, T6out_Establish_SCP_Connection, is declared just
    ''' below.
    ''' </summary>
    Class InputPort_T5in_SCP_Connection_Established  : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

'(-)Outputs
    Class OutputPort_T6out_Establish_SCP_Connection  : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        ''' <summary>
        ''' Bind links this output to the inp port of the core named SubS_LC_SR.Out_S_SCI_T6.
        ''' </summary>
        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As S_SCI)
            MyBase.New (N, Core, PortOwner)
      End Sub
    End Class

End Class


''' -------------------------------------------------------------------------------------

'Node 
<System.ComponentModel.ToolboxItem(true)> _
Public Class S_SCI  : Inherits Simulation_Package.S_SCI_EfeS_Prim :Implements OISimDevice

    '  Node internal attributes
    '> Almost every type of single nodes, does not decompose further and connect to nobody, requires to include the next fragment of code inside the S_SCI Class declaration.
    '  The way to do is: To add node code into Source code, directly, as there is no decompossion.
    '-------------------------------------------------------------------------- Node code start

    'Node_Device
    Protected WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' Default tooltip text, shown in the designer's property grid under the SySim category through
    ''' the property below.
    ''' </summary>
    Private _SySimTooltip As String = "S_SCI:S_SCI_EfeS_Prim"

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the core lazily. The first call builds it, shares it with the base classes and fills
    ''' the port fields. Later calls return the cached core, so this setup runs once per instance.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Assigning the WithEvents field attaches the Handles methods below, so simulation
            ' events reach this object only after this line has run.
            SimCore = New S_SCI_S_SCI_EfeS_Prim_In_SubS_LC_SR ("SubS_LC_SR.S_SCI", Me)


            '-----------------------------------
            Dim O_Type as Type = Me.GetType()
            Dim O_BType as Type
            Dim P_Info as Reflection.PropertyInfo
            ' Starts at the direct base type and walks up until BaseType is Nothing. On each level
            ' it sets any instance property named SimCore (in any case, public or not) on Me to
            ' the same core, so base layers that declare their own SimCore property do not stay
            ' Nothing.
            O_BType = O_Type.BaseType
            while Not  O_BType Is Nothing
              P_Info =O_BType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase or Reflection.BindingFlags.Instance or Reflection.BindingFlags.Public or Reflection.BindingFlags.NonPublic)
              if Not P_Info Is Nothing then Call P_Info.SetValue(Me, SimCore, Nothing)
              O_BType =  O_BType.BaseType
            end while
            'Not to insert code between this lines ---------------------------------

            D2in_Con_tmax_PDI_Connection = SimCore.GetInPorts("D2in_Con_tmax_PDI_Connection")
            D39in_Con_Last_PDI_Version = SimCore.GetInPorts("D39in_Con_Last_PDI_Version")
            D3in_Con_PDI_Version = SimCore.GetInPorts("D3in_Con_PDI_Version")
            D4in_Con_Checksum_Data = SimCore.GetInPorts("D4in_Con_Checksum_Data")
            d50out_PDI_Connection_State = SimCore.GetOutPorts("d50out_PDI_Connection_State")
            d60out_PDI_Close_Reason = SimCore.GetOutPorts("d60out_PDI_Close_Reason")
            P1inout = SimCore.GetInOutPorts("P1inout")

            ' Registers six signal ids as allowed input signals on P1inout; the ids are used
            ' verbatim.
            P1inout.AddAllowedInputSignal("98271aba-44ee-4a93-bb41-b93b4051d9ea")
            P1inout.AddAllowedInputSignal("43d2568f-f9e5-4e3f-b652-23542d4d1205")
            P1inout.AddAllowedInputSignal("75d93039-5486-4c1e-9d35-9a6158c91822")
            P1inout.AddAllowedInputSignal("af0ad5d1-8890-45db-8b0d-e0d28adf54ba")
            P1inout.AddAllowedInputSignal("b83e8378-4f8a-4dbd-acd7-1ea862a10b1e")
            P1inout.AddAllowedInputSignal("59f44418-b2ea-4434-a5dc-da0f853a262b")

            ' The pulsed T ports are fetched the same way as the D ports, inputs through
            ' GetInPorts and outputs through GetOutPorts.
            T10in_SCP_Connection_Terminated = SimCore.GetInPorts("T10in_SCP_Connection_Terminated")
            T12out_Terminate_SCP_Connection = SimCore.GetOutPorts("T12out_Terminate_SCP_Connection")
            T20in_Protocol_Error = SimCore.GetInPorts("T20in_Protocol_Error")
            T21in_Formal_Telegram_Error = SimCore.GetInPorts("T21in_Formal_Telegram_Error")
            T22in_Content_Telegram_Error = SimCore.GetInPorts("T22in_Content_Telegram_Error")
            T44in_Initiate_Maintenance = SimCore.GetInPorts("T44in_Initiate_Maintenance")
            T45in_Reset_Severe_Error = SimCore.GetInPorts("T45in_Reset_Severe_Error")
            T46out_Con_Other_PDI_Version_Request = SimCore.GetOutPorts("T46out_Con_Other_PDI_Version_Request")
            T47in_Con_Other_PDI_Version_Available = SimCore.GetInPorts("T47in_Con_Other_PDI_Version_Available")
            T48in_Disable_Or_Disconnect_PDI_EfeS = SimCore.GetInPorts("T48in_Disable_Or_Disconnect_PDI_EfeS")
            T49in_Enable_Or_Connect_PDI_EfeS = SimCore.GetInPorts("T49in_Enable_Or_Connect_PDI_EfeS")
            T5in_SCP_Connection_Established = SimCore.GetInPorts("T5in_SCP_Connection_Established")
            T6out_Establish_SCP_Connection = SimCore.GetOutPorts("T6out_Establish_SCP_Connection")
            'Not to insert code between this lines ----------------------------------
        End If
        ' When a core already existed, it is returned untouched and the setup above is skipped.
        Return SimCore
    End Function

    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' Each advance passes the target time and a fresh Duration to SMQueueStep. The Duration is
        ' local, so nothing from it is kept after the call.
        Dim L_StepNum As Duration = New Duration : SMQueueStep(Tm, L_StepNum)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Runs when the core raises OnSimulationStart; it pairs with SMGTerminate in
        ' OnSimulationEnd.
        SMGInitialize(false)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate
    End Sub

    Private LastScanTime As TimeSpan
    '---------------------------------------------------------------------------- Node code end

End Class

''' <summary>
''' Core for a pulse-indicator control with a single PulsedIn input named inp. Its Bind only calls
''' UnBind, so the input is linked from other cores, for example through the inp bindings in the
''' S_SCI core's Bind.
''' </summary>
Public Class T31out_PulseIndicator_In_SubS_LC_SR : Inherits OSimDeviceCore       

    Public Overrides Sub Bind (ErrList as OErrorList)
        Dim Core as OSimDeviceCore = Nothing

        UnBind

    End Sub

    'Node_Construct
    Sub New (N as String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)  
        MyBase.New(D,N)

        Call SetStudioId ("28f28a39-3426-41d8-9030-6b204dbe34ef")


        '-------------------------------------------------
        Dim InPt As Object

        ' The name inp must match the target port name that other cores pass to BindPort.
        InPt =    New InputPort_inp("inp", Me, D)
        Call InPt.SetStudioId ("07ba1268-37c6-443a-806c-de0ceb3e3b66")

      
  End Sub


    Class InputPort_inp  : Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)     

        ''' <summary>
        ''' PortOwner is typed T31out, but the constructor passes a PulseIndicator, so the implicit
        ''' cast needs that object to be a T31out at run time.
        ''' </summary>
        Public Sub New (N As String, Core As OSimDeviceCore, PortOwner As T31out)
            MyBase.New (N, Core, PortOwner)
        End Sub
    End Class
End Class


End Namespace

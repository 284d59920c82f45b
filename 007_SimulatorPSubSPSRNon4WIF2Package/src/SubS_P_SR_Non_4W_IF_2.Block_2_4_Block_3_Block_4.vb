Imports System.ComponentModel
Imports SySimFWK
Imports VBSimLibs
Imports Simulation_Package
Imports SMSupport
<ToolboxItem(True)>  Public Class Block_2_4_PM_2n_Non_Crucial
  Inherits Simulation_Package.F_Control_Non4W_PM
  Implements SySimFWK.OISimDevice
#Region " SySim Block code  "
   ''' <summary>
   ''' Being WithEvents, this field hooks the Handles clauses below only when it is assigned. The
   ''' block therefore receives no simulation events until GetSimCore has run once.
   ''' </summary>
   Protected WithEvents SimCore As OSimDeviceCore
 <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = _
      "Block_2_4_PM_2n_Non_Crucial:F_Control_Non4W_PM"

 Dim LastScanTime As TimeSpan

 ''' <summary>
 ''' Creates the core on the first call and returns the same instance afterwards, so the reflection
 ''' walk and the port links below run once per block.
 ''' </summary>
 Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
   If SimCore Is Nothing = True Then

     ' Other cores find this one by the name passed here, through GetAllSimCoreNamed. Changing it
     ' breaks every Bind that targets this block.
     SimCore = New Block_2_4_PM_2n_Non_Crucial_F_Control_Non4W_PM_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block_2_4_PM_2n_Non_Crucial", Me)

     Dim ThisType As Type = Me.GetType()
     'Go up the Type chain and set SimCore on every base Type that has this property
     Dim ParentType As Type = ThisType.BaseType
     ' The walk starts at the base type, because this class's own SimCore was assigned directly
     ' above. A WithEvents field compiles to a property named SimCore, so base classes that
     ' declare one get this same core and their Handles clauses fire as well.
     While ParentType IsNot Nothing
       ' Without DeclaredOnly, an inherited SimCore is found again on each lower type and set
       ' more than once, always to the same value. If two properties match the name ignoring
       ' case, GetProperty throws AmbiguousMatchException.
       Dim NewProp = ParentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or
                                            Reflection.BindingFlags.Instance Or
                                            Reflection.BindingFlags.Public Or
                                            Reflection.BindingFlags.NonPublic)
       If NewProp IsNot Nothing = True Then
         'Set the value of the new property
         NewProp.SetValue(Me, SimCore, Nothing)
       End If
       ' The loop ends after Object, whose BaseType is Nothing.
       ParentType = ParentType.BaseType
     End While
     '----------Link SySim Ports to class properties-----------

     Me.d12in_Required_PM_Position = CType(SimCore.GetInPorts("d12in_Required_PM_Position"),OInputPort(Of System.String))
     ' Each name must match the name the core gave the port when it created it. The cast type
     ' (String or Boolean) must match that port's type argument, because a port of another type
     ' makes CType throw InvalidCastException.
     Me.d34out_Drive_Stop = CType(SimCore.GetOutPorts("d34out_Drive_Stop"),OOutputPort(Of System.Boolean))
     Me.D35in_PM_Position = CType(SimCore.GetInPorts("D35in_PM_Position"),OInputPort(Of System.String))
     Me.D36in_Con_Drive_Capability = CType(SimCore.GetInPorts("D36in_Con_Drive_Capability"),OInputPort(Of System.Boolean))
     Me.D37in_Con_Common_Drive = CType(SimCore.GetInPorts("D37in_Con_Common_Drive"),OInputPort(Of System.Boolean))
     Me.D38out_Move_Right = CType(SimCore.GetOutPorts("D38out_Move_Right"),OOutputPort(Of System.Boolean))
     Me.D39out_Move_Left = CType(SimCore.GetOutPorts("D39out_Move_Left"),OOutputPort(Of System.Boolean))
     Me.D40in_Con_Active = CType(SimCore.GetInPorts("D40in_Con_Active"),OInputPort(Of System.Boolean))
     Me.d51in_EST_EfeS_State = CType(SimCore.GetInPorts("d51in_EST_EfeS_State"),OInputPort(Of System.String))
     '-------------------------------------------------------
   End If
   Return SimCore
 End Function

 ''' <summary> This function is called by the Simulation Master to instruct the SimDevice to advance
 ''' to the provided time.</summary>
 ''' <param name="Tm">The time to advance to.</param>
 Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo

    ' A new default Duration is built on every step, so no value in it carries over from the
    ' previous call.
    Dim ts As Duration=New Duration()
    SMQueueStep(Tm, ts)
End Sub

 ''' <summary> This function is called by the Simulation Master to denote that the simulation is starting.
 ''' It is only called once at the start of the Simulation</summary>
 Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
     SMGInitialize(False)
 End Sub

 ''' <summary> This function is called by the Simulation Master to denote that the simulation has
 ''' ended. It is only called once at the end of the Simulation.</summary>
 Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
     SMGTerminate()
 End Sub
#End Region

End Class
'Dynamic-Link Class.  Contains Devices.  Device instances are the dymaically bound via the SySim Library Manager. 
Public Class Block_3_F_Observe_Overall_Point_Position_In_SubS_P_SR_Non_4W_IF_2
 Inherits OSimDeviceCore
 ''' <summary>
 ''' D becomes the PortOwner of every port below, and those constructors take a Block_3. The
 ''' implicit narrowing throws InvalidCastException while the ports are created if D is not a
 ''' Block_3 at run time.
 ''' </summary>
 Public Sub New(ByVal N As String, ByVal D As Simulation_Package.F_Observe_Overall_Point_Position)

  ' The base constructor must run first, because each port below receives Me as its core.
  MyBase.new(D, N)
  Me.SetStudioId("96c32dc5-9605-4640-a595-3dfb68a48d33")

   '-------------------------------------------------------------------------------------------------------------------------
   'Instantiate the contained ports.  Port IDs come from a GUID generator.  The ID is unique for all Studio SimDevice Base code.
   'Port Direction (i.e. input or output) is indepenent of the contained os the port, therefore connecting input ports to other
   'input ports is acceptable.  There is no logic error checking to determine if the ports are being connected in a valid way.
   'For a StandAlone project, currently the input port should take care of this and throw a NAN event which resets the simulation.
   'Here we illustrate how Ports are instantiated with IDs as comments.  All ports derive from OABC_Port where ABC is the contained
   'object type stated by the developer.  Both Ports and Devices have Reset(), EndReset(), Setup(), Bind(), Name etc.
   'Please override only the version of the subroutine that ends with an underscore on this template.
   '-------------------------------------------------------------------------------------------------------------------------

   Dim NewOutputPort_d14out_Observed_Point_Position As Object = New OutputPort_d14out_Observed_Point_Position("d14out_Observed_Point_Position", Me, D)' PortID = "f431b7c7-fc6d-48bc-95a6-caab6f04572a"
   ' The port variables are typed Object, so SetStudioId is resolved late, at run time, and this
   ' file needs Option Strict Off. The trailing PortID comment only mirrors the argument of this
   ' call.
   NewOutputPort_d14out_Observed_Point_Position.SetStudioId("f431b7c7-fc6d-48bc-95a6-caab6f04572a")

   Dim NewOutputPort_d19out_Observed_Last_Point_End_Position As Object = New OutputPort_d19out_Observed_Last_Point_End_Position("d19out_Observed_Last_Point_End_Position", Me, D)' PortID = "b3e8f9be-be6d-40ca-a249-53de52c07d7c"
   NewOutputPort_d19out_Observed_Last_Point_End_Position.SetStudioId("b3e8f9be-be6d-40ca-a249-53de52c07d7c")

   Dim NewInputPort_D22in_PM1_Crucial_Position As Object = New InputPort_D22in_PM1_Crucial_Position("D22in_PM1_Crucial_Position", Me, D)' PortID = "1415a3c6-0b04-4c2b-a251-e49c6060963a"
   NewInputPort_D22in_PM1_Crucial_Position.SetStudioId("1415a3c6-0b04-4c2b-a251-e49c6060963a")

   Dim NewInputPort_D23in_PM1n_Crucial_Position As Object = New InputPort_D23in_PM1n_Crucial_Position("D23in_PM1n_Crucial_Position", Me, D)' PortID = "e4f24015-f3cb-4541-8832-89e6a4ab50bc"
   NewInputPort_D23in_PM1n_Crucial_Position.SetStudioId("e4f24015-f3cb-4541-8832-89e6a4ab50bc")

   Dim NewInputPort_D24in_PM2_Non_Crucial_Position As Object = New InputPort_D24in_PM2_Non_Crucial_Position("D24in_PM2_Non_Crucial_Position", Me, D)' PortID = "e38cce6e-043d-4979-88e3-d512bb2aaa0c"
   NewInputPort_D24in_PM2_Non_Crucial_Position.SetStudioId("e38cce6e-043d-4979-88e3-d512bb2aaa0c")

   Dim NewInputPort_D25in_PM2n_Non_Crucial_Position As Object = New InputPort_D25in_PM2n_Non_Crucial_Position("D25in_PM2n_Non_Crucial_Position", Me, D)' PortID = "580bfdfa-9c51-46a2-8d62-dc5aaf1baf3f"
   NewInputPort_D25in_PM2n_Non_Crucial_Position.SetStudioId("580bfdfa-9c51-46a2-8d62-dc5aaf1baf3f")

   Dim NewInputPort_D26in_Con_PM1n_Crucial_Activation As Object = New InputPort_D26in_Con_PM1n_Crucial_Activation("D26in_Con_PM1n_Crucial_Activation", Me, D)' PortID = "0c9c40a5-c11c-4d50-9104-f73fab8215b0"
   NewInputPort_D26in_Con_PM1n_Crucial_Activation.SetStudioId("0c9c40a5-c11c-4d50-9104-f73fab8215b0")

   Dim NewInputPort_D27in_Con_PM2_Non_Crucial_Activation As Object = New InputPort_D27in_Con_PM2_Non_Crucial_Activation("D27in_Con_PM2_Non_Crucial_Activation", Me, D)' PortID = "31bdb8c2-c8c6-46b5-99c9-dea80050bb77"
   NewInputPort_D27in_Con_PM2_Non_Crucial_Activation.SetStudioId("31bdb8c2-c8c6-46b5-99c9-dea80050bb77")

   Dim NewInputPort_D28in_Con_PM2n_Non_Crucial_Activation As Object = New InputPort_D28in_Con_PM2n_Non_Crucial_Activation("D28in_Con_PM2n_Non_Crucial_Activation", Me, D)' PortID = "86fb7949-6634-452f-b88c-25d6d7a0077c"
   NewInputPort_D28in_Con_PM2n_Non_Crucial_Activation.SetStudioId("86fb7949-6634-452f-b88c-25d6d7a0077c")

   Dim NewInputPort_D29in_Con_Use_Unintended_Position As Object = New InputPort_D29in_Con_Use_Unintended_Position("D29in_Con_Use_Unintended_Position", Me, D)' PortID = "2dbfe2e2-1a62-42e5-9638-d8983cc478f9"
   NewInputPort_D29in_Con_Use_Unintended_Position.SetStudioId("2dbfe2e2-1a62-42e5-9638-d8983cc478f9")

   Dim NewInputPort_d51in_EST_EfeS_State As Object = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State", Me, D)' PortID = "85ea3908-5548-4ae3-bad0-e2b51d83d97d"
   NewInputPort_d51in_EST_EfeS_State.SetStudioId("85ea3908-5548-4ae3-bad0-e2b51d83d97d")
 End Sub

 ''' <summary>
 ''' Only outputs are bound here, and inputs are connected from the sending side. For example,
 ''' d14in on the Block_4 core is bound by this Bind, and d30out on that core is bound by its own
 ''' Bind.
 ''' </summary>
 Public Overrides Sub Bind(ByVal ErrList As OErrorList)

   Dim DestCore As OSimDeviceCore = Nothing

   ' UnBind stays ahead of every BindPort; placed after them it would act on the connections just
   ' made.
   MyBase.UnBind()

  ' BindPort takes the target core, this core's output name and the target's input name, in that
  ' order. When no core has the given name the loop does nothing and adds nothing to ErrList
  ' here. A target name with no match therefore leaves that connection unmade without an error
  ' from this method.
  For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block2")
     BindPort(DestCore, "d14out_Observed_Point_Position", "d14in_Observed_Point_Position", ErrList)
  Next
  ' d14out fans out to four targets. Each target name is looked up on its own, so one name with
  ' no match does not affect the others.
  For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_4")
     BindPort(DestCore, "d14out_Observed_Point_Position", "d14in_Observed_Point_Position", ErrList)
  Next
  For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_6_1")
     BindPort(DestCore, "d14out_Observed_Point_Position", "d14in_Observed_Point_Position", ErrList)
  Next
  For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_Timer")
     BindPort(DestCore, "d14out_Observed_Point_Position", "d14in_Observed_Point_Position", ErrList)
  Next
  ' d19out goes to Block2 alone, as a second connection to those cores after d14out above.
  For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block2")
   BindPort(DestCore, "d19out_Observed_Last_Point_End_Position", "d19in_Observed_Last_Point_End_Position", ErrList)
  Next

 End Sub
 ''' <summary>
 ''' These nested classes only fix each port's value type. The String or Boolean here must agree
 ''' with the cast in Block_3.GetSimCore.
 ''' </summary>
 Public Class OutputPort_d14out_Observed_Point_Position
     Inherits OOutputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_3)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class OutputPort_d19out_Observed_Last_Point_End_Position
     Inherits OOutputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_3)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D22in_PM1_Crucial_Position
     Inherits OInputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_3)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D23in_PM1n_Crucial_Position
     Inherits OInputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_3)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D24in_PM2_Non_Crucial_Position
     Inherits OInputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_3)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D25in_PM2n_Non_Crucial_Position
     Inherits OInputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_3)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D26in_Con_PM1n_Crucial_Activation
     Inherits OInputPort(Of System.Boolean)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_3)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D27in_Con_PM2_Non_Crucial_Activation
     Inherits OInputPort(Of System.Boolean)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_3)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D28in_Con_PM2n_Non_Crucial_Activation
     Inherits OInputPort(Of System.Boolean)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_3)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D29in_Con_Use_Unintended_Position
     Inherits OInputPort(Of System.Boolean)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_3)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_d51in_EST_EfeS_State
     Inherits OInputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_3)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
End Class
#Region " SySim Block code  "
'Device Class.  Calls the dynamic-link class
<ToolboxItem(True)>  Public Class Block_3
 Inherits Simulation_Package.F_Observe_Overall_Point_Position
 Implements SySimFWK.OISimDevice
   ''' <summary>
   ''' The lifecycle is the same as in Block_2_4_PM_2n_Non_Crucial: handlers attach only when
   ''' GetSimCore first assigns this field.
   ''' </summary>
   Protected WithEvents SimCore As OSimDeviceCore
 <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = _
     "Block_3:F_Observe_Overall_Point_Position"

 Dim LastScanTime As TimeSpan

 Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
   If SimCore Is Nothing = True Then

     ' Other cores reach this one only by looking up "SubS_P_SR_Non_4W_IF_2.Block_3". Its ports
     ' are created inside this constructor call, so the links below depend on it running first.
     SimCore = New Block_3_F_Observe_Overall_Point_Position_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block_3", Me)

     Dim ThisType As Type = Me.GetType()
     'Go up the Type chain and set SimCore on every base Type that has this property
     Dim ParentType As Type = ThisType.BaseType
     While ParentType IsNot Nothing
       ' This is the same walk as in Block_2_4_PM_2n_Non_Crucial: base types with a SimCore
       ' property receive this core so their event handlers fire as well.
       Dim NewProp = ParentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or
                                            Reflection.BindingFlags.Instance Or
                                            Reflection.BindingFlags.Public Or
                                            Reflection.BindingFlags.NonPublic)
       If NewProp IsNot Nothing = True Then
         'Set the value of the new property
         NewProp.SetValue(Me, SimCore, Nothing)
       End If
       ParentType = ParentType.BaseType
     End While
     '----------Link SySim Ports to class properties-----------

     Me.d14out_Observed_Point_Position = CType(SimCore.GetOutPorts("d14out_Observed_Point_Position"),OOutputPort(Of System.String))
     ' These names and types must match the ports created in
     ' Block_3_F_Observe_Overall_Point_Position_In_SubS_P_SR_Non_4W_IF_2. d14out and d19out are
     ' the outputs that its Bind connects to other blocks.
     Me.d19out_Observed_Last_Point_End_Position = CType(SimCore.GetOutPorts("d19out_Observed_Last_Point_End_Position"),OOutputPort(Of System.String))
     Me.D22in_PM1_Crucial_Position = CType(SimCore.GetInPorts("D22in_PM1_Crucial_Position"),OInputPort(Of System.String))
     Me.D23in_PM1n_Crucial_Position = CType(SimCore.GetInPorts("D23in_PM1n_Crucial_Position"),OInputPort(Of System.String))
     Me.D24in_PM2_Non_Crucial_Position = CType(SimCore.GetInPorts("D24in_PM2_Non_Crucial_Position"),OInputPort(Of System.String))
     Me.D25in_PM2n_Non_Crucial_Position = CType(SimCore.GetInPorts("D25in_PM2n_Non_Crucial_Position"),OInputPort(Of System.String))
     Me.D26in_Con_PM1n_Crucial_Activation = CType(SimCore.GetInPorts("D26in_Con_PM1n_Crucial_Activation"),OInputPort(Of System.Boolean))
     Me.D27in_Con_PM2_Non_Crucial_Activation = CType(SimCore.GetInPorts("D27in_Con_PM2_Non_Crucial_Activation"),OInputPort(Of System.Boolean))
     Me.D28in_Con_PM2n_Non_Crucial_Activation = CType(SimCore.GetInPorts("D28in_Con_PM2n_Non_Crucial_Activation"),OInputPort(Of System.Boolean))
     Me.D29in_Con_Use_Unintended_Position = CType(SimCore.GetInPorts("D29in_Con_Use_Unintended_Position"),OInputPort(Of System.Boolean))
     Me.d51in_EST_EfeS_State = CType(SimCore.GetInPorts("d51in_EST_EfeS_State"),OInputPort(Of System.String))
     '-------------------------------------------------------
   End If
   Return SimCore
 End Function

 ''' <summary> This function is called by the Simulation Master to instruct the SimDevice to advance
 ''' to the provided time.</summary>
 ''' <param name="Tm">The time to advance to.</param>
 Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo

    ' As in the block above, a fresh default Duration is passed on every step.
    Dim ts As Duration=New Duration()
    SMQueueStep(Tm, ts)
End Sub

 ''' <summary> This function is called by the Simulation Master to denote that the simulation is starting.
 ''' It is only called once at the start of the Simulation</summary>
 Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
     SMGInitialize(False)
 End Sub

 ''' <summary> This function is called by the Simulation Master to denote that the simulation has
 ''' ended. It is only called once at the end of the Simulation.</summary>
 Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
     SMGTerminate()
 End Sub
#End Region

End Class
'Dynamic-Link Class.  Contains Devices.  Device instances are the dymaically bound via the SySim Library Manager. 
Public Class Block_4_F_Observe_Degraded_Point_Position_In_SubS_P_SR_Non_4W_IF_2
 Inherits OSimDeviceCore
 ''' <summary>
 ''' D must be a Block_4 at run time. It is passed as PortOwner to ports whose constructors take
 ''' Block_4, and the implicit narrowing throws InvalidCastException otherwise.
 ''' </summary>
 Public Sub New(ByVal N As String, ByVal D As Simulation_Package.F_Observe_Degraded_Point_Position)

  ' This runs before the ports are created, so that Me is a constructed core when each of them
  ' receives it.
  MyBase.new(D, N)
  Me.SetStudioId("f97d5302-c798-46c7-8605-4c0b96d255b5")

   '-------------------------------------------------------------------------------------------------------------------------
   'Instantiate the contained ports.  Port IDs come from a GUID generator.  The ID is unique for all Studio SimDevice Base code.
   'Port Direction (i.e. input or output) is indepenent of the contained os the port, therefore connecting input ports to other
   'input ports is acceptable.  There is no logic error checking to determine if the ports are being connected in a valid way.
   'For a StandAlone project, currently the input port should take care of this and throw a NAN event which resets the simulation.
   'Here we illustrate how Ports are instantiated with IDs as comments.  All ports derive from OABC_Port where ABC is the contained
   'object type stated by the developer.  Both Ports and Devices have Reset(), EndReset(), Setup(), Bind(), Name etc.
   'Please override only the version of the subroutine that ends with an underscore on this template.
   '-------------------------------------------------------------------------------------------------------------------------

   Dim NewInputPort_d14in_Observed_Point_Position As Object = New InputPort_d14in_Observed_Point_Position("d14in_Observed_Point_Position", Me, D)' PortID = "d85cd91f-831a-4402-952a-f4ef099a7579"
   ' d14in is fed from the Block_3 core's Bind, not bound here. Its name must stay equal to the
   ' target name used there.
   NewInputPort_d14in_Observed_Point_Position.SetStudioId("d85cd91f-831a-4402-952a-f4ef099a7579")

   Dim NewInputPort_D22in_PM1_Crucial_Position As Object = New InputPort_D22in_PM1_Crucial_Position("D22in_PM1_Crucial_Position", Me, D)' PortID = "9fd16662-4909-4ad3-9319-fdaf0b759fd2"
   NewInputPort_D22in_PM1_Crucial_Position.SetStudioId("9fd16662-4909-4ad3-9319-fdaf0b759fd2")

   Dim NewInputPort_D23in_PM1n_Crucial_Position As Object = New InputPort_D23in_PM1n_Crucial_Position("D23in_PM1n_Crucial_Position", Me, D)' PortID = "8e6a7b8a-d81b-405d-a154-15910a10674c"
   NewInputPort_D23in_PM1n_Crucial_Position.SetStudioId("8e6a7b8a-d81b-405d-a154-15910a10674c")

   Dim NewInputPort_D24in_PM2_Non_Crucial_Position As Object = New InputPort_D24in_PM2_Non_Crucial_Position("D24in_PM2_Non_Crucial_Position", Me, D)' PortID = "79f01ced-3b35-470d-8f87-467deb52657f"
   NewInputPort_D24in_PM2_Non_Crucial_Position.SetStudioId("79f01ced-3b35-470d-8f87-467deb52657f")

   Dim NewInputPort_D25in_PM2n_Non_Crucial_Position As Object = New InputPort_D25in_PM2n_Non_Crucial_Position("D25in_PM2n_Non_Crucial_Position", Me, D)' PortID = "c8589e2a-8277-4778-9d4e-3c6232820b68"
   NewInputPort_D25in_PM2n_Non_Crucial_Position.SetStudioId("c8589e2a-8277-4778-9d4e-3c6232820b68")

   Dim NewInputPort_D26in_Con_PM1n_Crucial_Activation As Object = New InputPort_D26in_Con_PM1n_Crucial_Activation("D26in_Con_PM1n_Crucial_Activation", Me, D)' PortID = "4f79a5c0-ff3d-4d6c-8a17-84bda7a39705"
   NewInputPort_D26in_Con_PM1n_Crucial_Activation.SetStudioId("4f79a5c0-ff3d-4d6c-8a17-84bda7a39705")

   Dim NewInputPort_D27in_Con_PM2_Non_Crucial_Activation As Object = New InputPort_D27in_Con_PM2_Non_Crucial_Activation("D27in_Con_PM2_Non_Crucial_Activation", Me, D)' PortID = "a9b3e64d-96e7-491f-ab59-1f188fbb2281"
   NewInputPort_D27in_Con_PM2_Non_Crucial_Activation.SetStudioId("a9b3e64d-96e7-491f-ab59-1f188fbb2281")

   Dim NewInputPort_D28in_Con_PM2n_Non_Crucial_Activation As Object = New InputPort_D28in_Con_PM2n_Non_Crucial_Activation("D28in_Con_PM2n_Non_Crucial_Activation", Me, D)' PortID = "f8161746-50f3-428b-b187-0236c76ac9c9"
   NewInputPort_D28in_Con_PM2n_Non_Crucial_Activation.SetStudioId("f8161746-50f3-428b-b187-0236c76ac9c9")

   Dim NewOutputPort_d30out_Observed_Degraded_Point_Position As Object = New OutputPort_d30out_Observed_Degraded_Point_Position("d30out_Observed_Degraded_Point_Position", Me, D)' PortID = "edb6c4fc-3058-43a5-bf72-11653e2b8411"
   NewOutputPort_d30out_Observed_Degraded_Point_Position.SetStudioId("edb6c4fc-3058-43a5-bf72-11653e2b8411")

   Dim NewInputPort_d51in_EST_EfeS_State As Object = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State", Me, D)' PortID = "6b6c93d3-ce83-49fc-a431-ae6c3e791418"
   NewInputPort_d51in_EST_EfeS_State.SetStudioId("6b6c93d3-ce83-49fc-a431-ae6c3e791418")
 End Sub

 ''' <summary>
 ''' This core binds one output only: d30out goes to input d17in on every core named Block_6_1. The
 ''' two port names differ, so each side must be renamed together with the strings here.
 ''' </summary>
 Public Overrides Sub Bind(ByVal ErrList As OErrorList)

   Dim DestCore As OSimDeviceCore = Nothing

   MyBase.UnBind()

  For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_6_1")
     BindPort(DestCore, "d30out_Observed_Degraded_Point_Position", "d17in_Observed_Degraded_Point_Position", ErrList)
  Next

 End Sub
 ''' <summary>
 ''' The value type here must match the sending output, so d14in is String like d14out on the
 ''' Block_3 core.
 ''' </summary>
 Public Class InputPort_d14in_Observed_Point_Position
     Inherits OInputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_4)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D22in_PM1_Crucial_Position
     Inherits OInputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_4)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D23in_PM1n_Crucial_Position
     Inherits OInputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_4)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D24in_PM2_Non_Crucial_Position
     Inherits OInputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_4)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D25in_PM2n_Non_Crucial_Position
     Inherits OInputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_4)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D26in_Con_PM1n_Crucial_Activation
     Inherits OInputPort(Of System.Boolean)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_4)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D27in_Con_PM2_Non_Crucial_Activation
     Inherits OInputPort(Of System.Boolean)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_4)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_D28in_Con_PM2n_Non_Crucial_Activation
     Inherits OInputPort(Of System.Boolean)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_4)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class OutputPort_d30out_Observed_Degraded_Point_Position
     Inherits OOutputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_4)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
 Public Class InputPort_d51in_EST_EfeS_State
     Inherits OInputPort(Of System.String)
     Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block_4)
         MyBase.New(N, Core, PortOwner)
     End Sub
 End Class
End Class

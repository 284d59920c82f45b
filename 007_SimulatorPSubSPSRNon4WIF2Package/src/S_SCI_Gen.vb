''' <summary>
''' Wraps the S_SCI_EfeS_Prim control as a simulation device. GetSimCore builds one core of the
''' generated core type on first use and hands it to every base class that declares a SimCore
''' property. It then looks up each named port on that core and stores it in the control's port
''' fields. Because SimCore is declared WithEvents, that first assignment also attaches the three
''' Handles methods, so the core's advance, start and end events drive SMQueueStep, SMGInitialize
''' and SMGTerminate. GetSimCore must therefore run before the simulation starts, or those handlers
''' are not attached.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> Public Class S_SCI_Gen
    Inherits Simulation_Package.S_SCI_EfeS_Prim
    Implements SySimFWK.OISimDevice

    ''' <summary>
    ''' Shadows the base member of the same name; being WithEvents, each assignment to it rewires
    ''' the Handles clauses below to the assigned core.
    ''' </summary>
    Protected Shadows WithEvents SimCore As SySimFWK.OSimDeviceCore
    Public Overridable Shadows Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore

        ' The core is built once, and later calls return the same instance, so the reflection walk
        ' and port lookups below run only on the first call.
        If IsNothing(SimCore) Then
            SimCore = New S_SCI_Gen_S_SCI_EfeS_Prim_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen", Me)

            'Assign to the new core all the core specific fields exposed by UserControlCore using the property SimCore
            Dim ControlType As System.Type
            ControlType = MyClass.GetType

            ' Walks up from the runtime type's base class to Object, whose BaseType is Nothing.
            ' The runtime type itself is never checked, because the property is looked up on
            ' BaseType.
            Do While Not IsNothing(ControlType.BaseType)

                'first check if the property is redefined in base class, if yes apply the value to it as well.
                Dim UserCtrlProperty As System.Reflection.PropertyInfo
                ' The flags match public and non-public instance properties and ignore case, so a
                ' base property spelled differently in case also receives the core.
                UserCtrlProperty = ControlType.BaseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If Not IsNothing(UserCtrlProperty) Then
                    UserCtrlProperty.SetValue(Me, SimCore, Nothing)
                End If

                ControlType = ControlType.BaseType
            Loop

            ' Each lookup uses the port name string given when the core's constructor created that
            ' port, so renaming a port means changing both places.
            D2in_Con_tmax_PDI_Connection = SimCore.GetInPorts("D2in_Con_tmax_PDI_Connection")
            D39in_Con_Last_PDI_Version = SimCore.GetInPorts("D39in_Con_Last_PDI_Version")
            D3in_Con_PDI_Version = SimCore.GetInPorts("D3in_Con_PDI_Version")
            D4in_Con_Checksum_Data = SimCore.GetInPorts("D4in_Con_Checksum_Data")
            d50out_PDI_Connection_State = SimCore.GetOutPorts("d50out_PDI_Connection_State")
            d60out_PDI_Close_Reason = SimCore.GetOutPorts("d60out_PDI_Close_Reason")
            P1inout = SimCore.GetInOutPorts("P1inout")
            ' Six signal ids are registered on the two-way P1inout port; they are kept exactly as
            ' written.
            P1inout.AddAllowedInputSignal("98271aba-44ee-4a93-bb41-b93b4051d9ea")
            P1inout.AddAllowedInputSignal("43d2568f-f9e5-4e3f-b652-23542d4d1205")
            P1inout.AddAllowedInputSignal("75d93039-5486-4c1e-9d35-9a6158c91822")
            P1inout.AddAllowedInputSignal("af0ad5d1-8890-45db-8b0d-e0d28adf54ba")
            P1inout.AddAllowedInputSignal("b83e8378-4f8a-4dbd-acd7-1ea862a10b1e")
            P1inout.AddAllowedInputSignal("59f44418-b2ea-4434-a5dc-da0f853a262b")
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

        End If
        Return SimCore

    End Function
    Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
        Dim D As New SMSupport.Duration
        ' A new Duration is created on every advance and passed to SMQueueStep together with the
        ' target time Tm.
        SMQueueStep(Tm, D)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Runs on the core's start event and passes False to SMGInitialize.
        SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
    Dim LastScanTime As TimeSpan
    ''' <summary>
    ''' Appears in the designer under the SySim category; its default value names this type and its
    ''' base.
    ''' </summary>
    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String = "S_SCI_Gen:S_SCI_EfeS_Prim"
End Class

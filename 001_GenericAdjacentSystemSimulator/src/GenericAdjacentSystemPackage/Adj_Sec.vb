' Connects the Adj_Sec graphical control to the simulation framework through a device core that
' owns the control's named ports and wires them to other cores. The control creates its core
' lazily in GetSimCore. That method also pushes the core into any SimCore property found up the
' inheritance chain, and it copies each port, looked up by name, into the port members the control
' inherits from S_SCI_Adj_Sec. The core's Bind override first clears old links, then connects each
' output and in/out port to every core registered under a matching name. Once the core exists, its
' OnAdvanceTo, OnSimulationStart and OnSimulationEnd events drive the control's inherited step,
' initialize and terminate routines, so GetSimCore must run before any of them can fire.
Option Explicit On

Namespace GenericAdjacentSystemPackage

#Region "OSimControlCore Declaration"


    ''' <summary>
    '''         <para>This Class is needed by the Software system to acces the Simulation infrastructure in order to assemble the compound after study object and to bind it to its surrounding. This is part of the Core System.</para>
    ''' </summary>
    Public Class Adj_Sec_S_SCI_Adj_Sec_In_GenericAdjacentSystem
        Inherits SySimFWK.OSimDeviceCore

        ''' <summary>
        ''' overriden OSimDeviceCore Bind is called to bind it to its surrounding
        ''' </summary>
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            ' DestCore is reused as the loop variable of every binding loop below; the Nothing
            ' start value is overwritten by the first match.
            Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
            ' Unbinding first drops links left from an earlier Bind, so each call starts from no
            ' links before rebuilding the wiring.
            MyBase.UnBind()

            ' Each loop binds to every core registered under the given name; if none matches, the
            ' body never runs and nothing is bound for that port. The second argument names this
            ' core's port and the third the port on DestCore, so D50out_PDI_Connection_State here
            ' feeds the inp port of each matching core.
            For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.SCI_Sec_D50X")
                MyBase.BindPort(DestCore, "D50out_PDI_Connection_State", "inp", ErrList)
            Next
            For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Sec_d60_PDI_Close_Reason")
                MyBase.BindPort(DestCore, "d60_PDI_Close_Reason", "inp", ErrList)
            Next
            ' BindIOPort links the two-way P1inout port to the port of the same name on each core
            ' named GenericAdjacentSystem.Adj_Prim; on this side P1inout has the conjugation check
            ' enabled and is set non-conjugated.
            For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Prim")
                MyBase.BindIOPort(DestCore, "P1inout", "P1inout", ErrList)
            Next
            ' p2inout pairs with Help1's p2inout, and Help1's own Bind links the same pair from
            ' its side; this end is set conjugated and Help1's end non-conjugated.
            For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Help1")
                MyBase.BindIOPort(DestCore, "p2inout", "p2inout", ErrList)
            Next

            ' The pulsed outputs T11out, T17out and T27out each drive an inp port on a core found
            ' by name; none of this core's input ports is bound in this method.
            For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.T11out_PDI_Connection_Established")
                MyBase.BindPort(DestCore, "T11out_PDI_Connection_Established", "inp", ErrList)
            Next

            For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.T17out_PDI_Connection_Closed")
                MyBase.BindPort(DestCore, "T17out_PDI_Connection_Closed", "inp", ErrList)
            Next

            ' The core looked up here is named SCI_Sec_T27X rather than after the port, so if
            ' either string drifts out of step, no core is found and T27out_Check_Prim_Status
            ' stays unbound.
            For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.SCI_Sec_T27X")
                MyBase.BindPort(DestCore, "T27out_Check_Prim_Status", "inp", ErrList)
            Next
        End Sub


        ''' <summary>
        ''' Builds the core for control D under the simulation name N; the base constructor takes
        ''' the same two values in the opposite order, control first.
        ''' </summary>
        Public Sub New(N As String, D As S_SCI_Adj_Sec)
            MyBase.New(D, N)
            Me.SetStudioId("2e8c1321-ecc1-42b8-b161-05d20cde5a8d")
            ' OBJ is declared As Object, so each SetStudioId call is resolved late at run time,
            ' which needs Option Strict to stay off. The port objects are not kept here;
            ' GetSimCore later finds each one by the name string given to its constructor, so
            ' those strings must match the lookups there and in Bind.
            Dim OBJ As Object
            OBJ = New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, D) : OBJ.SetStudioId("c4ffab38-6f5a-4a20-a221-76e85539639e")
            OBJ = New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, D) : OBJ.SetStudioId("4cc2d7bb-c4b3-414c-b390-c4ca39352bb0")
            OBJ = New OutputPort_D50out_PDI_Connection_State("D50out_PDI_Connection_State", Me, D) : OBJ.SetStudioId("79844682-b2ee-455e-b99a-3a3e5f44b512")
            OBJ = New OutputPort_d60_PDI_Close_Reason("d60_PDI_Close_Reason", Me, D) : OBJ.SetStudioId("9e4d5813-6dc8-4e2d-aef7-684420726bed")
            ' P1inout carries PDI_GEN_ADJ values and p2inout carries SCI_AdjS_Sec_Specific values,
            ' both in two directions.
            OBJ = New InputOutputPort_P1inout("P1inout", Me, D) : OBJ.SetStudioId("0f6e2944-bf98-4080-9a8c-6b12e2f5317c")
            OBJ = New InputOutputPort_p2inout("p2inout", Me, D) : OBJ.SetStudioId("aa3c0b69-bc83-4e19-ad6a-0b4c403b889f")
            ' The T-numbered ports use the EULYNX_Profile pulsed types, PulsedIn for inputs and
            ' PulsedOut for outputs, while the D- and d-numbered ports carry strings.
            OBJ = New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, D) : OBJ.SetStudioId("a2d53ce7-19b3-4544-8b16-8ec678c3d858")
            OBJ = New OutputPort_T11out_PDI_Connection_Established("T11out_PDI_Connection_Established", Me, D) : OBJ.SetStudioId("50b267a9-0c0f-4ed2-9091-5d9f93a9e046")
            OBJ = New OutputPort_T17out_PDI_Connection_Closed("T17out_PDI_Connection_Closed", Me, D) : OBJ.SetStudioId("245aa935-9b9a-40e6-8c29-b7056dbb0c8b")
            OBJ = New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, D) : OBJ.SetStudioId("06fea199-d53d-4fb1-9160-48493cf4cf38")
            OBJ = New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, D) : OBJ.SetStudioId("e093e3a9-23e9-4294-b14c-908d6c29d449")
            OBJ = New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, D) : OBJ.SetStudioId("06b25d42-65f7-46c2-9e16-bdae12c7c02d")
            OBJ = New InputPort_T25in_Prim_Status_Report_Complete("T25in_Prim_Status_Report_Complete", Me, D) : OBJ.SetStudioId("f8073d1e-24fc-49fb-9496-1380b4b6110e")
            OBJ = New OutputPort_T27out_Check_Prim_Status("T27out_Check_Prim_Status", Me, D) : OBJ.SetStudioId("ec19842b-51c2-4138-9a9e-9bc7e0dce44d")
            OBJ = New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, D) : OBJ.SetStudioId("dc537aed-5cc9-4232-aefe-238f524762bc")
        End Sub

        ''' <summary>
        ''' Each nested port class only fixes the value type and forwards its name, core and owner
        ''' to the framework base class.
        ''' </summary>
        Public Class InputPort_D3in_Con_PDI_Version
            Inherits SySimFWK.OInputPort(Of String)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_D4in_Con_Checksum_Data
            Inherits SySimFWK.OInputPort(Of String)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_D50out_PDI_Connection_State
            Inherits SySimFWK.OOutputPort(Of String)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_d60_PDI_Close_Reason
            Inherits SySimFWK.OOutputPort(Of String)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputOutputPort_P1inout
            Inherits SySimFWK.OInputOutputPort(Of PDI_GEN_ADJ)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
    MyBase.New(N, Core, PortOwner)
    ' Enables the framework's conjugation check for P1inout and marks this end as non-conjugated.
    Me.SetNeedsConjugatedCheck(true)
    Me.SetConjugated(False)
            End Sub
        End Class
        Public Class InputOutputPort_p2inout
            Inherits SySimFWK.OInputOutputPort(Of SCI_AdjS_Sec_Specific)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
    MyBase.New(N, Core, PortOwner)
    Me.SetNeedsConjugatedCheck(true)
    ' p2inout is the conjugated end, the opposite setting from the matching p2inout port on Help1.
    Me.SetConjugated(True)
            End Sub
        End Class

        Public Class InputPort_T10in_SCP_Connection_Terminated
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_T11out_PDI_Connection_Established
            Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_T17out_PDI_Connection_Closed
            Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T20in_Protocol_Error
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T21in_Formal_Telegram_Error
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T22in_Content_Telegram_Error
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T25in_Prim_Status_Report_Complete
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_T27out_Check_Prim_Status
            Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T5in_SCP_Connection_Established
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Adj_Sec)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class
#End Region

#Region "OSimControl Definition"


    ''' <summary>
    '''         <para>This Class represents the auto-layted graphical proeprties as well as the real simulated control with its ongoing simulation functionality. This is part of the Core System.</para>
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class Adj_Sec
        Inherits S_SCI_Adj_Sec
        Implements SySimFWK.OISimDevice

        Public Sub New()
            MyBase.New

            ' The default tooltip gives the control name and its base type in the form name:type;
            ' the SySimTooltip property can replace it.
            _SySimTooltip = "Adj_Sec:S_SCI_Adj_Sec"
        End Sub

        ''' <summary>
        ''' Declared WithEvents so the Handles clauses below attach to whichever core is assigned;
        ''' until GetSimCore sets it, no simulation event reaches this control.
        ''' </summary>
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

        Private _SySimTooltip As String

        Private LastScanTime As TimeSpan

        <System.ComponentModel.CategoryAttribute("SySim"), System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property
        ''' <summary>
        '''         <para>This Function translates this graphical control into its runnig Type GenericAdjacentSystemPackage.Adj_Sec_S_SCI_Adj_Sec_In_GenericAdjacentSystem, which is the real work horse.</para>
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            ' The core is built once per control and then reused, so later calls return the same
            ' instance with its ports already looked up.
            If (SimCore Is Nothing) Then
                ' GenericAdjacentSystem.Adj_Sec is the name other cores pass to
                ' GetAllSimCoreNamed, as Help1's Bind does, so changing it leaves those cores with
                ' nothing to bind to.
                SimCore = New Adj_Sec_S_SCI_Adj_Sec_In_GenericAdjacentSystem("GenericAdjacentSystem.Adj_Sec", Me)

                ' The walk starts at the base type and climbs until BaseType is Nothing. Any
                ' ancestor that exposes a property named SimCore, matched case-insensitively and
                ' at any visibility, is given the same core so that base-class code sees it too.
                Dim CurrentType As Type = Me.GetType.BaseType
                While (CurrentType IsNot Nothing)
                    Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.IgnoreCase)
                    If (SimCoreProperty IsNot Nothing) Then
                        SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    End If
                    CurrentType = CurrentType.BaseType
                End While
                ' Each port is fetched by its constructor name and stored in the matching member
                ' inherited from S_SCI_Adj_Sec, so those members refer to the core's own port
                ' objects.
                Me.D3in_Con_PDI_Version = SimCore.GetInPorts("D3in_Con_PDI_Version")
                Me.D4in_Con_Checksum_Data = SimCore.GetInPorts("D4in_Con_Checksum_Data")

                Me.D50out_PDI_Connection_State = SimCore.GetOutPorts("D50out_PDI_Connection_State")
                Me.d60_PDI_Close_Reason = SimCore.GetOutPorts("d60_PDI_Close_Reason")

                Me.P1inout = SimCore.GetInOutPorts("P1inout")
    ' Registers the input signal identifiers allowed on P1inout; the ids are opaque strings, four
    ' are added here and one for p2inout below.
    Me.P1inout.AddAllowedInputSignal("ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05")
    Me.P1inout.AddAllowedInputSignal("8a06f369-7e07-4a25-a713-b731c808b2c4")
    Me.P1inout.AddAllowedInputSignal("8d96e6cf-5511-4450-aeb0-86dbede3f6e2")
    Me.P1inout.AddAllowedInputSignal("c465a7a2-8d11-4059-956f-5c6cde24c0e6")
                Me.p2inout = SimCore.GetInOutPorts("p2inout")
    Me.p2inout.AddAllowedInputSignal("339c5222-f08c-4525-a996-565296e4185a")

                Me.T10in_SCP_Connection_Terminated = SimCore.GetInPorts("T10in_SCP_Connection_Terminated")
                Me.T11out_PDI_Connection_Established = SimCore.GetOutPorts("T11out_PDI_Connection_Established")

                Me.T17out_PDI_Connection_Closed = SimCore.GetOutPorts("T17out_PDI_Connection_Closed")

                Me.T20in_Protocol_Error = SimCore.GetInPorts("T20in_Protocol_Error")
                Me.T21in_Formal_Telegram_Error = SimCore.GetInPorts("T21in_Formal_Telegram_Error")
                Me.T22in_Content_Telegram_Error = SimCore.GetInPorts("T22in_Content_Telegram_Error")

                Me.T25in_Prim_Status_Report_Complete = SimCore.GetInPorts("T25in_Prim_Status_Report_Complete")
                Me.T27out_Check_Prim_Status = SimCore.GetOutPorts("T27out_Check_Prim_Status")

                Me.T5in_SCP_Connection_Established = SimCore.GetInPorts("T5in_SCP_Connection_Established")
            End If
            Return SimCore
        End Function


        ''' <summary>
        ''' When the core raises OnAdvanceTo with target time Tm, a fresh Duration is created and
        ''' passed with Tm to SMQueueStep, inherited from the base class.
        ''' </summary>
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Dim Dur As New SMSupport.Duration
            SMQueueStep(Tm, Dur)
        End Sub


        ''' <summary>
        ''' Simulation start calls the inherited SMGInitialize with False, and simulation end calls
        ''' the inherited SMGTerminate.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub
        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub


    End Class

#End Region


End Namespace

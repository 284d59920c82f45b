Imports SMSupport
Imports System.Windows.Forms
Namespace Simulator_IO.SubS_IO_SRPackage


#Region "Control Class Declarations"

''' <summary>
''' ToolboxItem(True) lets the designer offer this control in the toolbox so it can be placed on a
''' simulator panel.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class S_IO_DT4_2
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFWK.OISimDevice

    ''' <summary>
    ''' SimCore is declared WithEvents, so any Handles clause for its events is attached only once
    ''' GetSimCore assigns this field.
    ''' </summary>
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "Implementation of Abstract Methods and Interfaces from OISimDevice"

    ''' <summary>
    ''' These attributes show the tooltip under a "SySim" category in the designer's property grid.
    ''' </summary>
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property
    ''' <summary>
    ''' The default tooltip is "control name:base control type". The designer can overwrite it.
    ''' </summary>
    Private _SySimTooltip As String = "S_IO_DT4_2:OutputTextBox"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Creates the core on the first call and returns that same instance on every later call, so
    ''' all callers share one core per control.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The core name follows the "SubS_IO_SR.<control>" form, the same form that Bind
            ' passes to GetAllSimCoreNamed when it looks up other cores.
            SimCore = New S_IO_DT4_2_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.S_IO_DT4_2", Me)
            ' Walks from the direct base type up to Object, so a SimCore property declared by any
            ' ancestor receives this same core. The SimCore in this class is a field, and
            ' GetProperty does not match fields.
            With Me.GetType
                Dim BaseTyp As System.Type = .BaseType
                Do Until BaseTyp Is Nothing
                    ' Without DeclaredOnly, an inherited public or protected SimCore is found
                    ' again at each lower level and set more than once, which only repeats the
                    ' same assignment. IgnoreCase also matches other casings of the name.
                    Dim pPr As System.Reflection.PropertyInfo = BaseTyp.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Not pPr Is Nothing Then
                        ' SetValue throws if a matching property has no setter, so any SimCore
                        ' property on a base type must be writable.
                        pPr.SetValue(Me, SimCore, Nothing)
                    End If
                    BaseTyp = BaseTyp.BaseType
                Loop
            End With

            ' The core must expose an input port named "inp" of type OInputPort(Of String). A port
            ' of another type makes this cast throw InvalidCastException.
            inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of String))
        End If
        Return SimCore
    End Function

#End Region ' "Implementation of Abstract Methods and Interfaces from OISimDevice"

End Class

#End Region ' Control Class Declarations


#Region "Control Class Declarations"

#End Region ' Control Class Declarations

#Region "Class S_SCI_D4_InputTextBox_In_SubS_IO_SR"


#Region "SimCore  Class Declaration"

''' <summary>
''' Core with one String output port, "outp". Bind connects that port to every core named
''' "SubS_IO_SR.IO_SCI_GEN_SP".
''' </summary>
Public Class S_SCI_D4_InputTextBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' UnBind runs before the loop, so each Bind starts from this core's unbound state rather than
    ''' adding to earlier links.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim OtherCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()

        '-------------------------------------------------------------------------------
        'This script is generated to support automatic binding of signals for
        'EstoI_SU_Borloch => EstoI_SU_Hargarten
        'EstoI_SU_Borloch => EstoI_SU_Naehren
        'The script runs at run-time immediately after the Bind event(s).
        'Specifically, in order:
        'The Bind event(s) run.
        'This script runs to auto-bind specified outputs to specified inputs.
        'The BindingComplete event(s) run.
        'If you undo the capability parameters for EstoI_SU (e.g., Monitored, etc.), this section will disappear
        'If you want to disable automatic binding of specific signals, you should do so by deleting
        '   the appropriate lines of code from this section.
        For Each OtherCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP")
            ' With no core of that name the loop binds nothing. With several, each one is bound to
            ' the same "outp". Each call receives ErrList.
            BindPort(OtherCore, "outp", "D4in_Con_Checksum_Data", ErrList)
        Next
        '-------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' D must actually be an S_SCI_D4, because the port constructor below casts it. Any other
    ''' InputTextBox makes that cast throw InvalidCastException.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)
        ' The base constructor takes the device first and the name second, the reverse of this
        ' constructor's parameter order.
        MyBase.New(D, N)

        SetStudioId("84bfc3ad-629e-4769-99ff-ae859ed3daf9")


        ' The port is not kept in a field. The owning control retrieves it again by the name
        ' "outp", so this name and the one it asks for must match.
        Dim newP As Object = New OutputPort_outp("outp", Me, CType(D, S_SCI_D4))
        ' newP is typed Object, so SetStudioId is resolved by late binding at run time, and a
        ' misspelt member only fails when this line runs.
        Call newP.SetStudioId("f6fb3df9-9a09-4e2c-82d9-c4b25a5cb5ab")
    End Sub


#End Region

#Region "Input Ports Classes"

#End Region ' Input Ports Classes

#Region "Output Ports Classes"
    ''' <summary>
    ''' The type argument String must match the OOutputPort type that the owning control casts to.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S_SCI_D4)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class

#End Region ' Output Ports Classes

End Class

#End Region

#Region "Control Class Declarations"

''' <summary>
''' Pulse indicator that reads PulsedIn values from its "inp" port and steps its state machine from
''' the core's events.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class S_IO_T1
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "Implementation of Abstract Methods and Interfaces from OISimDevice"

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property
    Private _SySimTooltip As String = "S_IO_T1:PulseIndicator"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Same lazy creation and base-type propagation as the other controls. The event handlers below
    ''' only start receiving events after this method has assigned SimCore.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_IO_T1_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.S_IO_T1", Me)
            With Me.GetType
                Dim BaseTyp As System.Type = .BaseType
                Do Until BaseTyp Is Nothing
                    Dim pPr As System.Reflection.PropertyInfo = BaseTyp.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Not pPr Is Nothing Then
                        pPr.SetValue(Me, SimCore, Nothing)
                    End If
                    BaseTyp = BaseTyp.BaseType
                Loop
            End With

            ' The core's "inp" port must be an OInputPort(Of PulsedIn), which InputPort_inp in the
            ' core guarantees.
            inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Steps the state machine once per time the core advances to. Tm is converted to Time with
    ''' CType, and a fresh Duration is passed on each call.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim CurrentDur As New Duration
        Call SMQueueStep(CType(Tm, Time), CurrentDur)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart ''' <em>When the simulation is reset to start, this event is called.  This would be the appropriate time to initialize the state machine.</em>
        ' Called on every start event, unlike the core itself, which GetSimCore creates only once
        ' per control.
        Call SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        ' SMGTerminate pairs with SMGInitialize above. Both depend on SimCore having been assigned
        ' before the simulation starts.
        Call SMGTerminate()
    End Sub

#End Region ' "Implementation of Abstract Methods and Interfaces from OISimDevice"

End Class

#End Region ' Control Class Declarations

#Region "Class S_IO_T1_PulseIndicator_In_SubS_IO_SR"

Public Class S_IO_T1_PulseIndicator_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Only UnBind runs here. The lines that follow are all comments, so this method makes no
    ''' bindings for this core.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim OtherCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        '-------------------------------------------------------------------------------
        'This script is generated to support automatic binding of signals for
        'EstoI_SU_Borloch => EstoI_SU_Hargarten
        'EstoI_SU_Borloch => EstoI_SU_Naehren
        'The script runs at run-time immediately after the Bind event(s).
        'Specifically, in order:
        'The Bind event(s) run.
        'This script runs to auto-bind specified outputs to specified inputs.
        'The BindingComplete event(s) run.
        'If you undo the capability parameters for EstoI_SU (e.g., Monitored, etc.), this section will disappear
        'If you want to disable automatic binding of specific signals, you should do so by deleting
        '   the appropriate lines of code from this section.
        'Co;Port;Actor;ActorIns=EstoI_SU_Borloch,V_SCI_VIO,Inout,inoutCANInitializingMode,V_SCI_VIO,Inout,inoutCANInitializingMode;Ports
        'Co;Port;Actor;ActorIns=EstoI_SU_Borloch,V_SCI_VIO,Inout,inoutCANInitializingMode,V_SCI_VIO,Inout,inoutCANInitializingMode;PortOp=V_SCI_VIO.inoutCANInitializingMode~EstoI_SU_Borloch.I_S_IO_T1,inpPulseIndication;END
        '-------------------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' D must be an S_IO_T1, because the port constructor below casts it.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)

        SetStudioId("1ec28a28-01e8-4414-8914-061d8b86a23c")


        ' The core finds this port again by the name "inp" when S_IO_T1.GetSimCore asks for it.
        Dim newP As Object = New InputPort_inp("inp", Me, CType(D, S_IO_T1))
        Call newP.SetStudioId("6d93071c-2c37-4837-910d-c7cd11f53efd")

    End Sub

#Region "Input Ports Classes"
    ''' <summary>
    ''' The PulsedIn type argument must match the cast in S_IO_T1.GetSimCore.
    ''' </summary>
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S_IO_T1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
#End Region ' Input Ports Classes

#Region "Output Ports Classes"
#End Region ' Output Ports Classes

End Class

#End Region

#Region "Control Class Declarations"

<System.ComponentModel.ToolboxItem(True)>
Public Class S_IO_T2
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "Implementation of Abstract Methods and Interfaces from OISimDevice"

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property
    Private _SySimTooltip As String = "S_IO_T2:PulseIndicator"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_IO_T2_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.S_IO_T2", Me)
            With Me.GetType
                Dim BaseTyp As System.Type = .BaseType
                Do Until BaseTyp Is Nothing
                    Dim pPr As System.Reflection.PropertyInfo = BaseTyp.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Not pPr Is Nothing Then
                        pPr.SetValue(Me, SimCore, Nothing)
                    End If
                    BaseTyp = BaseTyp.BaseType
                Loop
            End With

            ' The core's "inp" port must be an OInputPort(Of PulsedIn).
            ' S_IO_T2_PulseIndicator_In_SubS_IO_SR creates it.
            inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
        End If
        Return SimCore
    End Function


    ''' <summary>
    ''' Converts the advance time to Time and steps the state machine, passing a new Duration each
    ''' time.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim CurrentDur As New Duration
        Call SMQueueStep(CType(Tm, Time), CurrentDur)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart ''' <em>When the simulation is reset to start, this event is called.  This would be the appropriate time to initialize the state machine.</em>
        Call SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        Call SMGTerminate()
    End Sub
#End Region ' "Implementation of Abstract Methods and Interfaces from OISimDevice"

End Class

#End Region ' Control Class Declarations

#Region "Class S_IO_T2_PulseIndicator_In_SubS_IO_SR"

Public Class S_IO_T2_PulseIndicator_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Only UnBind runs. The commented lines below bind nothing.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim OtherCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        '-------------------------------------------------------------------------------
        'This script is generated to support automatic binding of signals for
        'EstoI_SU_Borloch => EstoI_SU_Hargarten
        'EstoI_SU_Borloch => EstoI_SU_Naehren
        'The script runs at run-time immediately after the Bind event(s).
        'Specifically, in order:
        'The Bind event(s) run.
        'This script runs to auto-bind specified outputs to specified inputs.
        'The BindingComplete event(s) run.
        'If you undo the capability parameters for EstoI_SU (e.g., Monitored, etc.), this section will disappear
        'If you want to disable automatic binding of specific signals, you should do so by deleting
        '   the appropriate lines of code from this section.
        'Co;Port;Actor;ActorIns=EstoI_SU_Borloch,V_SCI_VIO,Inout,inoutCANInitializingMode,V_SCI_VIO,Inout,inoutCANInitializingMode;Ports
        'Co;Port;Actor;ActorIns=EstoI_SU_Borloch,V_SCI_VIO,Inout,inoutCANInitializingMode,V_SCI_VIO,Inout,inoutCANInitializingMode;PortOp=V_SCI_VIO.inoutCANInitializingMode~EstoI_SU_Borloch.I_S_IO_T1,inpPulseIndication;END
        '-------------------------------------------------------------------------------
    End Sub
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)

        SetStudioId("d3dc5266-2362-4af4-986f-9518c3f77eef")


        ' D must be an S_IO_T2. The name "inp" must match the lookup in S_IO_T2.GetSimCore.
        Dim newP As Object = New InputPort_inp("inp", Me, CType(D, S_IO_T2))
        Call newP.SetStudioId("86459e1f-e2ec-4162-ba9b-bf2b35c3b710")

    End Sub

#Region "Input Ports Classes"
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S_IO_T2)

            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
#End Region ' Input Ports Classes

#Region "Output Ports Classes"
#End Region ' Output Ports Classes

End Class

#End Region

#Region "Control Class Declarations"

<System.ComponentModel.ToolboxItem(True)>
Public Class S_IO_T4
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "Implementation of Abstract Methods and Interfaces from OISimDevice"

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property
    Private _SySimTooltip As String = "S_IO_T4:PulseIndicator"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_IO_T4_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.S_IO_T4", Me)
            With Me.GetType
                Dim BaseTyp As System.Type = .BaseType
                Do Until BaseTyp Is Nothing
                    Dim pPr As System.Reflection.PropertyInfo = BaseTyp.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Not pPr Is Nothing Then
                        pPr.SetValue(Me, SimCore, Nothing)
                    End If
                    BaseTyp = BaseTyp.BaseType
                Loop
            End With

            ' The core's "inp" port must be an OInputPort(Of PulsedIn).
            ' S_IO_T4_PulseIndicator_In_SubS_IO_SR creates it.
            inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
        End If
        Return SimCore
    End Function


    ''' <summary>
    ''' Same stepping as the other pulse indicators. The Time conversion and the new Duration happen
    ''' on every advance.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim CurrentDur As New Duration
        Call SMQueueStep(CType(Tm, Time), CurrentDur)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart ''' <em>When the simulation is reset to start, this event is called.  This would be the appropriate time to initialize the state machine.</em>
        Call SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        Call SMGTerminate()
    End Sub
#End Region ' "Implementation of Abstract Methods and Interfaces from OISimDevice"

End Class

#End Region ' Control Class Declarations

#Region "Class S_IO_T4_PulseIndicator_In_SubS_IO_SR"

Public Class S_IO_T4_PulseIndicator_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Only UnBind runs. The commented lines below bind nothing.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim OtherCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        '-------------------------------------------------------------------------------
        'This script is generated to support automatic binding of signals for
        'EstoI_SU_Borloch => EstoI_SU_Hargarten
        'EstoI_SU_Borloch => EstoI_SU_Naehren
        'The script runs at run-time immediately after the Bind event(s).
        'Specifically, in order:
        'The Bind event(s) run.
        'This script runs to auto-bind specified outputs to specified inputs.
        'The BindingComplete event(s) run.
        'If you undo the capability parameters for EstoI_SU (e.g., Monitored, etc.), this section will disappear
        'If you want to disable automatic binding of specific signals, you should do so by deleting
        '   the appropriate lines of code from this section.
        'Co;Port;Actor;ActorIns=EstoI_SU_Borloch,V_SCI_VIO,Inout,inoutCANInitializingMode,V_SCI_VIO,Inout,inoutCANInitializingMode;Ports
        'Co;Port;Actor;ActorIns=EstoI_SU_Borloch,V_SCI_VIO,Inout,inoutCANInitializingMode,V_SCI_VIO,Inout,inoutCANInitializingMode;PortOp=V_SCI_VIO.inoutCANInitializingMode~EstoI_SU_Borloch.I_S_IO_T1,inpPulseIndication;END
        '-------------------------------------------------------------------------------
    End Sub
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)

        SetStudioId("14dd02b2-286b-4cdc-8824-9426905258e5")


        ' D must be an S_IO_T4. The name "inp" must match the lookup in S_IO_T4.GetSimCore.
        Dim newP As Object = New InputPort_inp("inp", Me, CType(D, S_IO_T4))
        Call newP.SetStudioId("8f6668a1-654b-4272-b124-604b0315f8b8")

    End Sub

#Region "Input Ports Classes"
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S_IO_T4)

            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
#End Region ' Input Ports Classes

#Region "Output Ports Classes"
#End Region ' Output Ports Classes

End Class

#End Region


#Region "Control Class Declarations"

''' <summary>
''' Text box whose value leaves through a String output port, "outp", instead of an input port.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class S_SCI_D3
    Inherits EULYNX_Profile.Controls.InputTextBox.InputTextBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "Implementation of Abstract Methods and Interfaces from OISimDevice"

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private _SySimTooltip As String = "S_SCI_D3:InputTextBox"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_SCI_D3_InputTextBox_In_SubS_IO_SR("SubS_IO_SR.S_SCI_D3", Me)
            With Me.GetType
                Dim BaseTyp As System.Type = .BaseType
                Do Until BaseTyp Is Nothing
                    Dim pPr As System.Reflection.PropertyInfo = BaseTyp.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Not pPr Is Nothing Then
                        pPr.SetValue(Me, SimCore, Nothing)
                    End If
                    BaseTyp = BaseTyp.BaseType
                Loop
            End With

            ' The cast requires the core's "outp" port to be an OOutputPort(Of String), as
            ' OutputPort_outp in S_SCI_D3_InputTextBox_In_SubS_IO_SR is.
            outp = CType(SimCore.GetOutPorts("outp"), SySimFWK.OOutputPort(Of String))
        End If
        Return SimCore
    End Function

#End Region ' "Implementation of Abstract Methods and Interfaces from OISimDevice"

End Class

#End Region ' Control Class Declarations

#Region "Class S_SCI_D3_InputTextBox_In_SubS_IO_SR"


#Region "SimCore  Class Declaration"

Public Class S_SCI_D3_InputTextBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim OtherCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()

        '-------------------------------------------------------------------------------
        'This script is generated to support automatic binding of signals for
        'EstoI_SU_Borloch => EstoI_SU_Hargarten
        'EstoI_SU_Borloch => EstoI_SU_Naehren
        'The script runs at run-time immediately after the Bind event(s).
        'Specifically, in order:
        'The Bind event(s) run.
        'This script runs to auto-bind specified outputs to specified inputs.
        'The BindingComplete event(s) run.
        'If you undo the capability parameters for EstoI_SU (e.g., Monitored, etc.), this section will disappear
        'If you want to disable automatic binding of specific signals, you should do so by deleting
        '   the appropriate lines of code from this section.
        For Each OtherCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP")
            ' Binds "outp" to "D3in_Con_PDI_Version" on every core named
            ' "SubS_IO_SR.IO_SCI_GEN_SP". With none present, nothing is bound.
            BindPort(OtherCore, "outp", "D3in_Con_PDI_Version", ErrList)
        Next
        '-------------------------------------------------------------------------------
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)
        MyBase.New(D, N)

        SetStudioId("d26bf1c2-88d2-4663-b136-4092c7b1ddb8")


        ' D must be an S_SCI_D3 or the cast throws. "outp" must match the lookup in
        ' S_SCI_D3.GetSimCore.
        Dim newP As Object = New OutputPort_outp("outp", Me, CType(D, S_SCI_D3))
        Call newP.SetStudioId("32d4f066-f314-468b-bfc2-1fef35dc9670")
    End Sub

#End Region

#Region "Input Ports Classes"

#End Region ' Input Ports Classes

#Region "Output Ports Classes"
    ''' <summary>
    ''' String here must match the OOutputPort(Of String) cast in S_SCI_D3.GetSimCore.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S_SCI_D3)

            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

#End Region ' Output Ports Classes

End Class

#End Region

#Region "Control Class Declarations"

''' <summary>
''' Switch control whose Boolean state is sent through its "outp" port.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class S_SCI_D39_New
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "Implementation of Abstract Methods and Interfaces from OISimDevice"

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private _SySimTooltip As String = "S_SCI_D39_New:BoolSlider"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_SCI_D39_New_BoolSlider_In_SubS_IO_SR("SubS_IO_SR.S_SCI_D39_New", Me)
            With Me.GetType
                Dim BaseTyp As System.Type = .BaseType
                Do Until BaseTyp Is Nothing
                    Dim pPr As System.Reflection.PropertyInfo = BaseTyp.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Not pPr Is Nothing Then
                        pPr.SetValue(Me, SimCore, Nothing)
                    End If
                    BaseTyp = BaseTyp.BaseType
                Loop
            End With

            ' The port must be an OOutputPort(Of Boolean). A port with a different type argument
            ' makes this cast throw.
            outp = CType(SimCore.GetOutPorts("outp"), SySimFWK.OOutputPort(Of Boolean))
        End If
        Return SimCore
    End Function

#End Region ' "Implementation of Abstract Methods and Interfaces from OISimDevice"

End Class

#End Region ' Control Class Declarations

#Region "Class S_SCI_D39_New_BoolSlider_In_SubS_IO_SR"


#Region "SimCore  Class Declaration"

Public Class S_SCI_D39_New_BoolSlider_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim OtherCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()

        '-------------------------------------------------------------------------------
        'This script is generated to support automatic binding of signals for
        'EstoI_SU_Borloch => EstoI_SU_Hargarten
        'EstoI_SU_Borloch => EstoI_SU_Naehren
        'The script runs at run-time immediately after the Bind event(s).
        'Specifically, in order:
        'The Bind event(s) run.
        'This script runs to auto-bind specified outputs to specified inputs.
        'The BindingComplete event(s) run.
        'If you undo the capability parameters for EstoI_SU (e.g., Monitored, etc.), this section will disappear
        'If you want to disable automatic binding of specific signals, you should do so by deleting
        '   the appropriate lines of code from this section.
        For Each OtherCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP")
            ' Binds "outp" to "D39in_Con_Last_PDI_Version" on every core named
            ' "SubS_IO_SR.IO_SCI_GEN_SP".
            BindPort(OtherCore, "outp", "D39in_Con_Last_PDI_Version", ErrList)
        Next
        '-------------------------------------------------------------------------------
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)

        SetStudioId("6dfe2a5b-421c-428d-999b-22c23ed3c9bf")


        ' D must be an S_SCI_D39_New for this cast to succeed.
        Dim newP As Object = New OutputPort_outp("outp", Me, CType(D, S_SCI_D39_New))
        Call newP.SetStudioId("abb42a3b-b177-497f-a710-58216fc36bed")

    End Sub

#End Region

#Region "Input Ports Classes"

#End Region ' Input Ports Classes

#Region "Output Ports Classes"
    ''' <summary>
    ''' Boolean here must match the cast in S_SCI_D39_New.GetSimCore.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S_SCI_D39_New)

            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

#End Region ' Output Ports Classes

End Class

#End Region


#Region "Control Class Declarations"

''' <summary>
''' Integer box whose value is sent through an Integer output port, "outp".
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class S_SCI_D2
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "Implementation of Abstract Methods and Interfaces from OISimDevice"

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property
    Private _SySimTooltip As String = "S_SCI_D2:InputIntegerBox"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_SCI_D2_InputIntegerBox_In_SubS_IO_SR("SubS_IO_SR.S_SCI_D2", Me)
            With Me.GetType
                Dim BaseTyp As System.Type = .BaseType
                Do Until BaseTyp Is Nothing
                    Dim pPr As System.Reflection.PropertyInfo = BaseTyp.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Not pPr Is Nothing Then
                        pPr.SetValue(Me, SimCore, Nothing)
                    End If
                    BaseTyp = BaseTyp.BaseType
                Loop
            End With

            ' The port must be an OOutputPort(Of Integer). A port with another type argument makes
            ' this cast throw.
            outp = CType(SimCore.GetOutPorts("outp"), SySimFWK.OOutputPort(Of Integer))
        End If
        Return SimCore
    End Function

#End Region ' "Implementation of Abstract Methods and Interfaces from OISimDevice"

End Class

#End Region ' Control Class Declarations

#Region "Class S_SCI_D2_InputIntegerBox_In_SubS_IO_SR"


#Region "SimCore  Class Declaration"

Public Class S_SCI_D2_InputIntegerBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim OtherCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()

        '-------------------------------------------------------------------------------
        'This script is generated to support automatic binding of signals for
        'EstoI_SU_Borloch => EstoI_SU_Hargarten
        'EstoI_SU_Borloch => EstoI_SU_Naehren
        'The script runs at run-time immediately after the Bind event(s).
        'Specifically, in order:
        'The Bind event(s) run.
        'This script runs to auto-bind specified outputs to specified inputs.
        'The BindingComplete event(s) run.
        'If you undo the capability parameters for EstoI_SU (e.g., Monitored, etc.), this section will disappear
        'If you want to disable automatic binding of specific signals, you should do so by deleting
        '   the appropriate lines of code from this section.
        For Each OtherCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP")
            ' Binds "outp" to "D2in_Con_tmax_PDI_Connection" on every core named
            ' "SubS_IO_SR.IO_SCI_GEN_SP". With no such core the loop does nothing.
            BindPort(OtherCore, "outp", "D2in_Con_tmax_PDI_Connection", ErrList)
        Next
        '-------------------------------------------------------------------------------
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)

        SetStudioId("2210a548-64cc-4c44-9e10-030bda4eddfd")

        ' D must be an S_SCI_D2. The port name "outp" must match the lookup in
        ' S_SCI_D2.GetSimCore.
        Dim newP As Object = New OutputPort_outp("outp", Me, CType(D, S_SCI_D2))
        Call newP.SetStudioId("084bdaf9-3961-4194-a062-fcbe04d8ab53")
    End Sub

#End Region

#Region "Input Ports Classes"

#End Region ' Input Ports Classes

#Region "Output Ports Classes"
    ''' <summary>
    ''' Integer here must match the cast in S_SCI_D2.GetSimCore.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S_SCI_D2)

            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class

#End Region ' Output Ports Classes

End Class

#End Region

End Namespace

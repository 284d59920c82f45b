' Declares eight toolbox controls that connect EULYNX profile display widgets to the SySim
' simulation framework. Seven are text outputs fed by String ports and one is a pulse indicator
' fed by a PulsedIn port. Each control builds its simulation core lazily on the first GetSimCore
' call, names it under the SubS_IO_SR prefix and passes itself as owner. Reflection then pushes
' that same core into any SimCore property on the base types, so the inherited widget code and the
' subclass share one core. Only after that is the inherited inp member bound to the core's "inp"
' port; the pulse indicator also forwards the core's advance, start and end events to its
' inherited state machine routines.
Imports System.ComponentModel
Imports SySimFWK

Namespace Simulator_IO.SubS_IO_SRPackage

    ''' <summary>
    ''' Text output control whose core is registered as "SubS_IO_SR.Out_BL1_1_DT300_1" and whose
    ''' input port carries String values.
    ''' </summary>
    <ToolboxItem(True)> _
    Public Class Out_BL1_1_DT300_1
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Implements SySimFWK.OISimDevice

        ''' <summary>
        ''' WithEvents means any Handles clause on SimCore is wired when this field is assigned in
        ''' GetSimCore, not at construction. This class declares no handlers, so here the field only
        ''' holds the core.
        ''' </summary>
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "SySimTooltip"
        ''' <summary>
        ''' The default tooltip joins the class name and the widget kind with a colon. The Category
        ''' attribute lists the property under "SySim" in a designer property grid.
        ''' </summary>
        Private _SySimTooltip As String = "Out_BL1_1_DT300_1:OutputTextBox"
        <Category("SySim"), Description("Control Tooltip")> _
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property
#End Region

#Region "Private Variables"
        Private LastScanTime As TimeSpan
#End Region

        ''' <summary>
        ''' The core is created once per control and reused; every later call returns the cached
        ''' instance without repeating the reflection walk or the port binding.
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' The qualified name passed here must match what the framework uses to look up
                ' this device, and Me becomes the core's owner.
                SimCore = New Out_BL1_1_DT300_1_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.Out_BL1_1_DT300_1", Me)
                Dim ThisType As System.Type = Me.GetType()
                Dim BaseT As System.Type = ThisType.BaseType
                ' The walk starts at the base type and climbs to Object. Because GetProperty is
                ' called without DeclaredOnly, a SimCore property inherited from higher up is
                ' found and set again at each level, which only reassigns the same core. SetValue
                ' throws if a matching property cannot accept an OSimDeviceCore.
                Do While BaseT IsNot Nothing
                    ' IgnoreCase lets a property spelled "simCore" or "SIMCORE" match, and
                    ' NonPublic reaches protected or private ones. GetProperty throws if more than
                    ' one property matches at a level.
                    Dim Prop As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                    BaseT = BaseT.BaseType
                Loop
                ' The binding runs last, after the base types hold the core. If the port is not of
                ' type OInputPort(Of String) the cast throws; if GetInPorts returns Nothing, inp
                ' becomes Nothing.
                inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of String))
            End If
            Return SimCore
        End Function

    End Class

    ''' <summary>
    ''' Second text output of the DT300 pair, registered as "SubS_IO_SR.Out_BL1_1_DT300_2". Its
    ''' setup follows the same order as the first: create the core, propagate it upward, then bind
    ''' the String port.
    ''' </summary>
    <ToolboxItem(True)> _
    Public Class Out_BL1_1_DT300_2
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Implements SySimFWK.OISimDevice

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "SySimTooltip"
        Private _SySimTooltip As String = "Out_BL1_1_DT300_2:OutputTextBox"
        <Category("SySim"), Description("Control Tooltip")> _
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property
#End Region

#Region "Private Variables"
        Private LastScanTime As TimeSpan
#End Region

        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' The name differs from the sibling only in its suffix. Two controls built with
                ' the same name string would be two separate cores under one identity.
                SimCore = New Out_BL1_1_DT300_2_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.Out_BL1_1_DT300_2", Me)
                Dim ThisType As System.Type = Me.GetType()
                Dim BaseT As System.Type = ThisType.BaseType
                Do While BaseT IsNot Nothing
                    Dim Prop As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                    BaseT = BaseT.BaseType
                Loop
                inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of String))
            End If
            Return SimCore
        End Function

    End Class

    ''' <summary>
    ''' Pulse indicator rather than text box. Its port carries EULYNX_Profile.Data_Types.PulsedIn
    ''' values, and it reacts to simulation lifecycle events through the SimCore handlers below.
    ''' </summary>
    <ToolboxItem(True)> _
    Public Class Out_BL1_1_T300
        Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Implements SySimFWK.OISimDevice

        ''' <summary>
        ''' Unlike the text outputs, this WithEvents field matters here: the three Handles methods
        ''' only start receiving events once GetSimCore has assigned the core.
        ''' </summary>
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "SySimTooltip"
        Private _SySimTooltip As String = "Out_BL1_1_T300:PulseIndicator"
        <Category("SySim"), Description("Control Tooltip")> _
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property
#End Region

#Region "Private Variables"
        Private LastScanTime As TimeSpan
#End Region

        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Out_BL1_1_T300_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.Out_BL1_1_T300", Me)
                Dim ThisType As System.Type = Me.GetType()
                Dim BaseT As System.Type = ThisType.BaseType
                Do While BaseT IsNot Nothing
                    Dim Prop As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                    BaseT = BaseT.BaseType
                Loop
                ' The cast target is OInputPort(Of PulsedIn), so the core must expose "inp" with
                ' that element type. A String port here would fail the cast.
                inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
            End If
            Return SimCore
        End Function

        ''' <summary>
        ''' Each time advance event fires, a step is queued for time Tm with a freshly constructed
        ''' Duration. No duration state is kept between calls.
        ''' </summary>
        Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
            SMQueueStep(Tm, New SMSupport.Duration())
        End Sub

        ''' <summary>
        ''' The state machine is initialised with False each time a simulation starts, so a
        ''' restarted run begins again from initialisation.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub

        ''' <summary>
        ''' Termination is tied to the end event. A run that never raises it leaves the state
        ''' machine unterminated.
        ''' </summary>
        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub

    End Class

    ''' <summary>
    ''' Text output registered as "SubS_IO_SR.Out_BL1_DT100_1" with a String port. Note the name has
    ''' no "_1_" segment after BL1, unlike the DT300 pair.
    ''' </summary>
    <ToolboxItem(True)> _
    Public Class Out_BL1_DT100_1
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Implements SySimFWK.OISimDevice

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "SySimTooltip"
        Private _SySimTooltip As String = "Out_BL1_DT100_1:OutputTextBox"
        <Category("SySim"), Description("Control Tooltip")> _
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property
#End Region

#Region "Private Variables"
        Private LastScanTime As TimeSpan
#End Region

        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' The core type is specific to this control. It is paired with the matching name
                ' string and with Me as owner.
                SimCore = New Out_BL1_DT100_1_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.Out_BL1_DT100_1", Me)
                Dim ThisType As System.Type = Me.GetType()
                Dim BaseT As System.Type = ThisType.BaseType
                Do While BaseT IsNot Nothing
                    Dim Prop As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                    BaseT = BaseT.BaseType
                Loop
                inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of String))
            End If
            Return SimCore
        End Function

    End Class

    ''' <summary>
    ''' Second DT100 text output, registered as "SubS_IO_SR.Out_BL1_DT100_2". Its String port is
    ''' bound only after the core has been pushed into the base types.
    ''' </summary>
    <ToolboxItem(True)> _
    Public Class Out_BL1_DT100_2
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Implements SySimFWK.OISimDevice

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "SySimTooltip"
        Private _SySimTooltip As String = "Out_BL1_DT100_2:OutputTextBox"
        <Category("SySim"), Description("Control Tooltip")> _
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property
#End Region

#Region "Private Variables"
        Private LastScanTime As TimeSpan
#End Region

        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Out_BL1_DT100_2_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.Out_BL1_DT100_2", Me)
                Dim ThisType As System.Type = Me.GetType()
                Dim BaseT As System.Type = ThisType.BaseType
                Do While BaseT IsNot Nothing
                    Dim Prop As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                    BaseT = BaseT.BaseType
                Loop
                ' Same cast as in its siblings: a differently typed "inp" port throws here on the
                ' first GetSimCore call.
                inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of String))
            End If
            Return SimCore
        End Function

    End Class

    ''' <summary>
    ''' Text output registered as "SubS_IO_SR.Out_BL1_DT200_1". Its lazy creation and reflection
    ''' propagation match the other text controls.
    ''' </summary>
    <ToolboxItem(True)> _
    Public Class Out_BL1_DT200_1
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Implements SySimFWK.OISimDevice

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "SySimTooltip"
        Private _SySimTooltip As String = "Out_BL1_DT200_1:OutputTextBox"
        <Category("SySim"), Description("Control Tooltip")> _
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property
#End Region

#Region "Private Variables"
        Private LastScanTime As TimeSpan
#End Region

        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' Created only when SimCore is still Nothing. Assigning SimCore elsewhere
                ' beforehand would skip both the propagation and the port binding.
                SimCore = New Out_BL1_DT200_1_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.Out_BL1_DT200_1", Me)
                Dim ThisType As System.Type = Me.GetType()
                Dim BaseT As System.Type = ThisType.BaseType
                Do While BaseT IsNot Nothing
                    Dim Prop As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                    BaseT = BaseT.BaseType
                Loop
                inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of String))
            End If
            Return SimCore
        End Function

    End Class

    ''' <summary>
    ''' Second DT200 text output, registered as "SubS_IO_SR.Out_BL1_DT200_2", with a String input
    ''' port.
    ''' </summary>
    <ToolboxItem(True)> _
    Public Class Out_BL1_DT200_2
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Implements SySimFWK.OISimDevice

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "SySimTooltip"
        Private _SySimTooltip As String = "Out_BL1_DT200_2:OutputTextBox"
        <Category("SySim"), Description("Control Tooltip")> _
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property
#End Region

#Region "Private Variables"
        Private LastScanTime As TimeSpan
#End Region

        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Out_BL1_DT200_2_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.Out_BL1_DT200_2", Me)
                Dim ThisType As System.Type = Me.GetType()
                Dim BaseT As System.Type = ThisType.BaseType
                Do While BaseT IsNot Nothing
                    ' The base type widget receives this same core through any SimCore property it
                    ' declares, at public or non-public visibility.
                    Dim Prop As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                    BaseT = BaseT.BaseType
                Loop
                inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of String))
            End If
            Return SimCore
        End Function

    End Class

    ''' <summary>
    ''' Text output registered as "SubS_IO_SR.Out_BL1_DT400_1". It is the only DT400 control
    ''' declared here and follows the same core, propagation and port order.
    ''' </summary>
    <ToolboxItem(True)> _
    Public Class Out_BL1_DT400_1
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Implements SySimFWK.OISimDevice

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

#Region "SySimTooltip"
        Private _SySimTooltip As String = "Out_BL1_DT400_1:OutputTextBox"
        <Category("SySim"), Description("Control Tooltip")> _
        Public Property SySimTooltip() As String
            Get
                Return _SySimTooltip
            End Get
            Set(ByVal value As String)
                _SySimTooltip = value
            End Set
        End Property
#End Region

#Region "Private Variables"
        Private LastScanTime As TimeSpan
#End Region

        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Out_BL1_DT400_1_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.Out_BL1_DT400_1", Me)
                Dim ThisType As System.Type = Me.GetType()
                Dim BaseT As System.Type = ThisType.BaseType
                Do While BaseT IsNot Nothing
                    Dim Prop As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                    BaseT = BaseT.BaseType
                Loop
                ' The String port is bound last; code on this control that reads inp should run
                ' after GetSimCore.
                inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of String))
            End If
            Return SimCore
        End Function

    End Class

End Namespace

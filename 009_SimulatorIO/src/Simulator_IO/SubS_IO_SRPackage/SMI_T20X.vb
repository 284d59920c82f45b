' Exposes a PulseIndicator control to the simulator as a device with one pulsed input port, inp.
' GetSimCore creates the core on first use, copies it into any base-class property named SimCore
' and assigns inp to a member not declared here. Bind performs no linking. The WithEvents field
' connects the three handlers below once it is set, and they route the core's advance, start and
' end events to SMQueueStep, SMGInitialize and SMGTerminate.
Option Explicit On

Imports NEW_LS_Components
Imports System.ComponentModel
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Controls.PulseIndicator
Imports SySimFWK
Imports SMSupport


Namespace Simulator_IO.SubS_IO_SRPackage
#Region "ISimCore PulseIndicator"
    ''' <summary>
    ''' SMI_T20X PulseIndicator Class
    ''' </summary>
    Public Class SMI_T20X_PulseIndicator_In_SubS_IO_SR
        Inherits OSimDeviceCore

        ''' <summary>
        ''' D is a PulseIndicator, yet the port constructor requires SMI_T20X, so D must be an
        ''' SMI_T20X at run time; GetSimCore supplies Me.
        ''' </summary>
        Sub New(ByVal N As String, D As PulseIndicator)
            MyBase.New(D, N)
            Me.SetStudioId("1716c4ef-a601-439f-bb43-78e2b6426676")

            '_______________________________________________________________________
            'Generated code used to Create Input/Output/InOut Ports
            Dim InP_inp As New InputPort_inp("inp", Me, D)
            ' The name inp is the key GetSimCore uses to retrieve this port, so both sides must
            ' agree.
            InP_inp.SetStudioId("af8e1c33-899b-49b3-afef-5703cc7b287c")
        End Sub
#Region "InPort inp"
        Public Class InputPort_inp
            Inherits OInputPort(Of PulsedIn)
            Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_T20X)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
#End Region
        ''' <summary>
        ''' Only UnBind runs; no port of this core is bound here.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)

            '_______________________________________________________________________
            'Generated code used to Bind Ports internal in EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
            UnBind()
        End Sub

    End Class
#End Region
#Region "ISimHilfsblock"
    ''' <summary>
    ''' SMI_T20X PulseIndicator Interface Class
    ''' </summary>
    <ToolboxItem(True)> _
    Public Class SMI_T20X
        Inherits PulseIndicator
        Implements OISimDevice

        Sub New()
        End Sub

        Private LastScanTime As TimeSpan

        ''' <summary>
        ''' Control Tooltip
        ''' </summary>
        <Category("SySim")> _
        <Description("Control Tooltip")> _
        Public Property SySimTooltip As String = "SMI_T20X:PulseIndicator"

        ''' <summary>
        ''' The Core of the Simulation Device
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' Lazily creates the core under the name SubS_IO_SR.SMI_T20X; later calls return it
        ''' unchanged.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If (SimCore Is Nothing) Then
                SimCore = New SMI_T20X_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.SMI_T20X", Me)
                Dim TP As Type = Me.GetType
                ' From the immediate base type up to Object, any instance property named SimCore,
                ' ignoring case, is set to the new core.
                Do Until TP.BaseType Is Nothing
                    Dim PInfo As System.Reflection.PropertyInfo = TP.BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or _
                                System.Reflection.BindingFlags.Public Or _
                                System.Reflection.BindingFlags.Instance Or _
                                System.Reflection.BindingFlags.IgnoreCase)
                    If (PInfo IsNot Nothing) Then PInfo.SetValue(Me, SimCore, Nothing)
                    TP = TP.BaseType
                Loop
                'Generated code used to assign Simulation Objects to BaseClass references
                inp = SimCore.GetInPorts("inp")
            End If
            Return SimCore
        End Function

        ''' <summary>
        ''' Each advance creates a fresh Duration and hands it, with the target time Tm, to
        ''' SMQueueStep.
        ''' </summary>
        Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
            Dim MASupportDuration As New Duration
            SMQueueStep(Tm, MASupportDuration)
        End Sub

        ''' <summary>
        ''' Calls SMGInitialize with False on each start event from the core.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub

        ''' <summary>
        ''' Calls SMGTerminate on the core's end event, pairing with the start handler above.
        ''' </summary>
        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub

    End Class
#End Region
End Namespace

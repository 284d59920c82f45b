' Ties the Out_S_SCI_LC_T8 device to the simulation framework. GetSimCore lazily creates an
' Out_S_SCI_LC_T8_PulseIndicator_In_SubS_LC_SR core, whose constructor creates one PulsedIn input
' port named "inp". It then writes that core into ancestor SimCore properties and picks the port
' up into inp. Since SimCore is WithEvents, assigning it attaches the handlers passing start,
' advance and end events to SMGInitialize, SMQueueStep and SMGTerminate.
Imports Simulator_LC
Imports SMSupport
Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
<System.ComponentModel.ToolboxItem(True)> _
Public Class Out_S_SCI_LC_T8
    Implements OISimDevice

    <System.Diagnostics.DebuggerBrowsableAttribute(System.Diagnostics.DebuggerBrowsableState.Never)> _
    Protected WithEvents SimCore As OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "Out_S_SCI_LC_T8:PulseIndicator"

    Private LastScanTime As TimeSpan

    ' ******** SimCore Management ********

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The core is created and wired only on the first call. Later calls just return it.
        If SimCore Is Nothing Then
            SimCore = New Out_S_SCI_LC_T8_PulseIndicator_In_SubS_LC_SR("SubS_LC_SR.Out_S_SCI_LC_T8", Me)
            '---- Gestione delle proprietà 'Core' ed 'inp'
            Dim t As System.Type = Me.GetType()
            Dim bt As System.Type = t.BaseType
            ' Starting at the base type, sets each ancestor's SimCore property, where found in any
            ' case, to the new core so all levels share one instance.
            While bt IsNot Nothing
                Dim p As System.Reflection.PropertyInfo = bt.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If Not p Is Nothing Then
                    p.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While
            inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function

    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Me.SMQueueStep(Tm, Nothing)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            Me.SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            Me.SMGTerminate()
    End Sub


End Class

Public Class Out_S_SCI_LC_T8_PulseIndicator_In_SubS_LC_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        MyBase.UnBind()
    End Sub

    ''' <summary>
    ''' D also becomes the Out_S_SCI_LC_T8 port owner, so it must be an Out_S_SCI_LC_T8 at run time.
    ''' "inp" must match the GetInPorts lookup.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        MyBase.SetStudioId("b46b7b61-b51e-46fa-b633-5d026658e159")
        Dim P As Object = New InputPort_inp("inp", Me, D)
        P.SetStudioId("d4ccd602-c571-4dce-89d8-ea63d84a89f7")
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_S_SCI_LC_T8)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace

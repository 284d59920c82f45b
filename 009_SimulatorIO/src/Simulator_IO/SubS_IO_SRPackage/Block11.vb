' Connects the behaviour inherited from S_SCI_IO_Command to the SySim framework through a
' Block11_S_SCI_IO_Command_In_SubS_IO_SR core, which is created the first time the core is
' requested. GetSimCore builds that core, shares it with any SimCore property in the base classes,
' and copies the core's ports into this device's port members. SimCore is declared WithEvents, so
' the start, advance and end handlers below are attached only when GetSimCore assigns it.
Option Strict Off
Option Explicit On

Imports SMSupport
Imports SySimFWK
Imports VBSimLibs
Imports NEW_LS_Components
Imports EULYNX_Profile.Data_Types
Imports System.Timers

Namespace Simulator_IO.SubS_IO_SRPackage
<System.ComponentModel.ToolboxItem(True)> _
Public Class Block11
    Inherits S_SCI_IO_Command
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "Block11:S_SCI_IO_Command"
    Public Sub New()
      MyBase.New()
    End Sub
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Block12's Bind looks this core up by the name "SubS_IO_SR.Block11", so changing the
            ' string here breaks that binding.
            SimCore = New Block11_S_SCI_IO_Command_In_SubS_IO_SR( "SubS_IO_SR.Block11", Me)
    
            Dim t As Type
            t = Me.GetType
            Dim tb As Type
            tb = t.BaseType
            ' Walks each base type up to Object. Every base type that declares a SimCore property,
            ' matched in any case and either public or not, receives this same core, so base-class
            ' code and this class use one instance.
            While Not tb Is Nothing
                Dim p_SimCore As System.Reflection.PropertyInfo = tb.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or _
                   Reflection.BindingFlags.NonPublic)
                If Not p_SimCore Is Nothing Then
                    p_SimCore.SetValue(Me, SimCore, Nothing)
                End If
                tb = tb.BaseType
            End While
            ' Each name must match a port registered in the core's constructor. p10out is fetched
            ' with GetInOutPorts because it was created as an input-output port.
            d31in_Required_Channel_State1 = SimCore.GetInPorts("d31in_Required_Channel_State1")
            d32in_Required_Channel_StateN = SimCore.GetInPorts("d32in_Required_Channel_StateN")
            d50in_PDI_Connection_State = SimCore.GetInPorts("d50in_PDI_Connection_State")
            p10out = SimCore.GetInOutPorts("p10out")
            T30in_New_Output_Channel_State_Required = SimCore.GetInPorts("T30in_New_Output_Channel_State_Required")
        End If
        Return SimCore
    End Function
    Dim LastScanTime As TimeSpan
    Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
        Dim ThisDuration As New SMSupport.Duration
        ' Each advance gets a newly created Duration, which is passed to SMQueueStep along with
        ' the target time Tm.
        SMQueueStep(Tm, ThisDuration)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    SMGInitialize(False)
  End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class
End Namespace

' Makes a pulse button a simulation device whose single PulsedOut output port, outp, feeds the
' T21in_Formal_Telegram_Error input. GetSimCore builds the core lazily, sets every SimCore
' property found on the base classes to it, and keeps the core's outp port on the control. Bind
' first calls the base UnBind, then looks up every core named SubS_IO_SR.IO_SCI_GEN_SP and binds
' outp to that input on each one, so a pulse from the button goes to all matching cores.
Imports System.ComponentModel
Imports EULYNX_Profile
Imports SySimFWK
Imports SMSupport
Imports SySimEXEC
Imports VBSimLibs.StateProviders

Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
'''  Z  S_SCI_T21  formal error detected by IO_SR_ES_Gen
'''  PulseButton   Server   9e3f9303_9c3d_407f_92e9_a4df36fa5abd
''' </summary>
<ToolboxItem(True)>
Public Class S_SCI_T21
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "S_SCI_T21:PulseButton"
    Private LastScanTime As TimeSpan

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The core is created on first use and cached. Repeated calls never replace it.
        If SimCore Is Nothing Then
            SimCore = New S_SCI_T21_PulseButton_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T21", Me)
            Dim tpe As Type = Me.GetType
            Dim ptpe As Type = tpe.BaseType
            ' Reflection reaches every base class. Where a SimCore property exists, matched
            ' without regard to case or visibility, it gets this same core.
            While ptpe IsNot Nothing
                Dim Pi As System.Reflection.PropertyInfo = ptpe.GetProperty("SimCore", Reflection.BindingFlags.[Public] Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Pi IsNot Nothing Then
                    Pi.SetValue(Me, SimCore, Nothing)
                End If
                ptpe = ptpe.BaseType
            End While
            ' The lookup uses the name outp. The cast expects the PulsedOut output port made by
            ' the constructor below.
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
        End If
        Return SimCore
    End Function
End Class

Public Class S_SCI_T21_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("4e075e03-fb6c-4418-bd35-e94181723f05")

        ' The port must be called outp, because both GetSimCore and BindPort refer to it by that
        ' name.
        With CObj(New OutputPort_outp("outp", Me, CType(D, S_SCI_T21)))
            .SetStudioId("31734d51-8651-4f49-b567-aa087d770a51")
        End With
    End Sub

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Master As OSimDeviceCore = Nothing
        MyBase.UnBind()
        ' Zero matches leave outp unconnected and one match gives a single binding. Each further
        ' match adds another binding, and BindPort reports any errors through ErrList.
        For Each Master In (GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP"))
            BindPort(Master, "outp", "T21in_Formal_Telegram_Error", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_T21)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace

' Makes a pulse button a simulation device that drives the T22in_Content_Telegram_Error input
' through one PulsedOut output port named outp. GetSimCore builds the core the first time it is
' called, writes it into any SimCore property on the base types, and caches the outp port on the
' control. Bind calls the base UnBind first. It then binds outp to that input on every core the
' sim master finds under the name SubS_IO_SR.IO_SCI_GEN_SP, so each matching core receives the
' pulses.
Imports System.ComponentModel
Imports EULYNX_Profile
Imports SySimFWK
Imports SMSupport
Imports SySimEXEC
Imports VBSimLibs.StateProviders

Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
'''  [ S_SCI_T22  Content error detected by IO_SR_ES_Gen
'''  PulseButton   Server   f2881741_3ef9_45b3_a080_eeb34832f318
''' </summary>
<ToolboxItem(True)>
Public Class S_SCI_T22
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "S_SCI_T22:PulseButton"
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
        ' One core per control. The first call creates it and every later call returns it
        ' unchanged.
        If SimCore Is Nothing Then
            SimCore = New S_SCI_T22_PulseButton_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T22", Me)
            Dim tpe As Type = Me.GetType
            Dim ptpe As Type = tpe.BaseType
            ' Climbs the type hierarchy to Object. Each SimCore property it finds, whatever its
            ' case or visibility, is set to this core.
            While ptpe IsNot Nothing
                Dim Pi As System.Reflection.PropertyInfo = ptpe.GetProperty("SimCore", Reflection.BindingFlags.[Public] Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Pi IsNot Nothing Then
                    Pi.SetValue(Me, SimCore, Nothing)
                End If
                ptpe = ptpe.BaseType
            End While
            ' Expects the core to expose a PulsedOut output port named outp. The cast fails for
            ' any other port type.
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
        End If
        Return SimCore
    End Function
End Class

Public Class S_SCI_T22_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("560b2efd-6cba-4de8-9df5-f437011f592f")

        ' The name outp is shared with the GetSimCore lookup and with the BindPort call, so all
        ' three must stay the same.
        With CObj(New OutputPort_outp("outp", Me, CType(D, S_SCI_T22)))
            .SetStudioId("05645598-2335-403a-bd6b-02fed296867b")
        End With
    End Sub

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Master As OSimDeviceCore = Nothing
        MyBase.UnBind()
        ' When no core has that name, nothing is bound. When several do, outp feeds each of them,
        ' and binding errors go to ErrList.
        For Each Master In (GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP"))
            BindPort(Master, "outp", "T22in_Content_Telegram_Error", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_T22)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace

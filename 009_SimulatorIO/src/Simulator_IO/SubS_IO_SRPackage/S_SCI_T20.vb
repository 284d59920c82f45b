' Makes a pulse button a simulation device that sends PulsedOut values through one output port
' named outp. GetSimCore creates the core once, gives it to every base class exposing a SimCore
' property, and caches outp on the control. When Bind runs, the core first calls UnBind. It then
' connects outp to the T20in_Protocol_Error port of each core the sim master returns for the name
' SubS_IO_SR.IO_SCI_GEN_SP, so one button press reaches all of them.
Imports System.ComponentModel
Imports EULYNX_Profile
Imports SySimFWK
Imports SMSupport
Imports SySimEXEC
Imports VBSimLibs.StateProviders

Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
'''  Y S_SCI_T20 Protocol error detected by IO_SR_ES_Gen
'''  PulseButton   Server   8a36575a_2eb3_420f_903e_5fc1d6b79adb
''' </summary>
<ToolboxItem(True)>
Public Class S_SCI_T20
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "S_SCI_T20:PulseButton"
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
        ' Built once per control. Later calls hand back the same core, keeping the port the button
        ' writes to stable.
        If SimCore Is Nothing Then
            SimCore = New S_SCI_T20_PulseButton_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T20", Me)
            Dim tpe As Type = Me.GetType
            Dim ptpe As Type = tpe.BaseType
            ' Walks from the immediate base type up to Object. A SimCore property found at any
            ' level, matched ignoring case and visibility, receives this core.
            While ptpe IsNot Nothing
                Dim Pi As System.Reflection.PropertyInfo = ptpe.GetProperty("SimCore", Reflection.BindingFlags.[Public] Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Pi IsNot Nothing Then
                    Pi.SetValue(Me, SimCore, Nothing)
                End If
                ptpe = ptpe.BaseType
            End While
            ' Requires the core to hold an OOutputPort(Of PulsedOut) named outp.
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
        End If
        Return SimCore
    End Function
End Class

Public Class S_SCI_T20_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("44fa76cb-7de4-4957-abc3-af1120e669c5")

        ' The name outp must agree both with the GetSimCore lookup and with the port name passed
        ' to BindPort in Bind.
        With CObj(New OutputPort_outp("outp", Me, CType(D, S_SCI_T20)))
            .SetStudioId("f0eb753b-ab50-4965-81ca-0b33ff42562e")
        End With
    End Sub

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Master As OSimDeviceCore = Nothing
        MyBase.UnBind()
        ' If no core of that name exists, the loop does not run and outp stays unbound. With
        ' several matches, outp is bound to each, and BindPort reports problems into ErrList.
        For Each Master In (GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP"))
            BindPort(Master, "outp", "T20in_Protocol_Error", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_T20)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace

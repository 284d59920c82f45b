' Connects the S_SCI_T45_New pulse-button control to the simulation, and defines the core for the
' T46 pulse indicator. The device lazily creates its core, copies it into a SimCore property of
' any base type, and caches the "outp" output port by name. The T46 core owns a single PulsedIn
' input named "inp". Its Bind only clears earlier bindings and creates none.
Imports System.ComponentModel
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types



Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)> _
Partial Public Class S_SCI_T45_New
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S_SCI_T45_New:PulseButton"
    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_SCI_T45_New_PulseButton_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T45_New", Me)

            '""""" Search protected variable SimCore in base classes """""
            Dim CurrentType As Type = Me.GetType()
            Do
                Dim base As Type = CurrentType.BaseType

                ' The walk ends once BaseType is Nothing, which happens after System.Object, so
                ' the loop makes one pass per ancestor type.
                If base Is Nothing Then Exit Do
                Dim Prop As Reflection.PropertyInfo = Nothing
                Prop = base.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase _
                                                   Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

                If Prop IsNot Nothing Then

                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            '""""" Initialize ports with the correct assignment """""
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function
End Class 'S_SCI_T45_New

Public Class S_SCI_T46_New_PulseIndicator_In_SubS_IO_SR
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim n As OSimDeviceCore = Nothing
        ' UnBind runs first so that repeated Bind calls start with no links, and this core adds
        ' none of its own.
        MyBase.UnBind()

    End Sub
    Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        MyBase.SetStudioId("383d15a0-c457-492d-bd6a-0f9c66673010")
        ' The name "inp" is the key that GetInPorts("inp") uses in the device's GetSimCore to find
        ' this port.
        Dim p_inp = New InputPort_inp("inp", Me, D)
        With p_inp
            .SetStudioId("17f6f7ea-45ec-48a7-b00f-a0c0a4f1fac9")
        End With
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_T46_New)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

End Namespace

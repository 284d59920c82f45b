' Links the S_SCI_T49_New pulse-button control to the simulation, and defines the core for the T6
' pulse indicator. GetSimCore creates the core once, hands it to any SimCore property on a base
' type, and caches the "outp" output. The T6 core carries one PulsedIn port, "inp", and its Bind
' only drops existing links.
Imports System.ComponentModel
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types



Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)> _
Partial Public Class S_SCI_T49_New
    Implements OISimDevice

    ''' <summary>
    ''' WithEvents lets Handles clauses on SimCore hook up automatically whenever GetSimCore assigns
    ''' it.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Shown in the designer under the SySim category; the default value names the device and its
    ''' control kind.
    ''' </summary>
    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S_SCI_T49_New:PulseButton"
    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_SCI_T49_New_PulseButton_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T49_New", Me)

            '""""" Search protected variable SimCore in base classes """""
            Dim CurrentType As Type = Me.GetType()
            Do
                Dim base As Type = CurrentType.BaseType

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
End Class 'S_SCI_T49_New

Public Class S_SCI_T6_PulseIndicator_In_SubS_IO_SR
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim n As OSimDeviceCore = Nothing
        MyBase.UnBind()

    End Sub
    Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        ' SetStudioId gives the core, and below it the port, fixed GUID identifiers that stay the
        ' same from run to run.
        MyBase.SetStudioId("158242fc-13e6-4204-a813-b0fb202067e2")
        Dim p_inp = New InputPort_inp("inp", Me, D)
        With p_inp
            .SetStudioId("553cdf7c-a676-4e2b-946f-26c1e5772ca1")
        End With
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_T6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

End Namespace

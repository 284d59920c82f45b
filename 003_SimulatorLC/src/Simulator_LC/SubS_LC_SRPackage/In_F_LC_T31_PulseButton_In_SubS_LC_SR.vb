' Connects a pulse-button control to the simulation through a device core with one PulsedOut
' output port. GetSimCore lazily creates the core, passes it to base-type SimCore properties, and
' fetches the port into outp. Unlike the other input devices here, this core's Bind only unbinds
' and looks up no provider. The port is therefore created and handed to the control, but no core
' in the model is connected to it.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class In_F_LC_T31_PulseButton_In_SubS_LC_SR
    Inherits OSimDeviceCore
    Public Sub New(N As String, D As PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("2c816841-ce1d-4d75-85b3-56966e752acc")

        ' D must be an In_F_LC_T31, because the port constructor takes that type as its owner.
        Dim p As Object = New OutputPort_outp("outp", Me, D)
        p.SetStudioId("584a0d8c-4a34-41f8-98b3-c8c1d8a4e34e")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_LC_T31)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim ProvObj As OSimDeviceCore = Nothing
        ' Only UnBind runs here, so after binding this port has no connections.
        MyBase.UnBind()
    End Sub

	End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_LC_T31
    Inherits PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_LC_T31:PulseButton"

    Private LastScanTime As TimeSpan
    Public Overridable Shadows Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_LC_T31_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_T31", Me)

            Dim t As Type = Me.GetType
            Dim bt As Type = t.BaseType
            ' The loop walks up the chain until BaseType returns Nothing, which is at Object. It
            ' sets SimCore at each level where a property with that name is found.
            While Not bt Is Nothing
                Dim p As Reflection.PropertyInfo
                p = bt.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
                If Not p Is Nothing Then
                    p.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While
            outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function
End Class
End Namespace

' Connects a pulse-button control to the simulation through a device core with one PulsedOut
' output port. On the first GetSimCore call the control builds the core, copies it into base-type
' SimCore properties, and takes the core's port as outp. Bind connects outp to
' T20in_Protocol_Error on each core named SubS_LC_SR.F_SCI. Unlike the other devices here, it
' targets a core named F_SCI rather than a numbered block.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class In_F_SCI_T20_PulseButton_In_SubS_LC_SR
    Inherits OSimDeviceCore
    Public Sub New(N As String, D As PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("5a785cb5-c89a-4ec0-a317-b5c87cab0929")

        ' The owner passed to the port must be an In_F_SCI_T20, so D is converted to that type at
        ' run time.
        Dim p As Object = New OutputPort_outp("outp", Me, D)
        p.SetStudioId("2557cfaf-7193-4115-87b6-5cfebe8c167b")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_SCI_T20)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim ProvObj As OSimDeviceCore = Nothing
        MyBase.UnBind()

        ' Each matching F_SCI core receives a link from this single port. If no core matches, the
        ' port is left unbound.
        For Each ProvObj In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_SCI")
            MyBase.BindPort(ProvObj, "outp", "T20in_Protocol_Error", ErrList)
        Next
    End Sub

	End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_SCI_T20
    Inherits PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_SCI_T20:PulseButton"

    Private LastScanTime As TimeSpan
    Public Overridable Shadows Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' This is the only place the core is created. Every later call returns the instance
            ' stored in SimCore.
            SimCore = New In_F_SCI_T20_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_F_SCI_T20", Me)

            Dim t As Type = Me.GetType
            Dim bt As Type = t.BaseType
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

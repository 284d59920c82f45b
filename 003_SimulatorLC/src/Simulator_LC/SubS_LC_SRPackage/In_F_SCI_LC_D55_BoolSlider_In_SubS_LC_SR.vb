' Connects a two-state slider control to the simulation through a device core with one Boolean
' output port. GetSimCore creates the core only once and makes it visible to base-type SimCore
' properties through reflection. It then assigns the core's port to outp. Bind connects outp to
' D55in_Con_Inital_Activate_LCPF on each core named SubS_LC_SR.Block2. The port name is matched
' exactly as written.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.BoolSlider

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class In_F_SCI_LC_D55_BoolSlider_In_SubS_LC_SR
    Inherits OSimDeviceCore
    Public Sub New(N As String, D As BoolSlider)
        MyBase.New(D, N)
        MyBase.SetStudioId("b9bf25e5-209e-4ef0-a321-81c01e0fb627")

        ' The port exists only once this constructor has run. GetSimCore relies on this when it
        ' asks the core for "outp" right after construction.
        Dim p As Object = New OutputPort_outp("outp", Me, D)
        p.SetStudioId("2b2ee4ee-039a-422a-bd27-99053bdfd893")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_SCI_LC_D55)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim ProvObj As OSimDeviceCore = Nothing
        MyBase.UnBind()

        ' With no matching core, nothing is bound. With several matching cores, the port is linked
        ' to each of them.
        For Each ProvObj In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block2")
            MyBase.BindPort(ProvObj, "outp", "D55in_Con_Inital_Activate_LCPF", ErrList)
        Next
    End Sub

	End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_SCI_LC_D55
    Inherits BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_SCI_LC_D55:BoolSlider"

    Private LastScanTime As TimeSpan
    Public Overridable Shadows Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The control passes itself as the device, which satisfies the port constructor's
            ' requirement that its owner be an In_F_SCI_LC_D55.
            SimCore = New In_F_SCI_LC_D55_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.In_F_SCI_LC_D55", Me)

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

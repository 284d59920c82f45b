' Connects a two-state slider control to the simulation through a device core with one Boolean
' output port. The control creates the core on its first GetSimCore call, pushes it into any
' SimCore property on its base types, and reads the port back as outp. Bind connects outp to
' D118in_Con_Use_Detection_Element on each core named SubS_LC_SR.Block7. In_F_SCI_LC_DT108 binds a
' different port on the same Block7 cores.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.BoolSlider

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class In_F_SCI_LC_D108_BoolSlider_In_SubS_LC_SR
    Inherits OSimDeviceCore
    Public Sub New(N As String, D As BoolSlider)
        MyBase.New(D, N)
        MyBase.SetStudioId("ae121c2f-96c0-4dfd-a05f-563cd78f8074")

        ' The port registers with Me as its core and with D as its owner. D must be an
        ' In_F_SCI_LC_D108 for the conversion to succeed.
        Dim p As Object = New OutputPort_outp("outp", Me, D)
        p.SetStudioId("69c78e94-f310-4aac-88d7-44b74ccfd267")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_SCI_LC_D108)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim ProvObj As OSimDeviceCore = Nothing
        ' UnBind runs before the loop, so each call rebuilds the links from the cores that
        ' currently carry the name.
        MyBase.UnBind()

        For Each ProvObj In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block7")
            MyBase.BindPort(ProvObj, "outp", "D118in_Con_Use_Detection_Element", ErrList)
        Next
    End Sub

	End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_SCI_LC_D108
    Inherits BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Shown in the designer's property grid under the SySim category. The default text is this
    ''' class name followed by its base control kind.
    ''' </summary>
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_SCI_LC_D108:BoolSlider"

    Private LastScanTime As TimeSpan
    Public Overridable Shadows Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_SCI_LC_D108_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.In_F_SCI_LC_D108", Me)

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

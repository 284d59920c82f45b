' Couples the BoolSlider control In_BL4_D200 with a simulator core whose single port, outp,
' carries Boolean values. On the first GetSimCore call the control builds the core and writes it
' into SimCore properties on its ancestor types. It then keeps the core's outp port in its own
' outp member. Bind on the core adds no links and only calls the base UnBind.
Option Strict Off
Option Explicit On

Imports SMSupport.OUtils
Imports SySimFWK
Imports EULYNX_Profile.Controls


Namespace Simulator_IO.SubS_IO_SRPackage
<ComponentModel.ToolboxItem(True)>
Public Class In_BL4_D200
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL4_D200:BoolSlider"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL4_D200_BoolSlider_In_SubS_IO_SR("SubS_IO_SR.In_BL4_D200", Me)
            Dim ThisType As Type = Me.GetType()
            Dim BaseType As Type = ThisType.BaseType
            While BaseType IsNot Nothing
                ' Probes each ancestor from the direct base upward without stopping, so a SimCore
                ' property seen through several ancestors is assigned the core each time.
                Dim prop As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If prop IsNot Nothing Then
                    prop.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            End While
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' In_BL4_D200_BoolSlider_In_SubS_IO_SR
''' </summary>
Public Class In_BL4_D200_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)

        SetStudioId("8cfa1b76-504a-4ae0-a8ad-2b0a96dd2faa")
        ' The port constructor takes an In_BL4_D200, so D is narrowed at run time. The port is
        ' kept only through the core, where GetSimCore finds it as outp.
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        tmp_outp.SetStudioId("d3eb8d4d-41e3-4034-9f6d-a9aab901fda2")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL4_D200)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing


        MyBase.UnBind()

    End Sub

End Class
End Namespace

' Pairs the BoolSlider control In_BL4_D100 with a simulator core holding one Boolean output port,
' outp. The control creates the core on its first GetSimCore call and assigns it to any SimCore
' property its base types expose. It then reads outp back from the core into its own outp member.
' The core's Bind makes no connections and only calls the base UnBind.
Option Strict Off
Option Explicit On

Imports SMSupport.OUtils
Imports SySimFWK
Imports EULYNX_Profile.Controls


Namespace Simulator_IO.SubS_IO_SRPackage
<ComponentModel.ToolboxItem(True)>
Public Class In_BL4_D100
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL4_D100:BoolSlider"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL4_D100_BoolSlider_In_SubS_IO_SR("SubS_IO_SR.In_BL4_D100", Me)
            Dim ThisType As Type = Me.GetType()
            Dim BaseType As Type = ThisType.BaseType
            While BaseType IsNot Nothing
                ' GetProperty matches SimCore in any case and also sees inherited members. Because
                ' the loop never exits early, the same core may be set more than once.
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
''' In_BL4_D100_BoolSlider_In_SubS_IO_SR
''' </summary>
Public Class In_BL4_D100_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)

        SetStudioId("04310444-b69c-47ab-bcab-1193a5a8ede4")
        ' Narrowing D from BoolSlider to In_BL4_D100 happens at run time under Option Strict Off
        ' and fails for any other slider.
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        tmp_outp.SetStudioId("97aecde7-5556-40c5-90de-6f04d0f207c0")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL4_D100)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing


        MyBase.UnBind()

    End Sub

End Class
End Namespace

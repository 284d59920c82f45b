' Pairs the BoolSlider control In_BL3_D100 with a simulator core that owns one Boolean output port
' named outp. The control builds its core on the first GetSimCore call and hands it to any SimCore
' property found on its base types. It then takes the outp port from the core into its own outp
' member. The core's Bind connects nothing and only calls the base UnBind.
Option Strict Off
Option Explicit On

Imports SMSupport.OUtils
Imports SySimFWK
Imports EULYNX_Profile.Controls


Namespace Simulator_IO.SubS_IO_SRPackage
<ComponentModel.ToolboxItem(True)>
Public Class In_BL3_D100
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL3_D100:BoolSlider"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL3_D100_BoolSlider_In_SubS_IO_SR("SubS_IO_SR.In_BL3_D100", Me)
            Dim ThisType As Type = Me.GetType()
            Dim BaseType As Type = ThisType.BaseType
            ' The walk starts at the direct base type and does not stop at a match. SetValue can
            ' therefore run once for each ancestor on which GetProperty finds SimCore, matched in
            ' any letter case.
            While BaseType IsNot Nothing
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
''' In_BL3_D100_BoolSlider_In_SubS_IO_SR
''' </summary>
Public Class In_BL3_D100_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As In_BL3_D100)
        MyBase.New(D, N)

        SetStudioId("abb989c3-ff38-4b41-a0c9-82ba3ee2d060")
        ' The port is held only in this local; GetSimCore later fetches it from the core by the
        ' name outp, so both names must stay equal.
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        CallByName(tmp_outp, "SetStudioId", CallType.Method, "06c7c272-0c93-481e-b9e4-8565376c39ab")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL3_D100)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

        MyBase.UnBind()

    End Sub
End Class
End Namespace

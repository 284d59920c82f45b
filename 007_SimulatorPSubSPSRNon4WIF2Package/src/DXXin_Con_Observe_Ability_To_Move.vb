' A boolean slider control that is also a simulation device. On the first GetSimCore call it
' creates its simulation core and stores that same core in every base class's SimCore property. It
' then takes the core's "outp" output port into the inherited outp field. Later calls return the
' stored core.
Imports System.ComponentModel
Imports SySimFWK
<ToolboxItem(True)>
Public Class DXXin_Con_Observe_Ability_To_Move
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private LastScanTime As TimeSpan
    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "DXXin_Con_Observe_Ability_To_Move:BoolSlider"


    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

        If SimCore Is Nothing Then
            ' The core's name is the key that other cores pass to the sim master's
            ' GetAllSimCoreNamed when they bind to this control.
            SimCore = New DXXin_Con_Observe_Ability_To_Move_BoolSlider_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.DXXin_Con_Observe_Ability_To_Move", Me)
            ' it is NECESSARY to establish SimCore backreference in sim core hierarchy to this control in all classes from actual to base BoolSlider
            Dim ThisType As Type
            Dim SimCoreProperty As Reflection.PropertyInfo
            ThisType = Me.GetType
            Dim CurrentType As Type
            CurrentType = ThisType.BaseType
            Do Until CurrentType Is Nothing
                ' NonPublic and IgnoreCase let a protected or differently cased SimCore property
                ' in a base class be found. Each level that has one receives this same instance,
                ' so base-class code does not see Nothing.
                SimCoreProperty = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop

            ' The port is fetched by name, after the core exists and only once, inside the Nothing
            ' check.
            outp = SimCore.GetOutPorts("outp")


        End If

        Return SimCore
    End Function

End Class

' Makes pulse button T3 a simulator device. The first GetSimCore call builds the core with this
' control as owner. It then climbs the base types and sets each SimCore property it finds
' (case-insensitive) to the same core. Last, it assigns the core's "outp" port to the inherited
' outp member.
Imports System.ComponentModel
Imports SySimFWK

<ToolboxItem(True)> _
   Public Class In_EST_T3
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

#Region " Fields "

    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim")> _
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_EST_T3:PulseButton"

    Private LastScanTime As TimeSpan

#End Region

#Region " Sim Interface "


    ''' <summary>
    ''' Lazy: SimCore is Nothing only before the first call, so the core, the reflection walk and
    ''' outp are set up exactly once.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_EST_T3_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_EST_T3", Me)

            Dim CompType As Type = Me.GetType
            Dim BaseType As Type = CompType.BaseType
            Do While (BaseType IsNot Nothing)
                Dim Prop As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If Prop IsNot Nothing Then
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            Loop

            Me.outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function

#End Region


End Class

' Makes pulse button T7 a simulator device. GetSimCore builds its core once, with this control as
' owner. It assigns the core to every SimCore property reflection finds on the ancestor types, so
' base-class code works with the same instance. Then it sets the inherited outp to the core's port
' named "outp".
Imports System.ComponentModel
Imports SySimFWK

<ToolboxItem(True)> _
   Public Class In_EST_T7
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

#Region " Fields "

    Protected WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' Listed in the designer's property grid under the SySim category; the default names the
    ''' control and its base control kind.
    ''' </summary>
    <Category("SySim")> _
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_EST_T7:PulseButton"

    Private LastScanTime As TimeSpan

#End Region

#Region " Sim Interface "


    ''' <summary>
    ''' Only the first call does the construction and wiring; every later call returns the cached
    ''' SimCore unchanged.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_EST_T7_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_EST_T7", Me)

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

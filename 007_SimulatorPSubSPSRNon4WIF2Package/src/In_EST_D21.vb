' Makes the integer input box a simulator device. The first GetSimCore call builds the core with
' Me as owner. It then walks every ancestor type and sets any property named SimCore (matched
' case-insensitively) to that same core, so base-class code uses it too. Last, it fetches the
' core's "outp" port into the inherited outp member.
Imports System.ComponentModel
Imports SySimFWK

<ToolboxItem(True)> _
   Public Class In_EST_D21
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements OISimDevice

#Region " Fields "

    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim")> _
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_EST_D21:InputIntegerBox"

    Private LastScanTime As TimeSpan

#End Region

#Region " Sim Interface "


    ''' <summary>
    ''' Later calls skip the block and return the cached core, so this setup runs once per control.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_EST_D21_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_EST_D21", Me)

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

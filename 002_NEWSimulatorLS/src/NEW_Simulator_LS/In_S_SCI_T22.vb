' Lets a pulse button act as a simulator device sending PulsedOut values on port "outp" to
' T22in_Content_Telegram_Error on every core named SubS_LS_SR.S_SCI_Gen. The first GetSimCore call
' creates the core, passes it by reflection to every ancestor's SimCore property, and gives the
' control the core's outp port. The core registers that port in its constructor, and Bind connects
' it to all matching cores.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Namespace NEW_Simulator_LS  'do not change - Namespace
Namespace SubS_LS_SRPackage

<ToolboxItem(True)>
Public Class In_S_SCI_T22
    Inherits PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"),
        Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_S_SCI_T22:PulseButton"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Builds the core once; later calls reuse it. The loop starts at the base type and, up to
    ''' Object, sets SimCore wherever a property of that name is found, matched without regard to
    ''' case or visibility.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_T22_PulseButton_In_SubS_LS_SR("SubS_LS_SR.In_S_SCI_T22", Me)
            Dim t As System.Type = Me.GetType()
            Dim bt As System.Type = t.BaseType
            Do Until bt Is Nothing
                Dim pColor As PropertyInfo = bt.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
                If pColor IsNot Nothing Then pColor.SetValue(Me, SimCore, Nothing)
                bt = bt.BaseType
            Loop
            [outp] = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
End Class

Public Class In_S_SCI_T22_PulseButton_In_SubS_LS_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind is called ahead of binding, so a repeated Bind passes through it again. If the name
    ''' matches no core, the port stays unconnected.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim D As OSimDeviceCore = Nothing
        UnBind()
        For Each D In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
            BindPort(D, "outp", "T22in_Content_Telegram_Error", ErrList)
        Next
    End Sub

    ' -------------------------

    Public Sub New(N As String, D As PulseButton)
        ' The base takes the control before the name, which swaps the order of this constructor's
        ' parameters.
        MyBase.New(D, N)

        SetStudioId("223200bb-2fa4-4218-bf4a-f4ebcc7a11ab")

        ' Late-bound through the Object local. The port name "outp" is what GetSimCore later uses
        ' to fetch this port.
        Dim p_outp As Object = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("1b3152eb-be69-4826-a8e0-9da8d4bb3176")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_T22)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
End Namespace 'do not change - Namespace

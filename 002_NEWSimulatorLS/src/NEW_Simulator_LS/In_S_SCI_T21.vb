' Makes a pulse button a simulator device whose PulsedOut port "outp" feeds the
' T21in_Formal_Telegram_Error input of every core named SubS_LS_SR.S_SCI_Gen. GetSimCore builds
' the core on its first call, sets it on every ancestor that exposes a SimCore property, and
' stores the core's outp port on the control. The core constructs the port itself, and each Bind
' call links it to the matching cores.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Namespace NEW_Simulator_LS  'do not change - Namespace
Namespace SubS_LS_SRPackage

<ToolboxItem(True)>
Public Class In_S_SCI_T21
    Inherits PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"),
        Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_S_SCI_T21:PulseButton"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' The core is built only while SimCore is Nothing. The reflection loop walks from the base
    ''' type to Object and assigns SimCore on each level where GetProperty finds it, regardless of
    ''' case or visibility.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_T21_PulseButton_In_SubS_LS_SR("SubS_LS_SR.In_S_SCI_T21", Me)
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

Public Class In_S_SCI_T21_PulseButton_In_SubS_LS_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind is called before the loop, so Bind can run repeatedly. BindPort is called once per
    ''' core found under the name, and never if the lookup is empty.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim D As OSimDeviceCore = Nothing
        UnBind()
        For Each D In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
            BindPort(D, "outp", "T21in_Formal_Telegram_Error", ErrList)
        Next
    End Sub

    ' -------------------------

    Public Sub New(N As String, D As PulseButton)
        ' Control first, then name: the base constructor reverses this constructor's parameter
        ' order.
        MyBase.New(D, N)

        SetStudioId("5bcc67b5-20d4-4e56-9e19-e5cb9688a138")

        ' The Object-typed local makes SetStudioId late-bound. "outp" must match what GetSimCore
        ' asks GetOutPorts for.
        Dim p_outp As Object = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("5e7ddd61-9d40-4bd6-90c1-ee6e1035ffb1")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_T21)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
End Namespace 'do not change - Namespace

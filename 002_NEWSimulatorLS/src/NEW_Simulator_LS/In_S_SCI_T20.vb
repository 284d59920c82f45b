' Wraps a pulse button as a simulator device that emits PulsedOut values on its port "outp" into
' the T20in_Protocol_Error input of every core named SubS_LS_SR.S_SCI_Gen. The first GetSimCore
' call creates the core, hands it to every ancestor with a SimCore property, and keeps the core's
' outp port on the control. The core's constructor creates that port, and Bind connects it to each
' matching core.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Namespace NEW_Simulator_LS  'do not change - Namespace
Namespace SubS_LS_SRPackage

<ToolboxItem(True)>
Public Class In_S_SCI_T20
    Inherits PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"),
        Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_S_SCI_T20:PulseButton"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' One core per control: it is created on the first call only. The loop starts at the base type
    ''' and sets SimCore on every ancestor where a property of that name is found, case and
    ''' visibility aside.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_T20_PulseButton_In_SubS_LS_SR("SubS_LS_SR.In_S_SCI_T20", Me)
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

Public Class In_S_SCI_T20_PulseButton_In_SubS_LS_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind precedes binding, so calling Bind again does not simply add to the earlier pass.
    ''' Every core registered under the name gets the connection; with none, nothing is bound.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim D As OSimDeviceCore = Nothing
        UnBind()
        For Each D In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
            BindPort(D, "outp", "T20in_Protocol_Error", ErrList)
        Next
    End Sub

    ' -------------------------

    Public Sub New(N As String, D As PulseButton)
        ' The base constructor receives the control first and the name second, opposite to this
        ' constructor's parameters.
        MyBase.New(D, N)

        SetStudioId("4ca2b6d3-a10a-4b41-8e8a-dd53733f17a0")

        Dim p_outp As Object = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("c5113fc7-d425-441c-a5db-8c1798586c3b")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_T20)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
End Namespace 'do not change - Namespace

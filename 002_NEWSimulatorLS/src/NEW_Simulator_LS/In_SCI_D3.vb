' Turns an integer input box into a simulator device whose single output port "outp" feeds the
' D3in_Con_PDI_Version input of every core named SubS_LS_SR.F_SCI_Gen. The control builds its
' device core lazily on the first GetSimCore call and shares it with its ancestors. The core
' creates and owns the port, and its Bind method wires that port to its consumers.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports EULYNX_Profile.Controls.InputIntegerBox

Namespace NEW_Simulator_LS  'do not change - Namespace
Namespace SubS_LS_SRPackage

<ToolboxItem(True)>
Public Class In_SCI_D3
    Inherits InputIntegerBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"),
        Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_SCI_D3:InputIntegerBox"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Only the first call builds the core, and later calls return the same instance. The loop
    ''' starts at the base type and climbs to Object, setting every SimCore property that
    ''' GetProperty finds, with case and visibility ignored, so ancestor code works with this same
    ''' core.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_SCI_D3_InputIntegerBox_In_SubS_LS_SR("SubS_LS_SR.In_SCI_D3", Me)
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

Public Class In_SCI_D3_InputIntegerBox_In_SubS_LS_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind runs before the loop, so a repeated Bind passes through it again. If no core carries
    ''' that name, the loop body never runs and outp stays unbound.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim D As OSimDeviceCore = Nothing
        UnBind()
        For Each D In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_SCI_Gen")
            BindPort(D, "outp", "D3in_Con_PDI_Version", ErrList)
        Next
    End Sub

    ' -------------------------

    Public Sub New(N As String, D As InputIntegerBox)
        ' The base constructor takes the control first and the name second, the reverse of this
        ' constructor's parameters.
        MyBase.New(D, N)

        SetStudioId("7f4ccdb2-729e-480f-b43b-1fbbf5fc2026")

        ' The name "outp" is the key that GetSimCore later passes to GetOutPorts. The Object-typed
        ' local makes SetStudioId a late-bound call.
        Dim p_outp As Object = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("f1c61ccf-c248-45cf-9ee1-344a3d12f5b9")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_SCI_D3)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
End Namespace 'do not change - Namespace

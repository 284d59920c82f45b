' Presents a text-display control to the simulator as a device with one String input port, inp.
' The first GetSimCore call creates the core, which registers inp. It also hands the core to every
' base class that exposes a SimCore property and stores the port in inp. Bind only clears
' bindings, so this core sets up no links of its own.
Imports EULYNX_Profile.Controls.OutputTextBox

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class SCI_DT13_AX_OutputTextBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    Public Sub New(N As String, D As OutputTextBox)
        MyBase.New(D, N)
        SetStudioId("9ac24473-566f-4bb9-9868-0f338c8ef0d8")
        ' The port expects an SCI_DT13_AX owner but D is typed OutputTextBox, so the device given
        ' must be that control; the Object variable defers the SetStudioId lookup to run time.
        Dim wp_inp As Object = New InputPort_inp("inp", Me, D)
        wp_inp.SetStudioId("a4ac37d4-928b-461b-8c09-4a9e5c59068f")
    End Sub
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As SCI_DT13_AX)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim xSimObj As SySimFWK.OSimDeviceCore = Nothing
        ' No BindPort call follows, so after Bind this core has no links it made itself.
        MyBase.UnBind()
    End Sub
End Class

<System.ComponentModel.ToolboxItem(True)> Public Class SCI_DT13_AX
    Inherits OutputTextBox
    Implements SySimFWK.OISimDevice

    ' Simulator Studio Class Members
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String = "SCI_DT13_AX:OutputTextBox"
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Builds the core only when the field is still Nothing; every later call returns the same
        ' instance.
        If SimCore Is Nothing Then
            SimCore = New SCI_DT13_AX_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.SCI_DT13_AX", Me)
            'Link the new Simcore with eventual base object, all the way down
            Dim t As System.Type = Me.GetType()
            ' Walks the inheritance chain from the base type upward until BaseType is Nothing,
            ' setting any SimCore property found, public or not, with the name matched
            ' case-insensitively.
            Do Until t.BaseType Is Nothing
                Dim P As System.Reflection.PropertyInfo = t.BaseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
                If P IsNot Nothing Then P.SetValue(Me, SimCore)
                t = t.BaseType
            Loop
            'Setup In/Out Ports and Signals references
            inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function

    ' Base Object required members
    Private LastScanTime As TimeSpan

End Class
End Namespace

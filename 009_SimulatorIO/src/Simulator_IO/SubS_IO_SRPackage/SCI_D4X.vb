' Turns a text-entry control into a simulator device with one String output, outp, bound to the
' D4in_Con_Checksum_Data port of each core named SubS_IO_SR.IO_SCI_GEN_FS. GetSimCore creates the
' core once, shares it down the base-class chain and caches outp. Bind looks cores up by name at
' binding time, so it depends on GetSimCore having already built this core.
Imports EULYNX_Profile.Controls.InputTextBox

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class SCI_D4X_InputTextBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    Public Sub New(N As String, D As InputTextBox)
        ' The base constructor takes the device first and the name second, the reverse of this
        ' constructor's own parameter order.
        MyBase.New(D, N)
        SetStudioId("b09e3cab-b735-4ae7-b017-8a944628562d")
        ' The port's owner parameter is an SCI_D4X while D is an InputTextBox, so D has to be that
        ' control at run time.
        Dim wp_outp As Object = New OutputPort_outp("outp", Me, D)
        wp_outp.SetStudioId("41f00e47-28ae-4a9d-832f-6b3fd0d21c66")
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As SCI_D4X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim xSimObj As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()
        ' A link is made for each matching core; if no core carries this name, nothing is bound
        ' and this loop itself records no error.
        For Each xSimObj In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_FS")
            MyBase.BindPort(xSimObj, "outp", "D4in_Con_Checksum_Data", ErrList)
        Next
    End Sub
End Class

<System.ComponentModel.ToolboxItem(True)> Public Class SCI_D4X
    Inherits InputTextBox
    Implements SySimFWK.OISimDevice

    ' Simulator Studio Class Members
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String = "SCI_D4X:InputTextBox"
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Later calls return the stored core, so the port and its Studio id are set up only once
        ' per control.
        If SimCore Is Nothing Then
            SimCore = New SCI_D4X_InputTextBox_In_SubS_IO_SR("SubS_IO_SR.SCI_D4X", Me)
            'Link the new Simcore with eventual base object, all the way down
            Dim t As System.Type = Me.GetType()
            ' Only inherited properties are filled here; this class's own field was assigned
            ' directly just above.
            Do Until t.BaseType Is Nothing
                Dim P As System.Reflection.PropertyInfo = t.BaseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
                If P IsNot Nothing Then P.SetValue(Me, SimCore)
                t = t.BaseType
            Loop
            'Setup In/Out Ports and Signals references
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

    ' Base Object required members
    Private LastScanTime As TimeSpan

End Class
End Namespace

' Exposes the In_BL10_D1 combo box to the simulation as a device with one String output port.
' GetSimCore builds the core once, shares it with the base control through a reflective search of
' ancestor types, and caches outp. Unlike the pulse buttons, the core's Bind only clears links and
' binds nothing, so outp gets no peer from this core.
Imports System.ComponentModel
Imports System.Drawing.Design

Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)> _
Partial Public Class In_BL10_D1

    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Implements SySimFWK.OISimDevice

    '--references to Simulation ports
    '(none)


    'Create the the driver core with the method factory defined for this port
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore

        ' Only when no core exists; repeat calls return the same one.
        If SimCore Is Nothing Then
            SimCore = New In_BL10_D1_InputComboBox_In_SubS_IO_SR("SubS_IO_SR.In_BL10_D1", Me)

            'Hack To set The SimCore property in the base class
            Dim mytype As System.Type = Me.GetType()
            Dim myBaseType As System.Type = mytype.BaseType
            Do While Not myBaseType Is Nothing
                ' Any ancestor instance property named SimCore, matched ignoring case and
                ' visibility, is set to the new core.
                Dim SimCoreInfo As System.Reflection.PropertyInfo = myBaseType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If Not SimCoreInfo Is Nothing Then
                    SimCoreInfo.SetValue(Me, SimCore, Nothing)
                End If
                myBaseType = myBaseType.BaseType
            Loop

            '--references to Simulation ports
            'outp_changed
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore

    End Function


End Class

Public Class In_BL10_D1_InputComboBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        ' Leaves the core with no bindings after every Bind call.
        MyBase.UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(CType(D, SySimFWK.OISimDevice), N)
        MyBase.SetStudioId("b9865578-1864-4ae6-8fd3-7482da5ecb7a")
        ' The cast throws unless D is an In_BL10_D1; the port is created on this core under the
        ' name outp.
        Dim Port As Object = New OutputPort_outp("outp", Me, CType(D, In_BL10_D1))
        Port.SetStudioId("777fedea-e4d4-4164-b2aa-c37afc32ab9a")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_BL10_D1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace

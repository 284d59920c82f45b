' Exposes the EST_T4X pulse button to the simulation through one PulsedOut output port. On the
' first GetSimCore call the device core is built, which also creates outp. The core is then
' written into the base control's SimCore property by reflection, and outp is fetched back by
' name. The core's Bind connects it to port T4in_Booted on every core named SubS_IO_SR.IO_EST.
Imports System.ComponentModel
Imports System.Drawing.Design

Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)> _
Partial Public Class EST_T4X

    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    '--references to Simulation ports
    '(none)


    'Create the the driver core with the method factory defined for this port
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore

        If SimCore Is Nothing Then
            SimCore = New EST_T4X_PulseButton_In_SubS_IO_SR("SubS_IO_SR.EST_T4X", Me)

            'Hack To set The SimCore property in the base class
            Dim mytype As System.Type = Me.GetType()
            Dim myBaseType As System.Type = mytype.BaseType
            Do While Not myBaseType Is Nothing
                Dim SimCoreInfo As System.Reflection.PropertyInfo = myBaseType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If Not SimCoreInfo Is Nothing Then
                    ' Writes into the base control so it and this class refer to one core; every
                    ' matching ancestor is set, not just the first.
                    SimCoreInfo.SetValue(Me, SimCore, Nothing)
                End If
                myBaseType = myBaseType.BaseType
            Loop

            '--references to Simulation ports
            'T4in_Booted
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore

    End Function


End Class

Public Class EST_T4X_PulseButton_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim PeerCore As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()
        For Each PeerCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.IO_EST")
            ' UnBind beforehand clears previous links; each peer found is bound in turn, with any
            ' binding problem added to ErrList.
            MyBase.BindPort(PeerCore, "outp", "T4in_Booted", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(CType(D, SySimFWK.OISimDevice), N)
        MyBase.SetStudioId("ed3459d8-3653-4fca-b910-0480cf8cb378")
        ' D must actually be an EST_T4X or the cast throws.
        Dim Port As Object = New OutputPort_outp("outp", Me, CType(D, EST_T4X))
        Port.SetStudioId("8f0f8d18-26a0-4c17-b434-d7daf0f11068")
    End Sub

    ''' <summary>
    ''' Typed PulsedOut; created only in the core's constructor, one per core.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As EST_T4X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace

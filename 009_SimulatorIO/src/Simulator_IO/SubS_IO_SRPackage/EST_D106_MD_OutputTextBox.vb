' Presents an output text box as a display-only simulator device whose core has one String input,
' inp, and no outgoing links. EST_D52_SubSTD builds the core in GetSimCore and copies it into any
' SimCore property of its base types. It then sets the base inp field to the core's input port, so
' the base control works on the framework's port object.
Imports System
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.OutputTextBox

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class EST_D52_SubSTD_OutputTextBox_In_SubS_IO_SR
    Inherits Global.SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' With no output ports to connect, Bind only calls UnBind.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As Global.SySimFWK.OErrorList)
        Dim DestDev As Global.SySimFWK.OSimDeviceCore = Nothing
        UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        Me.SetStudioId("891da93f-8a0f-4e11-943f-edea9de3dae8")
        Dim P As Object = New InputPort_inp("inp", Me, D)
        P.SetStudioId("0e3c162d-6ef9-4980-a08f-c58096c6f016")
    End Sub

    ''' <summary>
    ''' A String input whose owner is typed as the EST_D52_SubSTD device.
    ''' </summary>
    Class InputPort_inp
        Inherits Global.SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As Global.SySimFWK.OSimDeviceCore, ByVal PortOwner As EST_D52_SubSTD)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

<ToolboxItem(True)> _
Public Class EST_D52_SubSTD
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFWK.OISimDevice
    Protected WithEvents SimCore As Global.SySimFWK.OSimDeviceCore
    <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")> Property SySimTooltip As String = "EST_D52_SubSTD:OutputTextBox"
    ''' <summary>
    ''' The core is built once under the name SubS_IO_SR.EST_D52_SubSTD, which is the name
    ''' GetAllSimCoreNamed matches. The reflection walk covers base types only, and inp is fetched
    ''' after the core's constructor has created the port.
    ''' </summary>
    Public Overridable Function GetSimCore() As Global.SySimFWK.OSimDeviceCore Implements Global.SySimFWK.OISimDevice.GetSimCore
        If Me.SimCore Is Nothing Then
            Me.SimCore = New EST_D52_SubSTD_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.EST_D52_SubSTD", Me)
            Dim ThisType As Type = Me.GetType()
            Dim ty As Type = ThisType.BaseType
            Do While ty IsNot Nothing
                Dim Prop As System.Reflection.PropertyInfo = ty.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If Prop IsNot Nothing Then
                    Prop.SetValue(Me, Me.SimCore, Nothing)
                End If
                ty = ty.BaseType
            Loop
            MyBase.inp = Me.SimCore.GetInPorts("inp")
        End If
        Return Me.SimCore
    End Function

    Private LastScanTime As TimeSpan

End Class
End Namespace

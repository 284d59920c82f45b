' Turns a Boolean slider into a simulator device that supplies the D20in_Con_MDM_Used input of the
' SubS_IO_SR.IO_EST cores. The device creates its core lazily in GetSimCore and publishes it to
' SimCore properties up the inheritance chain. It then wires the base outp field to the core's
' Boolean output, which Bind connects to the target cores.
Imports System
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.BoolSlider

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Con_MDM_Used_BoolSlider_In_SubS_IO_SR
    Inherits Global.SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Calls UnBind before linking outp to each matching IO_EST core, and BindPort reports into
    ''' ErrList. When no such core exists, nothing is bound.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As Global.SySimFWK.OErrorList)
        Dim DestDev As Global.SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each DestDev In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.IO_EST")
            BindPort(DestDev, "outp", "D20in_Con_MDM_Used", ErrList)
        Next

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("f62930b7-0da0-4003-b878-58716c944484")
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("63d88dd2-372a-4512-965d-a585dcbb060d")
    End Sub

    ''' <summary>
    ''' Typed Boolean to match the slider; the owner is the Con_MDM_Used device.
    ''' </summary>
    Class OutputPort_outp
        Inherits Global.SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As Global.SySimFWK.OSimDeviceCore, ByVal PortOwner As Con_MDM_Used)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

<ToolboxItem(True)> _
Public Class Con_MDM_Used
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice
    Protected WithEvents SimCore As Global.SySimFWK.OSimDeviceCore
    <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")> Property SySimTooltip As String = "Con_MDM_Used:BoolSlider"
    ''' <summary>
    ''' The first call creates the core named SubS_IO_SR.Con_MDM_Used and assigns it to every
    ''' SimCore property found in the ancestors. It then fetches outp from the core. Later calls go
    ''' straight to the return.
    ''' </summary>
    Public Overridable Function GetSimCore() As Global.SySimFWK.OSimDeviceCore Implements Global.SySimFWK.OISimDevice.GetSimCore
        If Me.SimCore Is Nothing Then
            Me.SimCore = New Con_MDM_Used_BoolSlider_In_SubS_IO_SR("SubS_IO_SR.Con_MDM_Used", Me)
            Dim ThisType As Type = Me.GetType()
            Dim ty As Type = ThisType.BaseType
            Do While ty IsNot Nothing
                Dim Prop As System.Reflection.PropertyInfo = ty.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If Prop IsNot Nothing Then
                    Prop.SetValue(Me, Me.SimCore, Nothing)
                End If
                ty = ty.BaseType
            Loop
            MyBase.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function

    Private LastScanTime As TimeSpan

End Class
End Namespace

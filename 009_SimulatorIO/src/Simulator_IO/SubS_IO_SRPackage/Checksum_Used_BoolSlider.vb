' Exposes a Boolean slider as a simulator device whose one output feeds checksum-usage inputs
' elsewhere. On its first GetSimCore call, Checksum_Used builds its core, shares it with any
' SimCore property in its base types, and gives the base outp field the core's output port. The
' core's Bind then links that port onward.
Imports System
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.BoolSlider

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Checksum_Used_BoolSlider_In_SubS_IO_SR
    Inherits Global.SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Calls UnBind first. It then binds outp to D23in_Con_Checksum_Data_Used on every core named
    ''' SubS_IO_SR.IO_SCI_GEN_FS, and then on every core named SubS_IO_SR.IO_SCI_GEN_SP, so one
    ''' slider value fans out to both groups. A name with no matching cores adds no binding.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As Global.SySimFWK.OErrorList)
        Dim DestDev As Global.SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each DestDev In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_FS")
            BindPort(DestDev, "outp", "D23in_Con_Checksum_Data_Used", ErrList)
        Next
        For Each DestDev In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP")
            BindPort(DestDev, "outp", "D23in_Con_Checksum_Data_Used", ErrList)
        Next

    End Sub

    ''' <summary>
    ''' Registers the sole port under "outp", which is the name both Bind and GetSimCore use.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("86446ecc-95e1-4ef1-8fe9-613654684f10")
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("98b218e5-dd9a-4f66-b6be-4887c735d8e8")
    End Sub

    Class OutputPort_outp
        Inherits Global.SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As Global.SySimFWK.OSimDeviceCore, ByVal PortOwner As Checksum_Used)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

<ToolboxItem(True)> _
Public Class Checksum_Used
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice
    Protected WithEvents SimCore As Global.SySimFWK.OSimDeviceCore
    <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")> Property SySimTooltip As String = "Checksum_Used:BoolSlider"
    ''' <summary>
    ''' The core is created once, under SubS_IO_SR.Checksum_Used. The reflection loop starts at the
    ''' base type and sets every property named SimCore it finds there, ignoring case and
    ''' visibility, before outp is fetched.
    ''' </summary>
    Public Overridable Function GetSimCore() As Global.SySimFWK.OSimDeviceCore Implements Global.SySimFWK.OISimDevice.GetSimCore
        If Me.SimCore Is Nothing Then
            Me.SimCore = New Checksum_Used_BoolSlider_In_SubS_IO_SR("SubS_IO_SR.Checksum_Used", Me)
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

' Makes an integer entry box a simulator device whose output drives the
' D21in_Con_tmax_No_Maintenence input of the SubS_IO_SR.IO_EST cores. GetSimCore creates the core
' on demand, hands it to the SimCore properties of the base types, and connects the base outp
' field to the core's Integer port. Bind then links that port to the target cores.
Imports System
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport

Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.InputIntegerBox

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class EST_D21_tmax_InputIntegerBox_In_SubS_IO_SR
    Inherits Global.SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Calls UnBind first, then links outp to each core named SubS_IO_SR.IO_EST. If no such core
    ''' exists, nothing is bound.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As Global.SySimFWK.OErrorList)
        Dim DestDev As Global.SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each DestDev In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.IO_EST")
            BindPort(DestDev, "outp", "D21in_Con_tmax_No_Maintenence", ErrList)
        Next

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("d19d562f-cf83-4116-97c8-2c894b00b8d8")
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("9447c2f5-6150-45ca-b590-78bd89f99ae5")
    End Sub

    ''' <summary>
    ''' Typed Integer to match the entry box.
    ''' </summary>
    Class OutputPort_outp
        Inherits Global.SySimFWK.OOutputPort(Of Integer)
        Public Sub New(ByVal N As String, ByVal Core As Global.SySimFWK.OSimDeviceCore, ByVal PortOwner As EST_D21_tmax)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

<ToolboxItem(True)> _
Public Class EST_D21_tmax
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice
    Protected WithEvents SimCore As Global.SySimFWK.OSimDeviceCore
    <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")> Property SySimTooltip As String = "EST_D21_tmax:InputIntegerBox"
    ''' <summary>
    ''' The core, named SubS_IO_SR.EST_D21_tmax, is made only on the first call. The reflection walk
    ''' assigns it to every inherited SimCore property it finds, comparing the name without regard
    ''' to case, before outp is taken from the core.
    ''' </summary>
    Public Overridable Function GetSimCore() As Global.SySimFWK.OSimDeviceCore Implements Global.SySimFWK.OISimDevice.GetSimCore
        If Me.SimCore Is Nothing Then
            Me.SimCore = New EST_D21_tmax_InputIntegerBox_In_SubS_IO_SR("SubS_IO_SR.EST_D21_tmax", Me)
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

' Defines two BoolSlider devices, In_BL3_D200 and In_BL3_D6, each paired with a simulator core
' that owns one Boolean output port named outp. GetSimCore on a control creates its core once,
' passes it to SimCore properties found on base types and fetches outp from it. The core's Bind
' later wires that port to peer cores. Only the D6 core connects anything: it binds outp to the
' D600in_Con_Disturbance_Switch_Off_All port of every core named SubS_IO_SR.Block0. The D200 core
' just calls the base UnBind.
Option Strict Off
Option Explicit On

Imports SMSupport.OUtils
Imports SySimFWK
Imports EULYNX_Profile.Controls


Namespace Simulator_IO.SubS_IO_SRPackage
<ComponentModel.ToolboxItem(True)>
Public Class In_BL3_D200
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL3_D200:BoolSlider"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Unless SimCore is reset, later calls skip this block and return the core built here.
        If SimCore Is Nothing Then
            SimCore = New In_BL3_D200_BoolSlider_In_SubS_IO_SR("SubS_IO_SR.In_BL3_D200", Me)
            Dim ThisType As Type = Me.GetType()
            Dim BaseType As Type = ThisType.BaseType
            ' Starts from the direct base type and keeps walking after a match. Every ancestor on
            ' which a SimCore property is found, in any letter case, receives the same core.
            While BaseType IsNot Nothing
                Dim prop As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If prop IsNot Nothing Then
                    prop.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            End While
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' In_BL3_D200_BoolSlider_In_SubS_IO_SR
''' </summary>
Public Class In_BL3_D200_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)

        SetStudioId("abb989c3-ff38-4b41-a0c9-82ba3ee2d060")
        ' D is typed as BoolSlider but the port constructor wants an In_BL3_D200. With Option
        ' Strict Off the narrowing is checked at run time, so passing any other slider raises
        ' InvalidCastException.
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        ' tmp_outp is declared Object, so SetStudioId is resolved by late binding at run time.
        tmp_outp.SetStudioId("06c7c272-0c93-481e-b9e4-8565376c39ab")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL3_D200)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

        MyBase.UnBind()

    End Sub
End Class

<ComponentModel.ToolboxItem(True)>
Public Class In_BL3_D6
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL3_D6:BoolSlider"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL3_D6_BoolSlider_In_SubS_IO_SR("SubS_IO_SR.In_BL3_D6", Me)
            Dim ThisType As Type = Me.GetType()
            Dim BaseType As Type = ThisType.BaseType
            While BaseType IsNot Nothing
                Dim prop As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If prop IsNot Nothing Then
                    prop.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            End While
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' In_BL3_D6_BoolSlider_In_SubS_IO_SR
''' </summary>
Public Class In_BL3_D6_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)

        SetStudioId("03048d6c-e5fd-4441-bc66-b2b88b8345c4")
        ' D must really be an In_BL3_D6 at run time for the port constructor's narrowing
        ' conversion to succeed.
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        tmp_outp.SetStudioId("84185582-1118-4f82-be22-624ed3a8764c")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL3_D6)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

        MyBase.UnBind()

        ' Every core registered under SubS_IO_SR.Block0 gets its own link, so duplicates are each
        ' bound and an empty list binds nothing. ErrList is passed unchanged to each BindPort
        ' call.
        Dim block0List As List(Of OSimDeviceCore) = GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block0")
        For Each El_ In block0List
            BindPort(El_, "outp", "D600in_Con_Disturbance_Switch_Off_All", ErrList)
        Next

    End Sub
End Class
End Namespace

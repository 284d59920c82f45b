' Declares three BoolSlider devices and their simulator cores, plus a core for a combo-box device
' whose outp port carries String values. Each control builds its core lazily in GetSimCore, hands
' it to SimCore properties on its base types and takes back the core's outp port. Bind on each
' core first calls the base UnBind and then uses GetSimMaster to look up peer cores by name,
' linking outp to one named port on each. D11, D12 and D3 feed different ports of
' SubS_IO_SR.Block71. The combo-box core feeds D4in_Con_Channel_Type on both Block5 and Block71.
Option Strict Off
Option Explicit On

Imports SMSupport.OUtils
Imports SySimFWK
Imports EULYNX_Profile.Controls


Namespace Simulator_IO.SubS_IO_SRPackage
<ComponentModel.ToolboxItem(True)>
Public Class In_BL5__D11
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL5__D11:BoolSlider"

    ''' <summary>
    ''' Returns the cached core after the first call. The core's name is the literal
    ''' SubS_IO_SR.In_BL5__D11, double underscore included.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL5__D11_BoolSlider_In_SubS_IO_SR("SubS_IO_SR.In_BL5__D11", Me)
            Dim ThisType As Type = Me.GetType()
            Dim BaseType As Type = ThisType.BaseType
            ' Each ancestor type is probed from the direct base upward, and the loop does not stop
            ' at the first hit, so the core can be set through SimCore several times.
            While BaseType IsNot Nothing
                Dim prop As Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If prop IsNot Nothing Then
                    prop.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            End While
            ' The name outp must match the name the core constructor gives its port.
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' In_BL5__D11_BoolSlider_In_SubS_IO_SR
''' </summary>
Public Class In_BL5__D11_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)

        SetStudioId("772a2466-0cfc-4d05-974f-6cef3568ffdf")
        ' Option Strict Off lets D, typed BoolSlider, be narrowed to In_BL5__D11 for the port
        ' constructor; the check happens at run time.
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        ' Late-bound call, because tmp_outp is declared Object.
        tmp_outp.SetStudioId("145963c7-c1e2-41b3-8cda-e32951ca1339")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL5__D11)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

        ' ErrList comes from the caller and is passed unchanged to every BindPort call.
        MyBase.UnBind()

        ' GetAllSimCoreNamed returns every core with this name, so each one found gets a link to
        ' its D41in_Disturbance_ROC port. With none found, nothing is bound and nothing is added
        ' to ErrList here.
        Dim block71List As List(Of OSimDeviceCore) = GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block71")
        For Each El_ In block71List
            BindPort(El_, "outp", "D41in_Disturbance_ROC", ErrList)
        Next

    End Sub
End Class

<ComponentModel.ToolboxItem(True)>
Public Class In_BL5__D12
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL5__D12:BoolSlider"

    ''' <summary>
    ''' Same lazy set-up as D11; only the core class and its name, SubS_IO_SR.In_BL5__D12, differ.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL5__D12_BoolSlider_In_SubS_IO_SR("SubS_IO_SR.In_BL5__D12", Me)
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
''' In_BL5__D12_BoolSlider_In_SubS_IO_SR
''' </summary>
Public Class In_BL5__D12_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)

        ' Each core and its port get their own fixed studio identifier strings, and D12's pair
        ' differs from D11's.
        SetStudioId("4fcd871c-bde9-4920-8872-36ddc6e231c0")
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        tmp_outp.SetStudioId("6eb8ebd1-3ffb-4d3a-842b-a17a70b9ed92")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL5__D12)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

        MyBase.UnBind()

        ' Same Block71 lookup as D11 but to a different port, so several devices feed one Block71
        ' core side by side.
        Dim block71List As List(Of OSimDeviceCore) = GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block71")
        For Each El_ In block71List
            BindPort(El_, "outp", "D42in_Disturbance_VOC", ErrList)
        Next

    End Sub
End Class

<ComponentModel.ToolboxItem(True)>
Public Class In_BL5_D3
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    Private LastScanTime As TimeSpan

    <ComponentModel.Category("SySim")> _
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL5_D3:BoolSlider"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The core name here has a single underscore, SubS_IO_SR.In_BL5_D3, unlike D11 and
            ' D12.
            SimCore = New In_BL5_D3_BoolSlider_In_SubS_IO_SR("SubS_IO_SR.In_BL5_D3", Me)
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
''' In_BL5_D3_BoolSlider_In_SubS_IO_SR
''' </summary>
Public Class In_BL5_D3_BoolSlider_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)

        SetStudioId("ac4ccdc9-b66a-4578-a075-8e31d6a00be8")
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        tmp_outp.SetStudioId("c68c3d3d-4d41-42fc-bf63-9fad81d111ef")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL5_D3)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

        MyBase.UnBind()

        Dim block71List As List(Of OSimDeviceCore) = GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block71")
        For Each El_ In block71List
            BindPort(El_, "outp", "D8in_Con_Monitored", ErrList)
        Next

    End Sub

End Class

''' <summary>
''' In_BL5_D4_InputComboBox_In_SubS_IO_SR
''' </summary>
Public Class In_BL5_D4_InputComboBox_In_SubS_IO_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' D is an InputComboBox here, and the port constructor narrows it to In_BL5_D4 at run time.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)

        SetStudioId("d26dd301-66a9-41a4-b526-ffeb0ae86285")
        Dim tmp_outp As Object = New OutputPort_outp("outp", Me, D)
        tmp_outp.SetStudioId("b3f7dedf-0d7d-4296-9701-0573ccb20b93")
    End Sub

    ''' <summary>
    ''' This port carries String values, unlike the Boolean ports of the slider devices, so the
    ''' Block5 and Block71 ports bound below receive Strings.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_BL5_D4)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim El_ As OSimDeviceCore = Nothing

        MyBase.UnBind()

        ' One source port fans out to two groups of cores: every Block5 core, then every Block71
        ' core, each on its D4in_Con_Channel_Type port. Either list may be empty without affecting
        ' the other.
        Dim block5List As List(Of OSimDeviceCore) = GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block5")
        For Each El_ In block5List
            BindPort(El_, "outp", "D4in_Con_Channel_Type", ErrList)
        Next

        Dim block71List As List(Of OSimDeviceCore) = GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block71")
        For Each El_ In block71List
            BindPort(El_, "outp", "D4in_Con_Channel_Type", ErrList)
        Next

    End Sub

End Class
End Namespace

' Connects an integer display box to the simulation framework as the Fillinglevel device. Its core
' declares a single Integer input port named inp. GetSimCore creates the core once, shares it with
' base types that expose a SimCore property, and stores the looked-up port in the inherited inp
' field. Unlike the state-machine devices, this code declares no simulation event handlers.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class Fillinglevel_OutputIntegerBox_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore


#Region "Ports Definition"
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of Integer)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, PortOwner As Fillinglevel)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

#End Region


    ''' <summary>
    ''' With no output ports there is nothing for this core to connect, so Bind only clears earlier
    ''' bindings.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim CE As SySimFWK.OSimDeviceCore = Nothing

        'Remove Old Bindings
        UnBind()

        'Bind Ports (Connections)
    End Sub
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputIntegerBox.OutputIntegerBox)
        MyBase.New(D, N)
        SetStudioId("30a7841d-511d-4819-88e6-d7fdf59240d0")   'OutputIntegerBox New
        ' The name inp must match the lookup in GetSimCore below, which fills the device's inp
        ' field.
        Dim Port As Object = New InputPort_inp("inp", Me, D)
        Port.SetStudioId("80b83921-5cd6-41f4-a352-250fe90494dd")
    End Sub
End Class

<System.ComponentModel.ToolboxItemAttribute(True)>
Partial Public Class Fillinglevel
    Inherits EULYNX_Profile.Controls.OutputIntegerBox.OutputIntegerBox
    Implements SySimFWK.OISimDevice


#Region "Sy Sim Device Core Support"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Private _SySimTooltip As String = "Fillinglevel:OutputIntegerBox"
    Private LastScanTime As System.TimeSpan

    <System.ComponentModel.CategoryAttribute("SySim"),
    System.ComponentModel.DescriptionAttribute("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Guarded so that the core is built and shared only on the first call; later calls return
        ' the cached instance.
        If SimCore Is Nothing Then
            SimCore = New Fillinglevel_OutputIntegerBox_In_SubS_TDS("SubS_TDS.Fillinglevel", Me)
            Dim Tp As Type = Me.GetType
            Dim base As Type = Tp.BaseType
            ' Walks the base types from the direct parent upward so that inherited code reading a
            ' SimCore property sees this same core.
            While base IsNot Nothing
                Dim pcore As System.Reflection.PropertyInfo = base.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If pcore IsNot Nothing Then
                    pcore.SetValue(Me, SimCore, Nothing)
                End If
                base = base.BaseType
            End While
            inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function
#End Region

End Class
End Namespace

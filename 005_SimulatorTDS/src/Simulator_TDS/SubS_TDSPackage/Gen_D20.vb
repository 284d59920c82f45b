' Exposes a Boolean slider as the Gen_D20 device in the simulation framework. Its core has one
' Boolean output, outp, which Bind links to the D20in_Con_MDM_Used input on any core named
' SubS_TDS.F2gen. GetSimCore creates the core once, sets it on base-type SimCore properties, and
' stores the outp port in the inherited field.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class Gen_D20_BoolSlider_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore


#Region "Ports Definition"
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)

        Public Sub New(ByVal N As String,
                       ByVal Core As SySimFWK.OSimDeviceCore,
                       PortOwner As Gen_D20)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

#End Region


    ''' <summary>
    ''' UnBind runs first, so repeated binding starts from the current cores only. Each matching
    ''' F2gen core then receives the link, with any problems passed to ErrList.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing

        'Remove Old Bindings
        UnBind()

        'Bind Ports (Connections)
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2gen")
            BindPort(DestCore, "outp", "D20in_Con_MDM_Used", ErrList)
        Next
    End Sub
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        SetStudioId("ce2f9525-01c0-41b0-95fe-ae34ed2f3946")   'BoolSlider New
        ' The port name outp is the key that GetSimCore later passes to GetOutPorts.
        Dim Port As Object = New OutputPort_outp("outp", Me, D)
        Port.SetStudioId("efc693fa-51bd-47ac-b135-2709319e0453")
    End Sub
End Class

<System.ComponentModel.ToolboxItemAttribute(True)>
Partial Public Class Gen_D20
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice


#Region "Sy Sim Device Core Support"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Private _SySimTooltip As String = "Gen_D20:BoolSlider"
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
        ' Guarded so that the core and its sharing with base types are set up only on the first
        ' call.
        If SimCore Is Nothing Then
            SimCore = New Gen_D20_BoolSlider_In_SubS_TDS("SubS_TDS.Gen_D20", Me)
            Dim Tp As Type = Me.GetType
            Dim base As Type = Tp.BaseType
            ' Base types are visited up to the root. Properties named SimCore in any casing and
            ' with any visibility receive the core.
            While base IsNot Nothing
                Dim pcore As System.Reflection.PropertyInfo = base.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If pcore IsNot Nothing Then
                    pcore.SetValue(Me, SimCore, Nothing)
                End If
                base = base.BaseType
            End While
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
#End Region

End Class
End Namespace

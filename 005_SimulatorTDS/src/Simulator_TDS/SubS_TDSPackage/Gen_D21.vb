' Registers an integer entry box as the Gen_D21 device in the simulation framework. The core
' provides a single Integer output, outp, and Bind connects it to the
' D21in_Con_tmax_No_Maintenance input of each core named SubS_TDS.F2gen, the same destination
' Gen_D20 feeds on another input. GetSimCore lazily creates the core, passes it to base types that
' expose SimCore, and caches outp in the inherited field.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class Gen_D21_InputIntegerBox_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore


#Region "Ports Definition"
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)

        Public Sub New(ByVal N As String,
                       ByVal Core As SySimFWK.OSimDeviceCore,
                       PortOwner As Gen_D21)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

#End Region


    ''' <summary>
    ''' Old links are removed before rebinding. When no F2gen core exists, the loop body never runs
    ''' and the output stays unconnected.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing

        'Remove Old Bindings
        UnBind()

        'Bind Ports (Connections)
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2gen")
            BindPort(DestCore, "outp", "D21in_Con_tmax_No_Maintenance", ErrList)
        Next
    End Sub
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        SetStudioId("f80ef554-dd52-4621-a833-2c85666c508e")   'InputIntegerBox New
        ' The name outp must match the one looked up in GetSimCore.
        Dim Port As Object = New OutputPort_outp("outp", Me, D)
        Port.SetStudioId("94abe6f2-0140-4332-9a0c-aaa89fa3575b")
    End Sub
End Class

<System.ComponentModel.ToolboxItemAttribute(True)>
Partial Public Class Gen_D21
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice


#Region "Sy Sim Device Core Support"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Private _SySimTooltip As String = "Gen_D21:InputIntegerBox"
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
        ' The first call creates the core; afterwards the cached instance is returned unchanged.
        If SimCore Is Nothing Then
            SimCore = New Gen_D21_InputIntegerBox_In_SubS_TDS("SubS_TDS.Gen_D21", Me)
            Dim Tp As Type = Me.GetType
            Dim base As Type = Tp.BaseType
            ' Stops once BaseType returns Nothing, after the root type has been checked.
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

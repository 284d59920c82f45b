' Publishes an integer entry box as the Gen_D2 device in the simulation framework. The core owns
' one Integer output, outp, and Bind wires it to the D2in_Con_tmax_PDI_Connection input of every
' core named SubS_TDS.S1Gen. GetSimCore builds the core on first use, shares it with base types
' that expose SimCore, and fetches outp into the inherited field.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class Gen_D2_InputIntegerBox_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore


#Region "Ports Definition"
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)

        Public Sub New(ByVal N As String,
                       ByVal Core As SySimFWK.OSimDeviceCore,
                       PortOwner As Gen_D2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

#End Region


    ''' <summary>
    ''' Clears old links first, then binds to every S1Gen core found. If none is registered, the
    ''' loop does nothing and no connection is made.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing

        'Remove Old Bindings
        UnBind()

        'Bind Ports (Connections)
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")
            BindPort(DestCore, "outp", "D2in_Con_tmax_PDI_Connection", ErrList)
        Next
    End Sub
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        SetStudioId("0caa59ff-42f3-4362-a77c-ce257758fe08")   'InputIntegerBox New
        ' Created under the name outp, which GetSimCore later uses to look the port up.
        Dim Port As Object = New OutputPort_outp("outp", Me, D)
        Port.SetStudioId("85294bc3-f4f6-4b12-8172-cbce2af7aba5")
    End Sub
End Class

<System.ComponentModel.ToolboxItemAttribute(True)>
Partial Public Class Gen_D2
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice


#Region "Sy Sim Device Core Support"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Private _SySimTooltip As String = "Gen_D2:InputIntegerBox"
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
        ' Only the first call builds and distributes the core; later calls return the cached one.
        If SimCore Is Nothing Then
            SimCore = New Gen_D2_InputIntegerBox_In_SubS_TDS("SubS_TDS.Gen_D2", Me)
            Dim Tp As Type = Me.GetType
            Dim base As Type = Tp.BaseType
            ' Each base type with a property named SimCore in any casing is given this core.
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

' Supplies a toolbox pulse-button control and its simulation core. The first GetSimCore call
' builds the core and passes it by reflection to every base class that has a SimCore property. It
' then reads back the outp port that the core's constructor created, a PulsedOut output port.
' Binding the core merely drops earlier bindings.
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
<ToolboxItem(True)>
Public Class T6_Luminosity
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Private _SySimTooltip As String = "T6_Luminosity:PulseButton"
    <Category("SySim"), Description("Control Tooltip")>
    Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' Gets SimCore instance
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' The first call builds and wires the core; after that the cached core is returned, so all
        ' users share one instance.
        If SimCore Is Nothing Then
            SimCore = New T6_Luminosity_PulseButton_In_SubS_LS_SR("SubS_LS_SR.T6_Luminosity", Me)

            'updating SimCore object for base classes
            Dim curtype As Type = Me.GetType
            ' Climbs each base type until Object, whose BaseType is Nothing. A matching SimCore
            ' property of any visibility, found case-insensitively, is set to this core so base
            ' classes do not run on a separate or empty one.
            While (curtype.BaseType IsNot Nothing)
                Dim pb As Reflection.PropertyInfo = curtype.BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If (pb IsNot Nothing) Then
                    pb.SetValue(Me, SimCore, Nothing)
                End If
                curtype = curtype.BaseType
            End While

            'adding reference for bus port outp
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function

    Dim LastScanTime As TimeSpan

End Class

Public Class T6_Luminosity_PulseButton_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore


    ''' <summary>
    ''' Bind releases prior child bindings and connects nothing, since the only port is an output.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim cOutPortSameDev As SySimFWK.OSimDeviceCore = Nothing

        MyBase.UnBind() 'release all child devices (binded previously)

    End Sub

    ''' <summary>
    ''' MyBase.New takes the control first and the name second. D is handed to OutputPort_outp as a
    ''' T6_Luminosity owner, so it must be that control type or the conversion fails at runtime.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("101dae34-c371-48ee-bbf3-e794132a26c7")
        Dim o As Object
        ' The port is registered under the name outp, the same name GetSimCore later passes to
        ' GetOutPorts. o is typed Object, so SetStudioId below is a late-bound call.
        o = New OutputPort_outp("outp", Me, D)
        o.SetStudioId("5d4d3ba3-592c-4be8-b197-224831744a6a")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T6_Luminosity)
            MyBase.New(N, Core, CObj(PortOwner))
        End Sub
    End Class

End Class
End Namespace

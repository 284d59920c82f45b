' Pairs a toolbox pulse-button control with the simulation core class that drives it. GetSimCore
' creates the core on first use and hands that core to each base class exposing a SimCore
' property. It then fetches the port named outp, which the core's constructor has already created
' as a PulsedOut output port. Bind on the core only clears earlier bindings.
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
<ToolboxItem(True)>
Public Class T5_Signal_Aspect
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Private _SySimTooltip As String = "T5_Signal_Aspect:PulseButton"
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
        ' Creation happens once; the null check makes repeat calls return the cached core without
        ' redoing the reflection walk or the port lookup.
        If SimCore Is Nothing Then
            SimCore = New T5_Signal_Aspect_PulseButton_In_SubS_LS_SR("SubS_LS_SR.T5_Signal_Aspect", Me)

            'updating SimCore object for base classes
            Dim curtype As Type = Me.GetType
            ' Stops at Object, where BaseType is Nothing. Any base class with a SimCore property,
            ' public or not and matched case-insensitively, is set to this same core so base-class
            ' logic shares it.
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

Public Class T5_Signal_Aspect_PulseButton_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore


    ''' <summary>
    ''' Only releases previously bound children; this core owns just an output port, so there is
    ''' nothing to connect.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim cOutPortSameDev As SySimFWK.OSimDeviceCore = Nothing

        MyBase.UnBind() 'release all child devices (binded previously)

    End Sub

    ''' <summary>
    ''' Note the argument order: the base constructor receives the control before the name. D
    ''' becomes the owner of outp and must really be a T5_Signal_Aspect, since OutputPort_outp
    ''' requires that type.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("e7afdc8d-57d9-4edb-884f-bc463ffddcba")
        Dim o As Object
        ' o is declared Object, so SetStudioId is resolved late-bound at runtime.
        o = New OutputPort_outp("outp", Me, D)
        o.SetStudioId("0fdfd0c2-b53b-4352-9151-c4912b073c8b")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T5_Signal_Aspect)
            MyBase.New(N, Core, CObj(PortOwner))
        End Sub
    End Class

End Class
End Namespace

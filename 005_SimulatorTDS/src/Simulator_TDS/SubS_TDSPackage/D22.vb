' Toolbox-visible boolean slider D22 that creates its D22_BoolSlider_In_SubS_TDS core on first
' request, pushes it into any inherited SimCore property, and exposes the core's outp port through
' its own outp member.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Public Class D22
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice


    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "D22:BoolSlider"
    ''' <summary>
    ''' Tooltip to be displayed in the Simulator
    ''' </summary>
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    Public Overridable Overloads Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Lazy creation: only the first call builds the core, named SubS_TDS.D22; later calls go
        ' straight to the return.
        If Me.SimCore Is Nothing Then
            Me.SimCore = New D22_BoolSlider_In_SubS_TDS("SubS_TDS.D22", Me)
            Dim ThisType As Type = Me.GetType
            ' The walk begins one level up because SimCore here is a field, not a property; each
            ' ancestor reporting a case-insensitive SimCore property gets the same core.
            Dim t As Type = ThisType.BaseType
            While t IsNot Nothing
                Dim pi As Reflection.PropertyInfo = t.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic _
                                                            Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If pi IsNot Nothing Then
                    pi.SetValue(Me, Me.SimCore, Nothing)
                End If
                t = t.BaseType
            End While
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function
End Class
End Namespace

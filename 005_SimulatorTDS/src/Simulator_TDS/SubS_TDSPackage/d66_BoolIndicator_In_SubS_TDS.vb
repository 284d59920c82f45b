' Hooks a Boolean indicator control into the simulation as a device with one Boolean input port.
' The d66 control builds its core lazily in GetSimCore. The core's constructor creates the "inp"
' port. GetSimCore hands the core to any SimCore property in the base classes and then fetches the
' port back by name into inp. Bind on the core only removes earlier bindings, so the port's feed
' must be bound from another core.
Option Explicit On

#Region "Imports"
Imports System.Drawing.Design
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls.BoolIndicator
#End Region

Namespace Simulator_TDS.SubS_TDSPackage

#Region "d66_Core"

    Public Class d66_BoolIndicator_In_SubS_TDS
        Inherits OSimDeviceCore

#Region "Ports Declarations"
        ' input ports
        Public Class InputPort_inp : Inherits OInputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As d66)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
#End Region

#Region "Routes Declarations"
#End Region

#Region "Bindings"
        ''' <summary>
        ''' Adds no links, since this core has only an input port.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            '
            ' Removing Previous Bindings
            '
            UnBind()
        End Sub
#End Region

#Region "Ctor"
        Public Sub New(ByVal N As String, ByVal D As BoolIndicator)
            MyBase.New(D, N)
            SetStudioId("6fb8238d-9992-4371-b22d-b076dbbad145")
            ' No variable holds the new port; the name "inp" is how GetSimCore reaches it again.
            With New InputPort_inp("inp", Me, D)
                .SetStudioId("0289a7c9-792f-4865-9a01-77b2ebd457ad")
            End With

        End Sub

#End Region

    End Class
#End Region

#Region "Device"
    <ToolboxItem(True)> Public Class d66
        Inherits BoolIndicator
        Implements OISimDevice
        Protected WithEvents SimCore As OSimDeviceCore

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "d66:BoolIndicator"

#Region "Get Controller"
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            ' While SimCore stays set after the first call, the core and its port are not created
            ' again for this control.
            If SimCore Is Nothing Then
                SimCore = New d66_BoolIndicator_In_SubS_TDS("SubS_TDS.d66", Me)
                ''''''''
                Dim t As Type = Me.GetType().BaseType
                Do While t IsNot Nothing
                    ' IgnoreCase with both Public and NonPublic lets a property spelled simCore,
                    ' or a protected SimCore, match in any base class.
                    Dim p As Reflection.PropertyInfo = t.GetProperty("SimCore",
            System.Reflection.BindingFlags.Instance Or
            System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or
            System.Reflection.BindingFlags.IgnoreCase)
                    If p IsNot Nothing Then
                        p.SetValue(Me, SimCore, Nothing)
                    End If
                    t = t.BaseType
                Loop
                'init port references
                inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of Boolean))
                ''''''''
            End If
            Return SimCore
        End Function

#End Region

#Region "Ports References"
        Private LastScanTime As TimeSpan

#End Region

    End Class
#End Region

End Namespace

' Wraps a text-output control as a simulation device with one String input port. The d64 control
' creates its core on the first GetSimCore call; the core's constructor builds the "inp" port, and
' GetSimCore then looks it up by that name and stores it in inp. Bind on this core only clears
' earlier bindings and adds none, so anything reaching "inp" must be bound from another core.
Option Explicit On

#Region "Imports"
Imports System.Drawing.Design
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls.OutputTextBox
#End Region

Namespace Simulator_TDS.SubS_TDSPackage

#Region "d64_Core"

    Public Class d64_OutputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

#Region "Ports Declarations"
        ' input ports
        Public Class InputPort_inp : Inherits OInputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As d64)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
#End Region

#Region "Routes Declarations"
#End Region

#Region "Bindings"
        ''' <summary>
        ''' With only an input port, this core creates no links here; it only clears existing ones.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            '
            ' Removing Previous Bindings
            '
            UnBind()
        End Sub
#End Region

#Region "Ctor"
        Public Sub New(ByVal N As String, ByVal D As OutputTextBox)
            MyBase.New(D, N)
            SetStudioId("137c623f-7e85-45ad-bedb-0cb8b1ab5a11")
            ' GetSimCore finds this port again through GetInPorts("inp"), so the name here and
            ' there must stay the same.
            With New InputPort_inp("inp", Me, D)
                .SetStudioId("de0446ca-1ea2-4806-ba6e-5041c751084a")
            End With

        End Sub

#End Region

    End Class
#End Region

#Region "Device"
    <ToolboxItem(True)> Public Class d64
        Inherits OutputTextBox
        Implements OISimDevice
        Protected WithEvents SimCore As OSimDeviceCore

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "d64:OutputTextBox"

#Region "Get Controller"
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            ' Once SimCore is set, later calls skip straight to returning it.
            If SimCore Is Nothing Then
                SimCore = New d64_OutputTextBox_In_SubS_TDS("SubS_TDS.d64", Me)
                ''''''''
                Dim t As Type = Me.GetType().BaseType
                ' On every base type up to Object, each instance property named SimCore is set to
                ' this core, whatever its visibility or letter case.
                Do While t IsNot Nothing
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
                inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of String))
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

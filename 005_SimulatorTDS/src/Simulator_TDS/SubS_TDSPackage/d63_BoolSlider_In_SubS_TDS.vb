' Wraps a slider control as a simulation device with one Boolean output port. D63 builds its core
' on the first GetSimCore call; the core's constructor creates the "outp" port, which GetSimCore
' then fetches back by name into outp. Bind, run on the core, drops earlier bindings and links
' that output to the "D63in_Critical_Failure_TDP" port of every core registered as "SubS_TDS.F13",
' found through the sim master.
Option Explicit On

#Region "Imports"
Imports System.Drawing.Design
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls.BoolSlider
#End Region

Namespace Simulator_TDS.SubS_TDSPackage

#Region "d63_Core"

    Public Class D63_BoolSlider_In_SubS_TDS
        Inherits OSimDeviceCore

#Region "Ports Declarations"
        ' input ports
        ' output ports
        Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D63)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
#End Region

#Region "Routes Declarations"
#End Region

#Region "Bindings"
        ''' <summary>
        ''' If no core has that name, the loop never runs and nothing is bound. If several cores
        ''' share the name, each one gets the same output bound, and ErrList is passed to every
        ''' BindPort call.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            ' D63.outp TO SubS_TDS.F13.D63in_Critical_Failure_TDP
            Dim F13_D63in_Critical_Failure_TDP_Core As OSimDeviceCore = Nothing
            '
            ' Removing Previous Bindings
            '
            UnBind()
            '
            For Each F13_D63in_Critical_Failure_TDP_Core In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F13")
                ' binding D63.outp to SubS_TDS.F13.D63in_Critical_Failure_TDP
                BindPort(
                F13_D63in_Critical_Failure_TDP_Core, "outp",
                "D63in_Critical_Failure_TDP", ErrList)
            Next
        End Sub
#End Region

#Region "Ctor"
        Public Sub New(ByVal N As String, ByVal D As BoolSlider)
            ' The base constructor takes the control first and the name second, the reverse of
            ' this constructor's order.
            MyBase.New(D, N)
            SetStudioId("50a98d0b-f8b3-4326-9d00-2873374a74b4")
            ' The port is not kept in a variable; GetSimCore retrieves it with
            ' GetOutPorts("outp"), so both names must match.
            With New OutputPort_outp("outp", Me, D)
                .SetStudioId("1edfff7e-cd4b-4dc2-b78e-5805fffc76a8")
            End With

        End Sub

#End Region

    End Class
#End Region

#Region "Device"
    <ToolboxItem(True)> Public Class D63
        Inherits BoolSlider
        Implements OISimDevice
        Protected WithEvents SimCore As OSimDeviceCore

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "D63:BoolSlider"

#Region "Get Controller"
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            ' Once SimCore is set, later calls skip creation and return the stored core.
            If SimCore Is Nothing Then
                SimCore = New D63_BoolSlider_In_SubS_TDS("SubS_TDS.D63", Me)
                ''''''''
                Dim t As Type = Me.GetType().BaseType
                ' From the direct base type up to Object, any instance property named SimCore is
                ' given this same core, whatever its visibility or letter case.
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
                outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Boolean))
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

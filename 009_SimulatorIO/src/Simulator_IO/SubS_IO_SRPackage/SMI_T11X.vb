' Wraps a PulseButton control as a simulation device with one pulsed output port, outp. GetSimCore
' builds the core once, pushes it into any base-class property named SimCore and stores outp in a
' member not declared here. The core's Bind only unbinds, and this class handles none of the
' core's events.
Option Explicit On

Imports NEW_LS_Components
Imports System.ComponentModel
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Controls.PulseIndicator
Imports SySimFWK


Namespace Simulator_IO.SubS_IO_SRPackage
#Region "ISimCore PulseButton"
    ''' <summary>
    ''' SMI_T11X PulseButton Class
    ''' </summary>
    Public Class SMI_T11X_PulseButton_In_SubS_IO_SR
        Inherits OSimDeviceCore

        ''' <summary>
        ''' D is typed as PulseButton while the port constructor takes SMI_T11X, so D must be an
        ''' SMI_T11X instance at run time; GetSimCore passes Me.
        ''' </summary>
        Sub New(ByVal N As String, D As PulseButton)
            MyBase.New(D, N)
            Me.SetStudioId("31424137-4c26-448a-a4e2-a0312e58585d")

            '_______________________________________________________________________
            'Generated code used to Create Input/Output/InOut Ports
            Dim OutP_outp As New OutputPort_outp("outp", Me, D)
            ' The name outp given here is the key GetSimCore uses to fetch the port back, so the
            ' two must match.
            OutP_outp.SetStudioId("eb59a427-4fa8-4ba2-a92d-49620e098ddf")
        End Sub
#Region "OutPort outp"
        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)
            Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_T11X)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
#End Region
        ''' <summary>
        ''' Makes no links; it just calls UnBind.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)

            '_______________________________________________________________________
            'Generated code used to Bind Ports internal in EULYNX_Profile.Controls.PulseButton.PulseButton
            UnBind()
        End Sub

    End Class
#End Region
#Region "ISimHilfsblock"
    ''' <summary>
    ''' SMI_T11X PulseButton Interface Class
    ''' </summary>
    <ToolboxItem(True)> _
    Public Class SMI_T11X
        Inherits PulseButton
        Implements OISimDevice

        Sub New()
        End Sub
        Private LastScanTime As TimeSpan

        ''' <summary>
        ''' Control Tooltip
        ''' </summary>
        <Category("SySim")> _
        <Description("Control Tooltip")> _
        Public Property SySimTooltip As String = "SMI_T11X:PulseButton"

        ''' <summary>
        ''' The Core of the Simulation Device
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' Lazily creates the core under the name SubS_IO_SR.SMI_T11X.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If (SimCore Is Nothing) Then
                SimCore = New SMI_T11X_PulseButton_In_SubS_IO_SR("SubS_IO_SR.SMI_T11X", Me)
                Dim TP As Type = Me.GetType
                ' Climbs from the immediate base type to Object and sets each instance property
                ' called SimCore, in any letter case, to the new core.
                Do Until TP.BaseType Is Nothing
                    Dim PInfo As System.Reflection.PropertyInfo = TP.BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or _
                                System.Reflection.BindingFlags.Public Or _
                                System.Reflection.BindingFlags.Instance Or _
                                System.Reflection.BindingFlags.IgnoreCase)
                    If (PInfo IsNot Nothing) Then PInfo.SetValue(Me, SimCore, Nothing)
                    TP = TP.BaseType
                Loop
                'Generated code used to assign Simulation Objects to BaseClass references
                outp = SimCore.GetOutPorts("outp")
            End If
            ' After the first call the cached core is returned unchanged.
            Return SimCore
        End Function

    End Class
#End Region
End Namespace

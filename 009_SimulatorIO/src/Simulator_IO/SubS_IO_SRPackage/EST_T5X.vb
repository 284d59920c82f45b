Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports CBaseTypeDef
Imports SysBase.Support_Functions
Imports SMSupport
Imports System.ComponentModel
Imports System.Drawing.Design

Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class EST_T5X

    '(Automatically implement the SySimTooltip Property)#Tag:SySimTooltipImp:vb#
    Public Sub New()
        MyBase.New()
        ' Default tooltip is class name and base control. The SySimTooltip property can replace
        ' it.
        _SySimTooltip = "EST_T5X:PulseButton" ' Make sure you do not masspace this comment

    End Sub
    ''' <summary>
    ''' Shadows the base member so this class holds its own reference; GetSimCore sets the base copy
    ''' by reflection.
    ''' </summary>
    Protected Shadows WithEvents SimCore As OSimDeviceCore
    Private Dim _SySimTooltip As String
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property
    '(Automatically implement the SySimTooltip Property)#/Tag:SySimTooltipImp:vb#


    Private LastScanTime As TimeSpan '--- Keep track of time


End Class
End Namespace

' Ties the T39 pulse button control to a T39_PulseButton_In_SubS_TDS core named SubS_TDS.T39. On
' the first GetSimCore call the control creates the core, shares it with every SimCore property
' found on its ancestor types, and stores the core's outp port. All later calls hand back that
' same core.
Imports EULYNX_Profile
Imports STUFF_LIB.SySi
Imports System.Windows.Forms

Namespace Simulator_TDS.SubS_TDSPackage
    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class T39
        Implements SySimFWK.OISimDevice

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
        Private _SySimTooltip As String = "T39:PulseButton"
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

        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            ' A core already present means setup is done, so repeated calls cannot create a second
            ' core or rebind the port.
            If Me.SimCore Is Nothing Then
                Me.SimCore = New T39_PulseButton_In_SubS_TDS("SubS_TDS.T39", Me)
                'Questo serve per collegare le porte grafiche al SimCore
                Dim T As Type = Me.GetType()
                ' The climb stops at Object, whose BaseType is Nothing. The case-insensitive,
                ' non-public-inclusive lookup lets base classes receive the core whatever the
                ' casing or access of their property.
                Do While T.BaseType IsNot Nothing
                    T = T.BaseType
                    Dim prop As System.Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                    If Not prop Is Nothing Then prop.SetValue(Me, Me.SimCore, Nothing)
                Loop
                ' Valid only after the core exists, because the core's constructor adds outp.
                Me.outp = SimCore.GetOutPorts("outp")
            End If
            Return Me.SimCore
        End Function

    End Class
End Namespace

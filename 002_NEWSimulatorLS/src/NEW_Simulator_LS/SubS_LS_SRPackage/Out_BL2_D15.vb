' Wires a LED bulb control to its simulation core. Only while SimCore is Nothing does GetSimCore
' build Out_BL2_D15_LedBulb_In_SubS_LS_SR, copy it through reflection into each matching SimCore
' property of the base types, and fetch the Boolean port "Inp". Any later call returns the same
' core.
Imports SMSupport
Imports SMSupport.Utility
Imports System.Reflection
Imports SySimFWK


Namespace NEW_Simulator_LS.SubS_LS_SRPackage

 <System.ComponentModel.ToolboxItem(True)> Public Class Out_BL2_D15
    Inherits PredefinedControls.LedBulb
    Implements OISimDevice

    ''' <summary>
    ''' The initial text follows the "&lt;class&gt;:&lt;base control&gt;" form, and the SySim
    ''' property below exposes it unchecked.
    ''' </summary>
    Private _SySimTooltip As String = "Out_BL2_D15:LedBulb"                 'Value not saved by Designer
    <ComponentModel.Category("SySim"), ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property
    Dim LastScanTime As TimeSpan      'Last Scan Time


    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            'create an istance of the core
            SimCore = New Out_BL2_D15_LedBulb_In_SubS_LS_SR("SubS_LS_SR.Out_BL2_D15", Me)
            'link the core with this control
            Dim tt = Me.GetType
            Dim bt = tt.BaseType
            While bt IsNot Nothing
                Dim q = bt.GetProperty("SimCore", BindingFlags.Instance + BindingFlags.IgnoreCase + BindingFlags.NonPublic + BindingFlags.Public)
                If q IsNot Nothing Then
                    ' The last argument is Nothing because SimCore is not an indexed property.
                    q.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While

            '-->memorizza ingressi e uscite nella forma and = a.getinports("and")
            Inp = SimCore.GetInPorts("Inp")
        End If
        Return SimCore

    End Function

End Class
End Namespace

' Connects a pulse-button control to its simulation core. The first GetSimCore call builds the
' core, hands it to each SimCore property that reflection finds on the base-type chain, and keeps
' the port returned by GetOutPorts("outp"). Every later call returns that same core without
' rebuilding it.
Imports SMSupport
Imports System.Reflection
Imports SySimFWK


Namespace NEW_Simulator_LS.SubS_LS_SRPackage

<System.ComponentModel.ToolboxItem(True)> Public Class In_SMI_T9
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    ''' <summary>
    ''' Stays Nothing until the first GetSimCore call, which treats Nothing as its only signal to
    ''' build the core.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "In_SMI_T9:PulseButton"                 'Value not saved by Designer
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
            SimCore = New In_SMI_T9_PulseButton_In_SubS_LS_SR("SubS_LS_SR.In_SMI_T9", Me)
            'link the core with this control
            Dim tt = Me.GetType
            Dim bt = tt.BaseType
            While bt IsNot Nothing
                ' Matches public or non-public instance properties in any letter case. An
                ' inherited non-private SimCore matches again at each higher level and is simply
                ' reassigned the same core.
                Dim q = bt.GetProperty("SimCore", BindingFlags.Instance + BindingFlags.IgnoreCase + BindingFlags.NonPublic + BindingFlags.Public)
                If q IsNot Nothing Then
                    q.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While

            '-->memorizza ingressi e uscite nella forma and = a.getinports("and")
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore

    End Function
End Class
End Namespace

' Attaches an output text box to its simulation core. On first use GetSimCore builds an
' Out_BL1_DT7_1_OutputTextBox_In_SubS_LS_SR, passing the qualified name "SubS_LS_SR.Out_BL1_DT7_1"
' and itself. It shares the core with the base types through reflection and keeps the String input
' port "inp"; later calls return the stored core.
Imports SMSupport
Imports SMSupport.Utility
Imports System.Reflection
Imports SySimFWK


Namespace NEW_Simulator_LS.SubS_LS_SRPackage

<System.ComponentModel.ToolboxItem(True)> Public Class Out_BL1_DT7_1
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Out_BL1_DT7_1:OutputTextBox"                 'Valore non salvato da designer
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
            SimCore = New Out_BL1_DT7_1_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.Out_BL1_DT7_1", Me)
            'link the core with this control
            Dim tt = Me.GetType
            Dim bt = tt.BaseType
            ' Walks from the direct base up to Object. The control's own SimCore is assigned
            ' directly above, so only the base types are searched.
            While bt IsNot Nothing
                Dim q = bt.GetProperty("SimCore", BindingFlags.Instance + BindingFlags.IgnoreCase + BindingFlags.NonPublic + BindingFlags.Public)
                If q IsNot Nothing Then
                    q.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While

            '-->memorizza ingressi e uscite nella forma and = a.getinports("and")
            inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore

    End Function
End Class
End Namespace

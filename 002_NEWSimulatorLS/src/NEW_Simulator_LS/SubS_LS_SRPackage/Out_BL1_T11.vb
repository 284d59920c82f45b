' Drives a pulse indicator from a simulation core. GetSimCore builds the core once, shares it with
' the SimCore properties of the base types and caches the PulsedIn input port "inp". Because
' SimCore is WithEvents, the three Handles methods receive the core's start, advance and end
' events only after that first GetSimCore call assigns it. Start calls SMGInitialize(False), each
' advance queues a step, and end calls SMGTerminate.
Imports SMSupport
Imports SMSupport.Utility
Imports System.Reflection
Imports SySimFWK


Namespace NEW_Simulator_LS.SubS_LS_SRPackage

<System.ComponentModel.ToolboxItem(True)> Public Class Out_BL1_T11
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    ''' <summary>
    ''' Assigning this field attaches the Handles methods below. While it is Nothing, no simulation
    ''' event reaches the control.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Out_BL1_T11:PulseIndicator"                 'Valore non salvato da designer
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
            SimCore = New Out_BL1_T11_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_BL1_T11", Me)
            'link the core with this control
            Dim tt = Me.GetType
            Dim bt = tt.BaseType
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
    Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo

        Dim _Duration As Duration = New Duration()
        ' A fresh Duration is built on every advance, so none is shared between queued steps.
        SMQueueStep(Tm, _Duration)
    End Sub
    Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub
    Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace

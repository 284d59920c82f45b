' Makes an integer input box usable as a simulator device. The first GetSimCore call builds its
' core under the name SubS_LS_SR.In_S_SCI_D4, hands that core to every ancestor exposing a SimCore
' property, and gives the control the core's port "outp". The core class in this file sits inside
' a disabled conditional block, so its Bind and constructor are not compiled.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports EULYNX_Profile.Controls.InputIntegerBox
Imports EULYNX_Profile.Data_Types

Namespace NEW_Simulator_LS  'do not change - Namespace
Namespace SubS_LS_SRPackage

<ToolboxItem(True)>
Public Class In_S_SCI_D4
    Inherits InputIntegerBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"),
        Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_S_SCI_D4:InputIntegerBox"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Builds the core once and reuses it on later calls. The loop checks each ancestor from the
    ''' base type up to Object and sets SimCore wherever GetProperty finds one, matching the name
    ''' without regard to case.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_D4_InputIntegerBox_In_SubS_LS_SR("SubS_LS_SR.In_S_SCI_D4", Me)
            Dim t As System.Type = Me.GetType()
            Dim bt As System.Type = t.BaseType
            Do Until bt Is Nothing
                Dim pColor As PropertyInfo = bt.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
                If pColor IsNot Nothing Then pColor.SetValue(Me, SimCore, Nothing)
                bt = bt.BaseType
            Loop
            ' Asks the core for its port by the same "outp" name that the port was registered
            ' under.
            [outp] = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class

#If False Then ' Repeat of the core in SubS_LS_SRPackage/In_EST_Device.vb, which binds S_SCI_Gen; kept out of the build.
Public Class In_S_SCI_D4_InputIntegerBox_In_SubS_LS_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim D As OSimDeviceCore = Nothing
        UnBind()
        ' If compiled, this would tie outp to d24in_Via_Requesters_Connection_Dataset on each core
        ' named SubS_LS_SR.Block4. With no such core, nothing would be bound.
        For Each D In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block4")
            BindPort(D, "outp", "d24in_Via_Requesters_Connection_Dataset", ErrList)
        Next
    End Sub

    ' -------------------------

    Public Sub New(N As String, D As InputIntegerBox)
        MyBase.New(D, N)

        SetStudioId("0646f82c-205d-4bfc-a43e-c736ca817cf1")

        ' Here the local has the port's own type, so SetStudioId is bound at compile time rather
        ' than late-bound through Object.
        Dim p_outp As New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("1f7384e7-0629-49b5-8635-ae1ddd1d0c16")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_D4)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
#End If
End Namespace
End Namespace 'do not change - Namespace

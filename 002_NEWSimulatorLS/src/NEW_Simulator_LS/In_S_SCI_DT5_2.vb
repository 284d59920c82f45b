' Exposes a boolean slider as a simulator device whose port "outp" drives the
' d24in_Intentionally_Dark input of every core named SubS_LS_SR.Block4. The first GetSimCore call
' creates the core, pushes it into every ancestor's SimCore property, and stores the core's outp
' port on the control. The core builds that port in its constructor, and Bind links it to each
' matching target.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports EULYNX_Profile.Controls.BoolSlider

Namespace NEW_Simulator_LS  'do not change - Namespace
Namespace SubS_LS_SRPackage

<ToolboxItem(True)>
Public Class In_S_SCI_DT5_2
    Inherits BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"),
        Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_S_SCI_DT5_2:BoolSlider"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Lazy: the core is made once. The loop climbs from the base type to Object, setting SimCore
    ''' on each type where a property of that name, in any case, is found.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_DT5_2_BoolSlider_In_SubS_LS_SR("SubS_LS_SR.In_S_SCI_DT5_2", Me)
            Dim t As System.Type = Me.GetType()
            Dim bt As System.Type = t.BaseType
            Do Until bt Is Nothing
                Dim pColor As PropertyInfo = bt.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
                If pColor IsNot Nothing Then pColor.SetValue(Me, SimCore, Nothing)
                bt = bt.BaseType
            Loop
            [outp] = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
End Class

Public Class In_S_SCI_DT5_2_BoolSlider_In_SubS_LS_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind comes first so that a second Bind passes through it again. An empty name lookup
    ''' leaves the port unbound without error from this loop.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim D As OSimDeviceCore = Nothing
        UnBind()
        For Each D In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block4")
            BindPort(D, "outp", "d24in_Intentionally_Dark", ErrList)
        Next
    End Sub

    ' -------------------------

    Public Sub New(N As String, D As BoolSlider)
        ' Name and control are passed to the base in swapped order: control first, name second.
        MyBase.New(D, N)

        SetStudioId("44a2af95-5938-4718-9a2b-a9ce27fa71e6")

        ' Late-bound through Object; "outp" is the name that GetSimCore retrieves the port by.
        Dim p_outp As Object = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("71e95508-e89a-462f-b281-8b8958300e39")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_DT5_2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
End Namespace 'do not change - Namespace

' Makes a combo box a simulator device whose string output "outp" feeds d25in_Luminosity on every
' core named SubS_LS_SR.Block4. On its first GetSimCore call the control creates its core, sets it
' into every ancestor's SimCore property via reflection, and fetches the core's outp port. The
' core registers that port when constructed and connects it to its targets whenever Bind runs.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports EULYNX_Profile.Controls.InputComboBox

Namespace NEW_Simulator_LS  'do not change - Namespace
Namespace SubS_LS_SRPackage

<ToolboxItem(True)>
Public Class In_S_SCI_DT6
    Inherits InputComboBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"),
        Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_S_SCI_DT6:InputComboBox"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Creates the core only while SimCore is Nothing, so repeated calls share one instance. Each
    ''' base type up to Object whose lookup finds a SimCore property, with case and visibility
    ''' ignored, receives the same core.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_DT6_InputComboBox_In_SubS_LS_SR("SubS_LS_SR.In_S_SCI_DT6", Me)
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

Public Class In_S_SCI_DT6_InputComboBox_In_SubS_LS_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind runs before the loop, so Bind can be repeated. One BindPort call is made for each
    ''' matching core, and none if the name matches nothing.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim D As OSimDeviceCore = Nothing
        UnBind()
        For Each D In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block4")
            BindPort(D, "outp", "d25in_Luminosity", ErrList)
        Next
    End Sub

    ' -------------------------

    Public Sub New(N As String, D As InputComboBox)
        ' The base constructor wants the control before the name, the reverse of the parameters
        ' received here.
        MyBase.New(D, N)

        SetStudioId("33a9c040-345b-4f86-8951-014351d7e40e")

        ' Stored as Object, so SetStudioId is resolved by late binding. "outp" is the lookup key
        ' that GetSimCore uses.
        Dim p_outp As Object = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("0c18a275-1882-4d73-84ae-f90f77e36984")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_DT6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
End Namespace 'do not change - Namespace

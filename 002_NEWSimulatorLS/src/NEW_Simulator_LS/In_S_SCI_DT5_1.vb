' Lets a combo box act as a simulator device that sends a string on its port "outp" to the
' d23in_Signal_Aspect input of every core named SubS_LS_SR.Block4. The control lazily creates its
' core on the first GetSimCore call, shares it with any ancestor that has a SimCore property, and
' keeps a reference to the core's port. Bind on the core then connects the port to its targets.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports EULYNX_Profile.Controls.InputComboBox

Namespace NEW_Simulator_LS  'do not change - Namespace
Namespace SubS_LS_SRPackage

<ToolboxItem(True)>
Public Class In_S_SCI_DT5_1
    Inherits InputComboBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"),
        Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_S_SCI_DT5_1:InputComboBox"
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Only the first call creates the core; later calls return it unchanged. The reflection loop
    ''' starts at the base type and sets SimCore on every level where the property is found, public
    ''' or not, with case ignored.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_DT5_1_InputComboBox_In_SubS_LS_SR("SubS_LS_SR.In_S_SCI_DT5_1", Me)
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

Public Class In_S_SCI_DT5_1_InputComboBox_In_SubS_LS_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind is called before binding, so Bind may run again. The port is connected once for each
    ''' matching core, and not at all if none exist.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim D As OSimDeviceCore = Nothing
        UnBind()
        For Each D In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block4")
            BindPort(D, "outp", "d23in_Signal_Aspect", ErrList)
        Next
    End Sub

    ' -------------------------

    Public Sub New(N As String, D As InputComboBox)
        ' The base constructor takes the control, then the name, which swaps this constructor's
        ' parameter order.
        MyBase.New(D, N)

        SetStudioId("4d238648-359e-4646-93ca-8ed67af6764a")

        Dim p_outp As Object = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("d391f5d4-790e-4f3b-b47e-f7f090829611")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_DT5_1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
End Namespace 'do not change - Namespace

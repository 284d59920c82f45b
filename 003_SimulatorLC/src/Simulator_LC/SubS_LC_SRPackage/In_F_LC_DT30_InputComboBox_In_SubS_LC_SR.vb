' Connects a combo-box input control to the simulation through a device core with one String
' output port. GetSimCore creates that core once, copies it into any SimCore property found on the
' base types, and stores the core's "outp" port in the control's outp member. Bind unbinds the
' core and then connects outp to D30in_LCPF_Protection_State on every core named
' SubS_LC_SR.Block9.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.InputComboBox

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class In_F_LC_DT30_InputComboBox_In_SubS_LC_SR
    Inherits OSimDeviceCore
    Public Sub New(N As String, D As InputComboBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("f2afbd0b-3c62-4366-9421-01e493569411")

        ' p is declared As Object, so SetStudioId is resolved by late binding at run time instead
        ' of being checked at compile time.
        Dim p As Object = New OutputPort_outp("outp", Me, D)
        p.SetStudioId("fba6d7c5-3e22-45b6-8959-e0e001dd58d3")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_LC_DT30)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim ProvObj As OSimDeviceCore = Nothing
        MyBase.UnBind()

        ' The lookup is by name at bind time, so a Block9 core created after this call is not
        ' linked until Bind runs again.
        For Each ProvObj In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block9")
            MyBase.BindPort(ProvObj, "outp", "D30in_LCPF_Protection_State", ErrList)
        Next
    End Sub

	End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_LC_DT30
    Inherits InputComboBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_LC_DT30:InputComboBox"

    Private LastScanTime As TimeSpan
    Public Overridable Shadows Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_LC_DT30_InputComboBox_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_DT30", Me)

            Dim t As Type = Me.GetType
            Dim bt As Type = t.BaseType
            While Not bt Is Nothing
                Dim p As Reflection.PropertyInfo
                p = bt.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
                If Not p Is Nothing Then
                    p.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While
            ' The key "outp" must match the name the core's constructor gave the port.
            outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function
End Class
End Namespace

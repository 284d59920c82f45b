' Connects a combo-box input control to the simulation through a device core with one String
' output port. GetSimCore builds the core on its first call, sets it on any SimCore property found
' on the base types, and stores the core's port in outp. Bind links outp to
' D108in_Detection_Element_Status on each core named SubS_LC_SR.Block7. In_F_SCI_LC_D108 binds a
' separate port on the same cores.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.InputComboBox

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class In_F_SCI_LC_DT108_InputComboBox_In_SubS_LC_SR
    Inherits OSimDeviceCore
    Public Sub New(N As String, D As InputComboBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("2b91befe-76ee-468d-9457-2b479855c2e0")

        ' p is late-bound because it is declared As Object. The port constructor converts D to
        ' In_F_SCI_LC_DT108 at run time, and any other InputComboBox fails that conversion.
        Dim p As Object = New OutputPort_outp("outp", Me, D)
        p.SetStudioId("f5d30a28-b8a1-488e-a064-17b0fcb69a55")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_SCI_LC_DT108)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim ProvObj As OSimDeviceCore = Nothing
        MyBase.UnBind()

        ' Block7 is found by its full dotted name. A core registered under any other spelling is
        ' not matched.
        For Each ProvObj In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block7")
            MyBase.BindPort(ProvObj, "outp", "D108in_Detection_Element_Status", ErrList)
        Next
    End Sub

	End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_SCI_LC_DT108
    Inherits InputComboBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_SCI_LC_DT108:InputComboBox"

    Private LastScanTime As TimeSpan
    Public Overridable Shadows Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_SCI_LC_DT108_InputComboBox_In_SubS_LC_SR("SubS_LC_SR.In_F_SCI_LC_DT108", Me)

            Dim t As Type = Me.GetType
            Dim bt As Type = t.BaseType
            While Not bt Is Nothing
                Dim p As Reflection.PropertyInfo
                ' GetProperty finds public and non-public instance properties regardless of name
                ' case. Each base type that exposes SimCore receives the same instance.
                p = bt.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
                If Not p Is Nothing Then
                    p.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While
            outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function
End Class
End Namespace

' Connects a two-state slider control to the simulation through a device core with one Boolean
' output port. The control creates the core lazily in GetSimCore and shares it with base-type
' SimCore properties through reflection. It then takes back the core's port as outp. Bind clears
' the core's links and then wires outp to the D83in_Con_Use_Local_Operation port of every core
' named SubS_LC_SR.Block1.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.BoolSlider

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class In_F_LC_D83_BoolSlider_In_SubS_LC_SR
    Inherits OSimDeviceCore
    Public Sub New(N As String, D As BoolSlider)
        MyBase.New(D, N)
        MyBase.SetStudioId("3fc9723d-80d8-4569-89b9-aaa1cc6077e5")

        Dim p As Object = New OutputPort_outp("outp", Me, D)
        p.SetStudioId("0b0c1c83-15c5-4b46-80fb-81e6bdf74a78")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_LC_D83)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim ProvObj As OSimDeviceCore = Nothing
        MyBase.UnBind()

        For Each ProvObj In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block1")
            MyBase.BindPort(ProvObj, "outp", "D83in_Con_Use_Local_Operation", ErrList)
        Next
    End Sub

	End Class

''' <summary>
''' Makes the designer list this control in its toolbox.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_LC_D83
    Inherits BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_LC_D83:BoolSlider"

    Private LastScanTime As TimeSpan
    ''' <summary>
    ''' Only the first call builds the core, under the name SubS_LC_SR.In_F_LC_D83. Later calls skip
    ''' the block and return the same instance, so each control has exactly one core.
    ''' </summary>
    Public Overridable Shadows Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_LC_D83_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_D83", Me)

            Dim t As Type = Me.GetType
            Dim bt As Type = t.BaseType
            While Not bt Is Nothing
                Dim p As Reflection.PropertyInfo
                ' The search starts at the base type rather than this class and ignores case and
                ' visibility. Every ancestor that exposes a SimCore property therefore receives
                ' this same core.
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

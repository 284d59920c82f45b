' Exposes a Boolean slider control to the simulator as a device whose single Boolean output, outp,
' feeds several blocks. The control builds its core on the first GetSimCore call, shares that core
' with any base type exposing a SimCore property, and caches outp. Bind clears old links and
' connects outp to the PM 1n crucial block and to Blocks 3, 4 and 5.
Option Explicit On

Imports EULYNX_Profile.Controls.BoolSlider
Imports SySimFWK

Public Class PM1n_Active_BoolSlider_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore
    Public Sub New(ByVal N As String, ByVal D As BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("1d0f27a4-6e93-40f4-aa93-af5175d9d40b")
        ' Held as Object, so SetStudioId is bound late. D is converted to PM1n_Active for the
        ' port, so it has to be that control.
        Dim outp As Object = New OutputPort_outp("outp", Me, D)
        outp.SetStudioId("32ee5648-1b99-48e4-92bb-fcfec7bae4f9")
    End Sub
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore
        DestCore = Nothing
        ' Earlier links are cleared first, so each Bind starts from none.
        MyBase.UnBind()
        ' Every core registered under this name gets linked. With none registered, the loop runs
        ' zero times.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_2_PM_1n_Crucial")
            BindPort(DestCore, "outp", "D40in_Con_Active", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_3")
            BindPort(DestCore, "outp", "D26in_Con_PM1n_Crucial_Activation", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_4")
            BindPort(DestCore, "outp", "D26in_Con_PM1n_Crucial_Activation", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_5")
            BindPort(DestCore, "outp", "D26in_Con_PM1n_Crucial_Activation", ErrList)
        Next
    End Sub
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As PM1n_Active)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class PM1n_Active
    Inherits BoolSlider
    Implements OISimDevice
    Private LastScanTime As TimeSpan
    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String = "PM1n_Active:BoolSlider"
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Built once; later calls skip the reflection and the port lookup.
        If SimCore Is Nothing Then
            SimCore = New PM1n_Active_BoolSlider_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.PM1n_Active", Me)
            Dim MyType = Me.GetType
            Dim BaseType = MyType.BaseType
            ' GetProperty matches properties only, so the SimCore field declared here is skipped.
            ' Every base exposing SimCore, in any casing, receives this same core.
            Do While Not BaseType Is Nothing
                Dim PropInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                If Not PropInfo Is Nothing Then
                    PropInfo.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            Loop
            ' Fetches the port that the core's constructor registered as outp.
            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
End Class

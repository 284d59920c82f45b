Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports SMSupport

'SMGEnd

Public Class Out_Bl7_t32_PulseIndicator_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore
    ' This class binds the device to the environment and thus must be created once parent core is created
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        ' Call the constructor of the base class with the proper core type
        MyBase.New(D, N)
        ' D is later passed where an Out_Bl7_t32 is expected, so at run time it must be one. Any
        ' other PulseIndicator fails that conversion with an InvalidCastException.
        Me.SetStudioId("27a37ecc-524e-4dd5-8caf-b8d6cb41e296")
        ' Create instances of the supported input ports
        Dim inp As Object = New InputPort_inp("inp", Me, D)
        ' inp is typed As Object, so this call is bound late at run time and relies on Option
        ' Strict Off.
        inp.SetStudioId("3816c33c-ff23-4e4c-bbd9-a37174a0586a")
        'SMGStart
    End Sub
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_Bl7_t32)
            MyBase.New(N, Core, PortOwner)
            ' Define the bindings to Out Code
            'SMGEnd
        End Sub
    End Class

    Public Overrides Sub Bind(ErrList As OErrorList)
        ' Bind / Connect to internal ports of the parent and / or to the virtual ports
        'SMGStart
        MyBase.UnBind()
    End Sub
End Class
<System.ComponentModel.ToolboxItem(True)>
Public Class Out_Bl7_t32
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFWK.OISimDevice

    ''' <summary>
    ''' Declared WithEvents, so the Handles methods below only receive core events once GetSimCore
    ''' has assigned this field.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    ' Define Tooltip for the device
    Private _SySimTooltip As String = "Out_Bl7_t32:PulseIndicator"
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    ' Place holder for the device's core SMG state 
    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' The core is built on the first call only. Later calls return the same instance.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Create the device's core class
            SimCore = New Out_Bl7_t32_PulseIndicator_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Out_Bl7_t32", Me)
            'Set the SimCore property on the base classes of this control via reflection.
            Dim ThisType = Me.GetType()
            ' Each ancestor type that declares a SimCore property, public or not and in any letter
            ' case, receives this same core.
            Dim BaseType = ThisType.BaseType
            Do Until BaseType Is Nothing
                Dim MyPropInfo = BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                                                   System.Reflection.BindingFlags.Instance Or
                                                   System.Reflection.BindingFlags.Public Or
                                                   System.Reflection.BindingFlags.NonPublic)
                If MyPropInfo IsNot Nothing Then MyPropInfo.SetValue(Me, SimCore, Nothing)
                BaseType = BaseType.BaseType
            Loop

            ' This must come after the core exists, because the core constructor creates the port.
            ' The key must match the name "inp" given there.
            Me.inp = SimCore.GetInPorts("inp")

        End If
        Return SimCore
    End Function
    ''' <summary>
    ''' Runs on each advance raised by the core. A new Duration is built per call, so no Duration
    ''' object is reused across advances.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
        'SMGStart
        Dim Duration As New Duration
        SMQueueStep(Tm, Duration)
        'SMGEnd
    End Sub

    ''' <summary>
    ''' Start and end handlers pair up: initialization on simulation start, termination on
    ''' simulation end.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        'SMGStart
        SMGInitialize(False)
        'SMGEnd
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        'SMGStart
        SMGTerminate()
        'SMGEnd
    End Sub

End Class
'SMGEnd

' Defines a designer pulse-button control that builds its simulation core lazily on the first
' GetSimCore call. The same core is then pushed into every base class that exposes a SimCore
' property, and the core's outp output port is looked up and kept. The core class in the disabled
' block creates a PulsedOut port named outp in its constructor, which is the name GetSimCore
' expects to find.
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
<ToolboxItem(True)>
Public Class T49in_Enable_Or_Connect_PDI_EfeS
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' The default text joins the control's name and its base control kind; the Category and
    ''' Description attributes place it under SySim in the designer's property grid.
    ''' </summary>
    Private _SySimTooltip As String = "T49in_Enable_Or_Connect_PDI_EfeS:PulseButton"
    <Category("SySim"), Description("Control Tooltip")>
    Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' Gets SimCore instance
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Only the first call creates and wires the core. Later calls return the cached instance,
        ' so every caller shares one core and the port lookup runs once.
        If SimCore Is Nothing Then
            SimCore = New T49in_Enable_Or_Connect_PDI_EfeS_PulseButton_In_SubS_LS_SR("SubS_LS_SR.T49in_Enable_Or_Connect_PDI_EfeS", Me)

            'updating SimCore object for base classes
            Dim curtype As Type = Me.GetType
            ' The loop climbs from the immediate base type up to Object, whose BaseType is
            ' Nothing. Each base class declaring a SimCore property, of any visibility and matched
            ' case-insensitively, receives this same core instead of its own.
            While (curtype.BaseType IsNot Nothing)
                Dim pb As Reflection.PropertyInfo = curtype.BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If (pb IsNot Nothing) Then
                    pb.SetValue(Me, SimCore, Nothing)
                End If
                curtype = curtype.BaseType
            End While

            'adding reference for bus port outp
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function

    Dim LastScanTime As TimeSpan

End Class

#If False Then ' Repeat of the core in SubS_LS_SR.2.vb, which binds S_SCI_Gen; kept out of the build.
<System.ComponentModel.Description(".")>
Public Class T49in_Enable_Or_Connect_PDI_EfeS_PulseButton_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore


    ''' <summary>
    ''' Binding here only releases earlier child bindings; the core's sole port is an output, so
    ''' nothing is connected.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim cOutPortSameDev As SySimFWK.OSimDeviceCore = Nothing

        MyBase.UnBind() 'release all child devices (binded previously)

    End Sub

    ''' <summary>
    ''' The base constructor takes the control first and the name second, the reverse of this
    ''' signature. D is passed on as the port owner typed T49in_Enable_Or_Connect_PDI_EfeS, so any
    ''' other PulseButton fails that conversion at runtime.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("22c7dc4f-dc55-4566-8ab6-b5a533e53701")
        Dim o As Object
        ' Because o is typed Object, the SetStudioId call on the next line is resolved late-bound
        ' at runtime.
        o = New OutputPort_outp("outp", Me, D)
        o.SetStudioId("caf2f2d5-ef5a-4007-a010-2c203165b297")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T49in_Enable_Or_Connect_PDI_EfeS)
            MyBase.New(N, Core, CObj(PortOwner))
        End Sub
    End Class

End Class
#End If
End Namespace

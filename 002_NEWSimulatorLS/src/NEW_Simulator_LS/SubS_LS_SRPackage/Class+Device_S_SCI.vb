' Wraps form controls as simulation devices: BoolSlider-based devices that each offer one Boolean
' output port named outp, and an OutputTextBox core that offers one String input port named inp.
' Each pair has a core class that builds the port and binds it by name, and a control class whose
' GetSimCore lazily creates that core, shares it with base types through reflection and caches the
' port. The control classes shown here handle no simulation events, so they only give or take
' values through their ports.
Imports SySimFWK
Imports SMSupport
Imports VBSimLibs

Imports AtegoSySimControls

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
    ''' <summary>
    ''' Core for the D18in_Sensed_Dark slider, exposing its Boolean value as the output port outp.
    ''' </summary>
    Public Class D18in_Sensed_Dark_BoolSlider_In_SubS_LS_SR : Inherits OSimDeviceCore

        ''' <summary>
        ''' Bind only calls UnBind, so this core creates no links from its own side.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim e As OSimDeviceCore = Nothing
            MyBase.UnBind()
        End Sub

        ''' <summary>
        ''' D is the slider control; the port constructor takes a D18in_Sensed_Dark owner, so D must
        ''' be one at run time.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
            MyBase.New(D, N)
            MyBase.SetStudioId("017c84b4-24cb-40a0-a8f1-d194f2bf61e8")
            Dim e As Object = New OutputPort_outp("outp", Me, D)
            e.SetStudioId("79324cc1-063e-44b4-af53-76573c39ae83")
        End Sub

        ''' <summary>
        ''' A Boolean output, matching the two positions of the slider.
        ''' </summary>
        Class OutputPort_outp : Inherits OOutputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D18in_Sensed_Dark)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class ' End Class D18in_Sensed_Dark_BoolSlider_In_SubS_LS_SR
End Namespace
Namespace NEW_Simulator_LS.SubS_LS_SRPackage

    ''' <summary>
    ''' The designer-visible slider whose GetSimCore supplies the core for the simulation.
    ''' </summary>
    <Global.System.ComponentModel.ToolboxItem(True)>
    Public Class D18in_Sensed_Dark : Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider : Implements SySimFWK.OISimDevice

        Sub New()
            MyBase.New()
            _SySimTooltip = "D18in_Sensed_Dark:BoolSlider"
        End Sub

        ''' <summary>
        ''' Declared WithEvents, but this class has no Handles clauses, so assigning the core
        ''' attaches no handlers here.
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        Private _SySimTooltip As String
        <ComponentModel.Category("SySim")> _
        <ComponentModel.Description("Control Tooltip")> _
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property

        Private LastScanTime As TimeSpan

        ''' <summary>
        ''' Creates the core on the first call only; later calls return the cached instance.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If (SimCore Is Nothing) Then
                ' The core name SubS_LS_SR.D18in_Sensed_Dark is the string that name lookups match
                ' against.
                SimCore = New SubS_LS_SRPackage.D18in_Sensed_Dark_BoolSlider_In_SubS_LS_SR("SubS_LS_SR.D18in_Sensed_Dark", Me)
                Dim my_type As Type = Me.GetType
                Dim base_type As Type = my_type.BaseType
                Dim p As Reflection.PropertyInfo

                ' Writes the core into any SimCore property found on an ancestor type, matched
                ' case-insensitively, public or not, stopping when no base type is left.
                Do Until (base_type Is Nothing)

                    p = base_type.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance _
                        Or Reflection.BindingFlags.Public)
                    If p IsNot Nothing Then p.SetValue(Me, SimCore, Nothing)
                    base_type = base_type.BaseType
                Loop

                '''*** Get a direct reference to every OutPort
                outp = SimCore.GetOutPorts("outp")

            End If
            ' Only outp is cached, matching the single port created in the core constructor.
            Return SimCore
        End Function

    End Class ' End Class D18in_Sensed_Dark : Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider : Implements SySimFWK.OISimDevice
End Namespace
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
    ''' <summary>
    ''' Core for the D39in_Con_Last_PDI_Version slider; unlike D18in, its output is bound to a
    ''' partner.
    ''' </summary>
    Public Class D39in_Con_Last_PDI_Version_BoolSlider_In_SubS_LS_SR : Inherits OSimDeviceCore

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim e As OSimDeviceCore = Nothing
            MyBase.UnBind()
            ' Links this core's outp to the D39in_Con_Last_PDI_Version input on every core named
            ' SubS_LS_SR.S_SCI_Gen; with no such core, nothing is bound.
            For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
                MyBase.BindPort(e, "outp", "D39in_Con_Last_PDI_Version", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' D must be a D39in_Con_Last_PDI_Version at run time, since the port constructor takes
        ''' that owner type.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
            MyBase.New(D, N)
            MyBase.SetStudioId("aa03c71e-1165-4696-98e7-b4a909b02632")
            Dim e As Object = New OutputPort_outp("outp", Me, D)
            e.SetStudioId("ef49905d-ce6f-429a-9e80-d38454422231")
        End Sub

        ''' <summary>
        ''' The Boolean output carries the slider value that Bind sends on to S_SCI_Gen.
        ''' </summary>
        Class OutputPort_outp : Inherits OOutputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D39in_Con_Last_PDI_Version)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class ' End Class D39in_Con_Last_PDI_Version_BoolSlider_In_SubS_LS_SR
End Namespace

Namespace NEW_Simulator_LS.SubS_LS_SRPackage

    ''' <summary>
    ''' The designer-visible slider paired with the core above, following the same lazy GetSimCore
    ''' pattern.
    ''' </summary>
    <Global.System.ComponentModel.ToolboxItem(True)>
    Public Class D39in_Con_Last_PDI_Version : Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider : Implements SySimFWK.OISimDevice

        Sub New()
            MyBase.New()
            _SySimTooltip = "D39in_Con_Last_PDI_Version:BoolSlider"
        End Sub

        Protected WithEvents SimCore As OSimDeviceCore

        Private _SySimTooltip As String
        <ComponentModel.Category("SySim")> _
        <ComponentModel.Description("Control Tooltip")> _
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property

        Private LastScanTime As TimeSpan

        ''' <summary>
        ''' The first call creates the core named SubS_LS_SR.D39in_Con_Last_PDI_Version, shares it
        ''' with base types and caches outp; later calls return that core.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If (SimCore Is Nothing) Then
                SimCore = New SubS_LS_SRPackage.D39in_Con_Last_PDI_Version_BoolSlider_In_SubS_LS_SR("SubS_LS_SR.D39in_Con_Last_PDI_Version", Me)
                Dim my_type As Type = Me.GetType
                Dim base_type As Type = my_type.BaseType
                Dim p As Reflection.PropertyInfo

                Do Until (base_type Is Nothing)

                    p = base_type.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance _
                        Or Reflection.BindingFlags.Public)
                    If p IsNot Nothing Then p.SetValue(Me, SimCore, Nothing)
                    base_type = base_type.BaseType
                Loop

                '''*** Get a direct reference to every OutPort
                outp = SimCore.GetOutPorts("outp")

            End If
            Return SimCore
        End Function

    End Class ' End Class D39in_Con_Last_PDI_Version : Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider : Implements SySimFWK.OISimDevice
End Namespace


Namespace NEW_Simulator_LS.SubS_LS_SRPackage
    ''' <summary>
    ''' Core for an OutputTextBox that shows a String value received on its single input port inp.
    ''' </summary>
    Public Class d52out_EST_EfeS_init_SubState_OutputTextBox_In_SubS_LS_SR : Inherits OSimDeviceCore

        ''' <summary>
        ''' Bind only calls UnBind, so this core creates no links from its own side.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim e As OSimDeviceCore = Nothing
            MyBase.UnBind()
        End Sub

        ''' <summary>
        ''' D is the text box control; the port constructor takes a d52out_EST_EfeS_init_SubState
        ''' owner, so D must be that type at run time.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            MyBase.SetStudioId("3049acb2-25ba-4ee1-8889-8d31cbe25bc7")
            Dim e As Object = New InputPort_inp("inp", Me, D)
            e.SetStudioId("5560fe4b-9d2b-4315-a109-e1bb44282405")
        End Sub

        ''' <summary>
        ''' A String input, matching the text shown by the box.
        ''' </summary>
        Class InputPort_inp : Inherits OInputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As d52out_EST_EfeS_init_SubState)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class ' End Class d52out_EST_EfeS_init_SubState_OutputTextBox_In_SubS_LS_SR
End Namespace

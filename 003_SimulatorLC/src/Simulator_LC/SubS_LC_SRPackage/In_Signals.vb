' Pairs each of eight form controls with a simulation device core that exposes the control's value
' as one output port named outp; for seven of the cores, Bind wires that port to a named input on
' other cores in the SubS_LC_SR group. The control side creates its core lazily in GetSimCore,
' passing itself as owner. It then pushes the core into any base-class property called SimCore and
' reads the outp port back from it. The core side builds the typed port in its constructor, and in
' Bind it looks up target cores by name and binds outp to an input on each. GetSimCore must run
' before anything can call Bind on a core, since the core does not exist until then. Port value
' types follow the control: PulsedOut for pulse buttons, Boolean for sliders, String for text and
' combo boxes.
Namespace Simulator_LC.SubS_LC_SRPackage


    ''' <summary>
    ''' Simulation core for the T21 pulse button. Its single output carries PulsedOut values and is
    ''' bound to the T21in_Formal_Telegram_Error input of each core named SubS_LC_SR.F_SCI.
    ''' </summary>
    Public Class In_F_SCI_T21_PulseButton_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore

        ''' <summary>
        ''' Runs the base UnBind first, then makes one BindPort call per core that
        ''' GetAllSimCoreNamed returns. For example, two matching cores give two bindings of the
        ''' same outp, and zero matches give none, with nothing written to ErrList by this method
        ''' itself.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim DevCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DevCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_SCI")
                ' The string outp is the same name given to the port built in New and looked up by
                ' GetOutPorts in the control, so renaming it in one place means renaming it in all
                ' three.
                BindPort(DevCore, "outp", "T21in_Formal_Telegram_Error", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' D is the owning control, and GetSimCore passes Me here. The port constructor below takes
        ''' D as an In_F_SCI_T21, so a PulseButton of any other class fails that conversion at run
        ''' time.
        ''' </summary>
        Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            ' The base constructor takes the control first and the name second, the reverse of
            ' this constructor's parameter order.
            MyBase.New(D, N)
            Me.SetStudioId("13743ba4-555e-4ca3-ac0a-ed948db3c51d")
            ' l1 is declared As Object, so the SetStudioId call on it is resolved late, at run
            ' time, instead of being checked when compiling.
            Dim l1 As Object
            l1 = New OutputPort_outp("outp", Me, D)
            l1.SetStudioId("675b7317-c407-4e7b-9fea-2bfc32a5e2c0")
        End Sub

        ''' <summary>
        ''' Output port type nested in the core; its generic argument fixes the value type of the
        ''' port, and its owner parameter ties it to one control class.
        ''' </summary>
        Public Class OutputPort_outp
            Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_F_SCI_T21)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class

    ''' <summary>
    ''' Pulse button control that also acts as a simulation device. ToolboxItem(True) lets it appear
    ''' in the forms designer toolbox.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_F_SCI_T21
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements SySimFWK.OISimDevice


        ''' <summary>
        ''' Creates the core only on the first call and returns the same instance on every later
        ''' call. The name passed to the core is SubS_LC_SR followed by this control's class name.
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Simulator_LC.SubS_LC_SRPackage.In_F_SCI_T21_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_F_SCI_T21", Me)
                ' Walks the ancestors from the immediate base type up to and including Object,
                ' never the runtime type itself. For an In_F_SCI_T21 instance, PulseButton is the
                ' first type checked. Each ancestor with a property named SimCore, in any case and
                ' of any visibility, receives the new core, so base-class code sees the same
                ' instance as this class.
                Dim cl As Type = Me.GetType()
                Do Until cl.BaseType Is Nothing
                    ' Without DeclaredOnly, GetProperty also returns inherited public and
                    ' protected properties. A property declared high in the chain may therefore be
                    ' found and set once at each level below it.
                    Dim Prop As System.Reflection.PropertyInfo = cl.BaseType.GetProperty("SimCore",
System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                    If Not Prop Is Nothing Then Prop.SetValue(Me, SimCore)
                    cl = cl.BaseType
                Loop
                ' outp is not declared in this class. It is assigned the port the core built in
                ' its constructor, found by the same name, and only after the reflection loop has
                ' handed the core to the base classes.
                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function

        ''' <summary>
        ''' Nothing until the first GetSimCore call. Because this is a field and not a property, the
        ''' GetProperty lookup never matches it.
        ''' </summary>
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

        ''' <summary>
        ''' Shown in the designer property grid under the SySim category. The default text joins the
        ''' control's class name and its control kind.
        ''' </summary>
        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "In_F_SCI_T21:PulseButton"
        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' Same pattern as the T21 core, but bound to the T22in_Content_Telegram_Error input. Both
    ''' pulse buttons therefore feed the same SubS_LC_SR.F_SCI cores through different inputs.
    ''' </summary>
    Public Class In_F_SCI_T22_PulseButton_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore

        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim DevCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DevCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_SCI")
                BindPort(DevCore, "outp", "T22in_Content_Telegram_Error", ErrList)
            Next
        End Sub

        Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Me.SetStudioId("8ed847fe-189d-4c0e-aac6-f7fca2969235")
            Dim l1 As Object
            l1 = New OutputPort_outp("outp", Me, D)
            l1.SetStudioId("bc0a7ffd-8ecc-4bd3-bcbb-2aef2c0688a0")
        End Sub

        Public Class OutputPort_outp
            Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            ''' <summary>
            ''' PortOwner is typed as In_F_SCI_T22, so this core can only be built for that control
            ''' class.
            ''' </summary>
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_F_SCI_T22)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class

    ''' <summary>
    ''' Second pulse button control; it differs from In_F_SCI_T21 only in its core class, core name
    ''' and tooltip text.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_F_SCI_T22
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements SySimFWK.OISimDevice


        ''' <summary>
        ''' The eight GetSimCore bodies in this namespace differ only in the core class and name, so
        ''' a change to the lazy creation or reflection step has to be repeated in each.
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Simulator_LC.SubS_LC_SRPackage.In_F_SCI_T22_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_F_SCI_T22", Me)
                Dim cl As Type = Me.GetType()
                Do Until cl.BaseType Is Nothing
                    Dim Prop As System.Reflection.PropertyInfo = cl.BaseType.GetProperty("SimCore",
System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                    If Not Prop Is Nothing Then Prop.SetValue(Me, SimCore)
                    cl = cl.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "In_F_SCI_T22:PulseButton"
        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' Core for the D23 slider with a Boolean output. Its Bind only calls the base UnBind and does
    ''' no lookup, so this output is bound to no other core.
    ''' </summary>
    Public Class In_S_SCI_D23_BoolSlider_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore

        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim DevCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
        End Sub

        Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
            MyBase.New(D, N)
            Me.SetStudioId("cb5b5bd3-f6ae-4beb-8019-40b49b8b6d72")
            Dim l1 As Object
            l1 = New OutputPort_outp("outp", Me, D)
            l1.SetStudioId("a4f132b4-9270-4bf2-9c21-ddb36c3dc8d7")
        End Sub

        Public Class OutputPort_outp
            Inherits SySimFWK.OOutputPort(Of Boolean)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_S_SCI_D23)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class

    ''' <summary>
    ''' Boolean slider control whose core is In_S_SCI_D23_BoolSlider_In_SubS_LC_SR, created the same
    ''' lazy way as the pulse button cores.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_S_SCI_D23
        Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Implements SySimFWK.OISimDevice


        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Simulator_LC.SubS_LC_SRPackage.In_S_SCI_D23_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_D23", Me)
                Dim cl As Type = Me.GetType()
                Do Until cl.BaseType Is Nothing
                    Dim Prop As System.Reflection.PropertyInfo = cl.BaseType.GetProperty("SimCore",
System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                    If Not Prop Is Nothing Then Prop.SetValue(Me, SimCore)
                    cl = cl.BaseType
                Loop
                ' The port fetched here is Boolean-typed, matching the slider's on and off state.
                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "In_S_SCI_D23:BoolSlider"
        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' String-valued core for the D3 text box, bound to D3in_Con_PDI_Version on each
    ''' SubS_LC_SR.F_SCI core.
    ''' </summary>
    Public Class In_S_SCI_D3_InputTextBox_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore

        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim DevCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DevCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_SCI")
                BindPort(DevCore, "outp", "D3in_Con_PDI_Version", ErrList)
            Next
        End Sub

        Sub New(N As String, D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)
            MyBase.New(D, N)
            Me.SetStudioId("f9bd44ce-8344-47b6-a62d-0729d98849a7")
            Dim l1 As Object
            l1 = New OutputPort_outp("outp", Me, D)
            l1.SetStudioId("c6128aba-1c51-4576-ae90-1deb8062d000")
        End Sub

        Public Class OutputPort_outp
            Inherits SySimFWK.OOutputPort(Of String)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_S_SCI_D3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class

    ''' <summary>
    ''' Text box control whose core exposes a String port. GetSimCore passes Me, which satisfies the
    ''' In_S_SCI_D3 owner type the port requires.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_S_SCI_D3
        Inherits EULYNX_Profile.Controls.InputTextBox.InputTextBox
        Implements SySimFWK.OISimDevice


        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Simulator_LC.SubS_LC_SRPackage.In_S_SCI_D3_InputTextBox_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_D3", Me)
                Dim cl As Type = Me.GetType()
                Do Until cl.BaseType Is Nothing
                    Dim Prop As System.Reflection.PropertyInfo = cl.BaseType.GetProperty("SimCore",
System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                    If Not Prop Is Nothing Then Prop.SetValue(Me, SimCore)
                    cl = cl.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "In_S_SCI_D3:InputTextBox"
        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' Boolean core for the D39 slider. It is the only core here that targets cores named
    ''' SubS_LC_SR.S_SCI, binding to their D39in_Con_Last_PDI_Version input.
    ''' </summary>
    Public Class In_S_SCI_D39_BoolSlider_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore

        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim DevCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DevCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.S_SCI")
                ' If no core named SubS_LC_SR.S_SCI exists, this loop does nothing and the slider
                ' stays unbound without any entry in ErrList from this method.
                BindPort(DevCore, "outp", "D39in_Con_Last_PDI_Version", ErrList)
            Next
        End Sub

        Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
            MyBase.New(D, N)
            Me.SetStudioId("3832724d-5dd1-4d8d-ade8-77f168b0a491")
            Dim l1 As Object
            l1 = New OutputPort_outp("outp", Me, D)
            l1.SetStudioId("57e723ff-2584-41a4-ad04-b284439576fc")
        End Sub

        Public Class OutputPort_outp
            Inherits SySimFWK.OOutputPort(Of Boolean)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_S_SCI_D39)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class

    ''' <summary>
    ''' Slider control paired with the D39 core. Unlike D23, its core does make a binding when Bind
    ''' runs.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_S_SCI_D39
        Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Implements SySimFWK.OISimDevice


        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Simulator_LC.SubS_LC_SRPackage.In_S_SCI_D39_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_D39", Me)
                Dim cl As Type = Me.GetType()
                Do Until cl.BaseType Is Nothing
                    Dim Prop As System.Reflection.PropertyInfo = cl.BaseType.GetProperty("SimCore",
System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                    If Not Prop Is Nothing Then Prop.SetValue(Me, SimCore)
                    cl = cl.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "In_S_SCI_D39:BoolSlider"
        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' String core for the D4 text box, bound to D4in_Con_Checksum_Data on each SubS_LC_SR.F_SCI
    ''' core. Together with T21, T22 and D3, that makes four inputs feeding the same target name.
    ''' </summary>
    Public Class In_S_SCI_D4_InputTextBox_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore

        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim DevCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DevCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_SCI")
                BindPort(DevCore, "outp", "D4in_Con_Checksum_Data", ErrList)
            Next
        End Sub

        Sub New(N As String, D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)
            MyBase.New(D, N)
            Me.SetStudioId("45ff661d-cbaa-4227-9469-13caa9bdfb66")
            Dim l1 As Object
            l1 = New OutputPort_outp("outp", Me, D)
            l1.SetStudioId("37b345e5-fc37-43bb-b723-92f7b4b1816b")
        End Sub

        Public Class OutputPort_outp
            Inherits SySimFWK.OOutputPort(Of String)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_S_SCI_D4)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class

    ''' <summary>
    ''' Text box control paired with the D4 core; its port carries String values.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_S_SCI_D4
        Inherits EULYNX_Profile.Controls.InputTextBox.InputTextBox
        Implements SySimFWK.OISimDevice


        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Simulator_LC.SubS_LC_SRPackage.In_S_SCI_D4_InputTextBox_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_D4", Me)
                Dim cl As Type = Me.GetType()
                Do Until cl.BaseType Is Nothing
                    Dim Prop As System.Reflection.PropertyInfo = cl.BaseType.GetProperty("SimCore",
System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                    If Not Prop Is Nothing Then Prop.SetValue(Me, SimCore)
                    cl = cl.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "In_S_SCI_D4:InputTextBox"
        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' String core for the DT1 combo box. It targets cores named SubS_LC_SR.Block4 and binds outp
    ''' to their d1in_Cd_Activation input.
    ''' </summary>
    Public Class In_S_SCI_LC_DT1_InputComboBox_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore

        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim DevCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DevCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block4")
                BindPort(DevCore, "outp", "d1in_Cd_Activation", ErrList)
            Next
        End Sub

        Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
            MyBase.New(D, N)
            Me.SetStudioId("639458fd-d000-4094-8aff-50e1e07daedb")
            Dim l1 As Object
            l1 = New OutputPort_outp("outp", Me, D)
            l1.SetStudioId("daee157a-009b-47e5-8992-81f908d8d384")
        End Sub

        Public Class OutputPort_outp
            Inherits SySimFWK.OOutputPort(Of String)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_S_SCI_LC_DT1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class

    ''' <summary>
    ''' Combo box control paired with the DT1 core; the port it reads back carries String values.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_S_SCI_LC_DT1
        Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Implements SySimFWK.OISimDevice


        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' The core name follows the same pattern as the other controls: SubS_LC_SR
                ' followed by the control class name.
                SimCore = New Simulator_LC.SubS_LC_SRPackage.In_S_SCI_LC_DT1_InputComboBox_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_LC_DT1", Me)
                Dim cl As Type = Me.GetType()
                Do Until cl.BaseType Is Nothing
                    Dim Prop As System.Reflection.PropertyInfo = cl.BaseType.GetProperty("SimCore",
System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                    If Not Prop Is Nothing Then Prop.SetValue(Me, SimCore)
                    cl = cl.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "In_S_SCI_LC_DT1:InputComboBox"
        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' String core for the DT3 combo box, bound to d3in_Cd_Local_Operation_Handover on each
    ''' SubS_LC_SR.Block4 core, so DT1 and DT3 share those target cores through separate inputs.
    ''' </summary>
    Public Class In_S_SCI_LC_DT3_InputComboBox_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore

        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim DevCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each DevCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block4")
                BindPort(DevCore, "outp", "d3in_Cd_Local_Operation_Handover", ErrList)
            Next
        End Sub

        Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
            MyBase.New(D, N)
            Me.SetStudioId("227d709a-527a-4e64-a0c6-373e209127ed")
            Dim l1 As Object
            l1 = New OutputPort_outp("outp", Me, D)
            l1.SetStudioId("7f66d19a-2902-4bd3-8772-c098c166461d")
        End Sub

        Public Class OutputPort_outp
            Inherits SySimFWK.OOutputPort(Of String)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_S_SCI_LC_DT3)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class

    ''' <summary>
    ''' Second combo box control; it differs from In_S_SCI_LC_DT1 only in its core class, core name
    ''' and tooltip text.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class In_S_SCI_LC_DT3
        Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Implements SySimFWK.OISimDevice


        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Simulator_LC.SubS_LC_SRPackage.In_S_SCI_LC_DT3_InputComboBox_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_LC_DT3", Me)
                Dim cl As Type = Me.GetType()
                Do Until cl.BaseType Is Nothing
                    Dim Prop As System.Reflection.PropertyInfo = cl.BaseType.GetProperty("SimCore",
System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                    If Not Prop Is Nothing Then Prop.SetValue(Me, SimCore)
                    cl = cl.BaseType
                Loop
                ' As in every control here, outp is set once, inside the first-call branch, and
                ' later calls leave it unchanged.
                outp = SimCore.GetOutPorts("outp")

            End If

            Return SimCore
        End Function

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "In_S_SCI_LC_DT3:InputComboBox"
        Private LastScanTime As TimeSpan
    End Class
End Namespace

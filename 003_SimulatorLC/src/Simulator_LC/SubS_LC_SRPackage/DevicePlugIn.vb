' Connects simulator test controls to named simulation cores of SubS_LC_SR. Each toolbox control
' (a pulse button or an output text box) implements OISimDevice and creates its own OSimDeviceCore
' the first time GetSimCore is called. The core registers one typed port. During Bind it looks up
' every core with a given name and connects its "outp" port to one named input there. Pulse
' buttons feed PulsedOut values into S_SCI, F_SCI or Hilf cores. The text-box cores only own a
' String input port and bind nothing themselves.
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls

Namespace Simulator_LC.SubS_LC_SRPackage
    ''' <summary>
    ''' Toolbox pulse button whose simulation core sends a PulsedOut pulse to the
    ''' T21in_Formal_Telegram_Error port of every core named SubS_LC_SR.S_SCI.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class In_S_SCI_T21
        Inherits PulseButton.PulseButton
        Implements OISimDevice

        ''' <summary>
        ''' Stays Nothing until the first GetSimCore call. After that it holds the one core this
        ''' control owns for its lifetime.
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            ' Lazy creation: only the first call builds the core and runs the reflection and port
            ' lookup below. Every later call returns the same instance.
            If SimCore Is Nothing Then
                ' The name string is the one other cores can find through GetAllSimCoreNamed.
                ' Passing Me makes this control the device the core and its port belong to.
                SimCore = New In_S_SCI_T21_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_T21", Me)
                Dim CurrType As Type = Me.GetType()
                ' The walk starts at the base type, not at this class. Here SimCore is a field, so
                ' GetProperty would not find it on this class anyway.
                Dim SearchType As Type = CurrType.BaseType
                Do While SearchType IsNot Nothing
                    ' Matches a property called SimCore in any case, public or not, declared on
                    ' that level of the hierarchy. For example, a base class exposing "simcore"
                    ' would still be found.
                    Dim Propinfo = SearchType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If Propinfo IsNot Nothing Then
                        ' Every base level that has such a property gets the same core object.
                        ' This way inherited control code sees the core created here. A level
                        ' without the property is skipped silently.
                        Propinfo.SetValue(Me, SimCore, Nothing)
                    End If
                    SearchType = SearchType.BaseType
                Loop
                ' The port local made in the core's constructor is discarded. This lookup by the
                ' name "outp" depends on that port having been attached to the core when it was
                ' built.
                outp = SimCore.GetOutPorts("outp")
            End If

            Return SimCore
        End Function

        ''' <summary>
        ''' These attributes place the tooltip under a "SySim" category in a designer property grid.
        ''' The default text follows the pattern control name, colon, control kind.
        ''' </summary>
        <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")>
        Public Property SySimTooltip As String = "In_S_SCI_T21:PulseButton"

        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' Simulation core behind In_S_SCI_T21. It holds the single PulsedOut output and wires it to
    ''' matching cores when Bind runs.
    ''' </summary>
    Public Class In_S_SCI_T21_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        ''' <summary>
        ''' The simulation master calls this to connect ports. Any binding problems are passed on
        ''' through ErrList instead of stopping the loop.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CmpInst As OSimDeviceCore = Nothing
            ' UnBind runs before any BindPort call. Each Bind therefore starts again from the
            ' cores that currently carry the name, rather than building on an earlier run.
            UnBind()

            ' Every core with this exact name is bound, whether there are none, one or several.
            ' With no match the loop body never runs and the output stays unconnected.
            For Each CmpInst In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.S_SCI")
                ' Links this core's "outp" port to the input port of that name on the target core.
                ' Both names must match the registered port names exactly.
                BindPort(CmpInst, "outp", "T21in_Formal_Telegram_Error", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' D is typed as the generic PulseButton. However, the port constructor below takes the
        ''' specific control type, so D must actually be an In_S_SCI_T21 or the implicit narrowing
        ''' fails at run time.
        ''' </summary>
        Public Sub New(N As String, D As PulseButton.PulseButton)

            ' The base constructor takes the device first and the name second, the reverse of this
            ' constructor's parameters.
            MyBase.New(D, N)

            ' Fixed identifier tying this core to its element in the modelling tool. It should not
            ' be edited by hand.
            SetStudioId("abda7c1f-57a2-4c74-a98f-50a16b74e59f")
            ' Declared As Object, so the SetStudioId call on the next line is resolved late, at
            ' run time.
            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            outp.SetStudioId("193125a8-edd5-4b5a-8f4c-2fb0c4437345")
        End Sub

        ''' <summary>
        ''' Output port typed to PulsedOut. Only the port name, core and owning control are passed
        ''' through; all behaviour comes from OOutputPort.
        ''' </summary>
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            ''' <summary>
            ''' PortOwner is the concrete control type, which ties this port to one control class.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_T21)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Same lazy core set-up as In_S_SCI_T21. This button targets the T22 input on S_SCI cores
    ''' instead.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class In_S_SCI_T22
        Inherits PulseButton.PulseButton
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' The core name "SubS_LC_SR.In_S_SCI_T22" must stay unique to this control so name
                ' lookups do not confuse it with the T21 button.
                SimCore = New In_S_SCI_T22_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_T22", Me)
                Dim CurrType As Type = Me.GetType()
                Dim SearchType As Type = CurrType.BaseType
                Do While SearchType IsNot Nothing
                    Dim Propinfo = SearchType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If Propinfo IsNot Nothing Then
                        Propinfo.SetValue(Me, SimCore, Nothing)
                    End If
                    SearchType = SearchType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If

            Return SimCore
        End Function

        <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")>
        Public Property SySimTooltip As String = "In_S_SCI_T22:PulseButton"

        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' Core for In_S_SCI_T22. Its Bind follows the same pattern with a different target port.
    ''' </summary>
    Public Class In_S_SCI_T22_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CmpInst As OSimDeviceCore = Nothing
            UnBind()

            For Each CmpInst In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.S_SCI")
                ' Pulses from this button reach T22in_Content_Telegram_Error on each S_SCI core.
                ' The T21 button feeds the formal-error input.
                BindPort(CmpInst, "outp", "T22in_Content_Telegram_Error", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As PulseButton.PulseButton)

            MyBase.New(D, N)

            SetStudioId("02aefce4-733b-42ba-96e6-15f682860305")
            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            outp.SetStudioId("b7d21dfe-a069-4826-bb63-c18b0dc66286")
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_T22)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Pulse button whose core binds to two kinds of target core rather than one.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class In_S_SCI_T5
        Inherits PulseButton.PulseButton
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New In_S_SCI_T5_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_S_SCI_T5", Me)
                Dim CurrType As Type = Me.GetType()
                Dim SearchType As Type = CurrType.BaseType
                Do While SearchType IsNot Nothing
                    Dim Propinfo = SearchType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If Propinfo IsNot Nothing Then
                        Propinfo.SetValue(Me, SimCore, Nothing)
                    End If
                    SearchType = SearchType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If

            Return SimCore
        End Function

        <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")>
        Public Property SySimTooltip As String = "In_S_SCI_T5:PulseButton"

        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' Core for In_S_SCI_T5. Its single output is fanned out to F_SCI and S_SCI cores.
    ''' </summary>
    Public Class In_S_SCI_T5_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CmpInst As OSimDeviceCore = Nothing
            UnBind()

            ' F_SCI cores are bound first, then S_SCI cores. If two F_SCI and one S_SCI core
            ' exist, three BindPort calls are made on the same "outp" port.
            For Each CmpInst In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_SCI")
                BindPort(CmpInst, "outp", "T5in_SCP_Connection_Established", ErrList)
            Next

            ' Both loops use the same target port name, so every matching core on either side must
            ' declare T5in_SCP_Connection_Established.
            For Each CmpInst In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.S_SCI")
                BindPort(CmpInst, "outp", "T5in_SCP_Connection_Established", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As PulseButton.PulseButton)

            MyBase.New(D, N)

            SetStudioId("83174dda-8660-4027-b6aa-dc4f8d852934")
            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            outp.SetStudioId("11efe71d-6d36-4ba1-8386-8c7ed5f3d579")
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_S_SCI_T5)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Pulse button whose pulses go to Hilf cores rather than to S_SCI or F_SCI.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class In_SMI_T10
        Inherits PulseButton.PulseButton
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New In_SMI_T10_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_SMI_T10", Me)
                Dim CurrType As Type = Me.GetType()
                Dim SearchType As Type = CurrType.BaseType
                Do While SearchType IsNot Nothing
                    Dim Propinfo = SearchType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If Propinfo IsNot Nothing Then
                        Propinfo.SetValue(Me, SimCore, Nothing)
                    End If
                    SearchType = SearchType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If

            Return SimCore
        End Function

        <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")>
        Public Property SySimTooltip As String = "In_SMI_T10:PulseButton"

        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' Core for In_SMI_T10. It binds its output to every core named SubS_LC_SR.Hilf.
    ''' </summary>
    Public Class In_SMI_T10_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CmpInst As OSimDeviceCore = Nothing
            UnBind()

            ' The four SMI buttons (T7, T8, T9, T10) all search for Hilf cores. They differ only
            ' in the Hilf input they feed.
            For Each CmpInst In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Hilf")
                BindPort(CmpInst, "outp", "HilfMDM_Triggered_Reset", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As PulseButton.PulseButton)

            MyBase.New(D, N)

            SetStudioId("4c8ec422-1cf3-4374-bf30-81fb9c0f4ee5")
            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            outp.SetStudioId("50636549-8a56-485f-a798-eac351aef990")
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_SMI_T10)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Pulse button feeding the HilfFinished_Data_Update input on Hilf cores.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class In_SMI_T7
        Inherits PulseButton.PulseButton
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New In_SMI_T7_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_SMI_T7", Me)
                Dim CurrType As Type = Me.GetType()
                Dim SearchType As Type = CurrType.BaseType
                Do While SearchType IsNot Nothing
                    Dim Propinfo = SearchType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If Propinfo IsNot Nothing Then
                        Propinfo.SetValue(Me, SimCore, Nothing)
                    End If
                    SearchType = SearchType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If

            Return SimCore
        End Function

        <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")>
        Public Property SySimTooltip As String = "In_SMI_T7:PulseButton"

        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' Core for In_SMI_T7. Same construction and Bind pattern as the other pulse cores.
    ''' </summary>
    Public Class In_SMI_T7_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CmpInst As OSimDeviceCore = Nothing
            UnBind()

            For Each CmpInst In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Hilf")
                BindPort(CmpInst, "outp", "HilfFinished_Data_Update", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As PulseButton.PulseButton)

            MyBase.New(D, N)

            SetStudioId("7a5e51aa-8043-4305-917b-449ffa6b8f67")
            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            outp.SetStudioId("d33a55a9-85de-4141-9e2d-5a778ea35885")
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_SMI_T7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Pulse button feeding the HilfMDM_Maintenance_Commanded input on Hilf cores.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class In_SMI_T8
        Inherits PulseButton.PulseButton
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New In_SMI_T8_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_SMI_T8", Me)
                Dim CurrType As Type = Me.GetType()
                Dim SearchType As Type = CurrType.BaseType
                Do While SearchType IsNot Nothing
                    Dim Propinfo = SearchType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If Propinfo IsNot Nothing Then
                        Propinfo.SetValue(Me, SimCore, Nothing)
                    End If
                    SearchType = SearchType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If

            Return SimCore
        End Function

        <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")>
        Public Property SySimTooltip As String = "In_SMI_T8:PulseButton"

        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' Core for In_SMI_T8, bound to Hilf cores through its single output.
    ''' </summary>
    Public Class In_SMI_T8_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CmpInst As OSimDeviceCore = Nothing
            UnBind()

            For Each CmpInst In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Hilf")
                BindPort(CmpInst, "outp", "HilfMDM_Maintenance_Commanded", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As PulseButton.PulseButton)

            MyBase.New(D, N)

            SetStudioId("b7ed419f-b70d-4f9d-8932-7798fb89b1ab")
            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            outp.SetStudioId("7acbeb61-7277-4fd6-81b1-63b8e0c4e06c")
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_SMI_T8)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Pulse button feeding the HilfMDM_Reboot_Required input on Hilf cores.
    ''' </summary>
    <ToolboxItem(True)>
    Public Class In_SMI_T9
        Inherits PulseButton.PulseButton
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New In_SMI_T9_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_SMI_T9", Me)
                Dim CurrType As Type = Me.GetType()
                Dim SearchType As Type = CurrType.BaseType
                Do While SearchType IsNot Nothing
                    Dim Propinfo = SearchType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If Propinfo IsNot Nothing Then
                        Propinfo.SetValue(Me, SimCore, Nothing)
                    End If
                    SearchType = SearchType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If

            Return SimCore
        End Function

        <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")>
        Public Property SySimTooltip As String = "In_SMI_T9:PulseButton"

        Private LastScanTime As TimeSpan
    End Class

    ''' <summary>
    ''' Core for In_SMI_T9, bound to Hilf cores through its single output.
    ''' </summary>
    Public Class In_SMI_T9_PulseButton_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CmpInst As OSimDeviceCore = Nothing
            UnBind()

            For Each CmpInst In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Hilf")
                BindPort(CmpInst, "outp", "HilfMDM_Reboot_Required", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As PulseButton.PulseButton)

            MyBase.New(D, N)

            SetStudioId("b6acb69d-0b11-440c-8cf4-aa1fe7fd3aac")
            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            outp.SetStudioId("a9a4afef-55b5-4766-863a-6b431eae19be")
        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_SMI_T9)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Display control rather than a pulse source. Its core owns an input port, and the lookup in
    ''' GetSimCore reads "inp" instead of "outp".
    ''' </summary>
    <ToolboxItem(True)>
    Public Class Out_D80
        Inherits OutputTextBox.OutputTextBox
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Out_D80_OutputTextBox_In_SubS_LC_SR("SubS_LC_SR.Out_D80", Me)
                Dim CurrType As Type = Me.GetType()
                Dim SearchType As Type = CurrType.BaseType
                Do While SearchType IsNot Nothing
                    Dim Propinfo = SearchType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If Propinfo IsNot Nothing Then
                        Propinfo.SetValue(Me, SimCore, Nothing)
                    End If
                    SearchType = SearchType.BaseType
                Loop
                ' The core registers its port under "inp", so this must use GetInPorts. A lookup
                ' with GetOutPorts would not find it.
                inp = SimCore.GetInPorts("inp")
            End If

            Return SimCore
        End Function

        <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")>
        Public Property SySimTooltip As String = "Out_D80:OutputTextBox"

        Private LastScanTime As TimeSpan

    End Class

    ''' <summary>
    ''' Core for Out_D80. Its only port is a String input, so it has nothing of its own to bind
    ''' outward.
    ''' </summary>
    Public Class Out_D80_OutputTextBox_In_SubS_LC_SR
        Inherits OSimDeviceCore

        ''' <summary>
        ''' Only UnBind is called here. No BindPort runs from this core, and any connection to its
        ''' input has to be made from the other end.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CmpInst As OSimDeviceCore = Nothing
            UnBind()
        End Sub

        ''' <summary>
        ''' D arrives as the generic OutputTextBox. It must really be an Out_D80, because the input
        ''' port constructor requires that type.
        ''' </summary>
        Public Sub New(N As String, D As OutputTextBox.OutputTextBox)

            MyBase.New(D, N)

            SetStudioId("769e1ccc-a90e-43aa-9209-d8179c4b19e2")
            Dim inp As Object = New InputPort_inp("inp", Me, D)
            inp.SetStudioId("6107b112-438d-482a-afc5-6abc5949ab06")
        End Sub

        ''' <summary>
        ''' String-typed input port whose owner is the Out_D80 control.
        ''' </summary>
        Public Class InputPort_inp
            Inherits OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_D80)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Core with the same shape as the Out_D80 core, but with its own studio identifiers. Its port
    ''' owner is Out_d91.
    ''' </summary>
    Public Class Out_d91_OutputTextBox_In_SubS_LC_SR
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim CmpInst As OSimDeviceCore = Nothing
            UnBind()
        End Sub

        Public Sub New(N As String, D As OutputTextBox.OutputTextBox)

            MyBase.New(D, N)

            SetStudioId("3cd7c042-559c-49be-8a74-2831f21e1956")
            Dim inp As Object = New InputPort_inp("inp", Me, D)
            inp.SetStudioId("bd63658d-16b2-4090-8057-57a7f0cb1836")
        End Sub

        Public Class InputPort_inp
            Inherits OInputPort(Of String)

            ''' <summary>
            ''' The owner must be an Out_d91. An OutputTextBox of any other class passed as D fails
            ''' the conversion when the port is created.
            ''' </summary>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_d91)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class

End Namespace

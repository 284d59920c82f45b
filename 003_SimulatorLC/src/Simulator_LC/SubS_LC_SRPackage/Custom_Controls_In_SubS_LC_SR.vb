' Connects form controls on the SubS_LC_SR panel to the SySim simulation by pairing each control
' class with an OSimDeviceCore subclass. A control builds its core lazily in GetSimCore, pushes
' that core into any SimCore property on its base classes, then fetches the core's "outp" port.
' Each core constructor creates its ports and tags them with identifiers. Bind later clears old
' links and connects those ports by name to every core found under a "SubS_LC_SR." name. A core
' therefore exists only after its control's GetSimCore has run, and the port names used in
' constructors, GetOutPorts and BindPort calls have to agree.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports Simulation_Package

Namespace Simulator_LC.SubS_LC_SRPackage
''' <summary>
''' ToolboxItem(True) lets the designer offer this integer input box in the toolbox; the simulation
''' link is built on the first GetSimCore call, not in the constructor.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class D3in_Con_PDI_Version
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements OISimDevice


    Private LastScanTime As TimeSpan
    Public Sub New()
        MyBase.New()
    End Sub



    ''' <summary>
    ''' Stays Nothing until GetSimCore runs; that method fills this field and copies the same core
    ''' into base-class SimCore properties, so all levels share one instance. WithEvents lets
    ''' handlers in this class use Handles on the core's events.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' The default text is the control name, a colon and the base control type; the Category and
    ''' Description attributes place the property under "SySim" in the designer's property grid.
    ''' </summary>
    Private _SySimTooltip As String = "D3in_Con_PDI_Version:InputIntegerBox"
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' The Nothing check means the core is created once per control instance, and every later call
    ''' returns that same core.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The core name joins the "SubS_LC_SR." prefix with the control name, the same form
            ' other cores pass to GetAllSimCoreNamed when binding, so this string must stay in
            ' step with those lookups.
            Me.SimCore = New D3in_Con_PDI_Version_InputIntegerBox_In_SubS_LC_SR("SubS_LC_SR.D3in_Con_PDI_Version", Me)
            Dim t As Type = Me.GetType
            ' The walk starts at the base type, not at Me.GetType, and climbs up to Object; every
            ' ancestor type on which a property called SimCore can be found, in any casing and of
            ' any visibility, gets the new core assigned.
            Dim bt As Type = t.BaseType
            While (Not bt Is Nothing)
                Dim pi As System.Reflection.PropertyInfo = bt.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                System.Reflection.BindingFlags.Instance Or
                System.Reflection.BindingFlags.Public Or
                System.Reflection.BindingFlags.NonPublic)
                If pi IsNot Nothing Then
                    ' SetValue with Nothing as the index argument targets a non-indexed property;
                    ' the SimCore member of this class is a field, so it is assigned directly
                    ' above rather than here.
                    pi.SetValue(Me, Me.SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While

            ' Runs after SimCore is assigned. It looks up the ports named "outp" that the core
            ' constructor created and stores them in the inherited outp member, so this string
            ' must match the name given there.
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function
End Class


''' <summary>
''' Simulation-side core for the D4in_Con_Checksum_Data control; it owns one Int32 output port and
''' links it to the S_SCI cores.
''' </summary>
Public Class D4in_Con_Checksum_Data_InputIntegerBox_In_SubS_LC_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' Rebuilds this core's links from scratch; calling UnBind first keeps a repeated Bind from
    ''' adding a second copy of each connection.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim bindcore As OSimDeviceCore
        bindcore = Nothing
        Me.UnBind()
        ' Every core registered under this name gets a link, so zero matches bind nothing and two
        ' matches give two links. The first port name is this core's own port, the second is the
        ' port on the other core, and ErrList is passed through to BindPort.
        For Each bindcore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.S_SCI")
            Me.BindPort(bindcore, "outp", "D4in_Con_Checksum_Data", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' Typed Int32 output whose owner parameter is the concrete D4in_Con_Checksum_Data control, not
    ''' the general input box.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits OOutputPort (Of Int32)


        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As D4in_Con_Checksum_Data)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class


    ''' <summary>
    ''' D is typed as a plain InputIntegerBox but is handed to a port constructor that wants
    ''' D4in_Con_Checksum_Data, so the implicit conversion succeeds only when D is that control,
    ''' which GetSimCore ensures by passing Me. The base constructor takes the device first and the
    ''' name second.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        ' Tags the core with a fixed identifier, separate from the one given to its port below.
        Me.SetStudioId("9c42ad48-75a1-422a-8ca6-4b9eef7b5cfd")

        ' The port is held only in a local declared As Object, so the SetStudioId on the next line
        ' is a late-bound call; later access to the port goes through the core by the name "outp".
        Dim p As Object = New OutputPort_outp("outp", Me, D)
        p.SetStudioId("93639d04-46f3-4a78-87b8-d368027645e2")

    End Sub

End Class

''' <summary>
''' Follows the same pattern as D3in_Con_PDI_Version: an integer input box that creates its core on
''' the first GetSimCore call.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class D4in_Con_Checksum_Data
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements OISimDevice


    Private LastScanTime As TimeSpan
    Public Sub New()
        MyBase.New()
    End Sub



    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "D4in_Con_Checksum_Data:InputIntegerBox"
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    ''' <summary>
    ''' The name built here, "SubS_LC_SR.D4in_Con_Checksum_Data", identifies the core whose Bind
    ''' links its "outp" port to the D4in_Con_Checksum_Data port of each "SubS_LC_SR.S_SCI" core.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            Me.SimCore = New D4in_Con_Checksum_Data_InputIntegerBox_In_SubS_LC_SR("SubS_LC_SR.D4in_Con_Checksum_Data", Me)
            Dim t As Type = Me.GetType
            Dim bt As Type = t.BaseType
            While (Not bt Is Nothing)
                Dim pi As System.Reflection.PropertyInfo = bt.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                System.Reflection.BindingFlags.Instance Or
                System.Reflection.BindingFlags.Public Or
                System.Reflection.BindingFlags.NonPublic)
                If pi IsNot Nothing Then
                    pi.SetValue(Me, Me.SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While

            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function
End Class


''' <summary>
''' Core for the D65in_Con_Use_Pre_Activation slider, with one Boolean output linked to the Block4
''' cores.
''' </summary>
Public Class D65in_Con_Use_Pre_Activation_BoolSlider_In_SubS_LC_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim bindcore As OSimDeviceCore
        bindcore = Nothing
        Me.UnBind()
        ' Block4 also receives the Use_Isolation slider's output, so each Block4 core collects
        ' both Boolean settings on differently named ports.
        For Each bindcore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block4")
            Me.BindPort(bindcore, "outp", "D65in_Con_Use_Pre_Activation", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort (Of Boolean)


        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As D65in_Con_Use_Pre_Activation)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class


    ''' <summary>
    ''' The constructor takes any BoolSlider, but the port constructor needs
    ''' D65in_Con_Use_Pre_Activation, so only that slider class can be passed in without a
    ''' conversion failure.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("8cda0661-8f8e-4ad8-8bc2-890b06c21b81")

        Dim p As Object = New OutputPort_outp("outp", Me, D)
        p.SetStudioId("63c4c104-c3d8-4c13-927b-4ca5ab8f11aa")

    End Sub

End Class

''' <summary>
''' The Boolean slider counterpart of the integer boxes above; its GetSimCore wires up the same way
''' but builds the slider core.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class D65in_Con_Use_Pre_Activation
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice


    Private LastScanTime As TimeSpan
    Public Sub New()
        MyBase.New()
    End Sub



    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "D65in_Con_Use_Pre_Activation:BoolSlider"
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            Me.SimCore = New D65in_Con_Use_Pre_Activation_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.D65in_Con_Use_Pre_Activation", Me)
            Dim t As Type = Me.GetType
            Dim bt As Type = t.BaseType
            While (Not bt Is Nothing)
                Dim pi As System.Reflection.PropertyInfo = bt.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                System.Reflection.BindingFlags.Instance Or
                System.Reflection.BindingFlags.Public Or
                System.Reflection.BindingFlags.NonPublic)
                If pi IsNot Nothing Then
                    pi.SetValue(Me, Me.SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While

            ' As with the integer boxes, this reads back the "outp" port of the core just made;
            ' before the first GetSimCore call, the inherited outp member keeps whatever the base
            ' class set.
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function
End Class


''' <summary>
''' Same shape as the pre-activation core, with the output bound to Block4's D67in_Con_Use_Isolation
''' port.
''' </summary>
Public Class D67in_Con_Use_Isolation_BoolSlider_In_SubS_LC_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim bindcore As OSimDeviceCore
        bindcore = Nothing
        Me.UnBind()
        For Each bindcore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block4")
            Me.BindPort(bindcore, "outp", "D67in_Con_Use_Isolation", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort (Of Boolean)


        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As D67in_Con_Use_Isolation)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class


    ''' <summary>
    ''' D must be a D67in_Con_Use_Isolation slider for the port constructor's owner argument to
    ''' convert.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("619878c7-997f-46a0-8bd2-1e6859b1b1fe")

        Dim p As Object = New OutputPort_outp("outp", Me, D)
        p.SetStudioId("5c05542a-505a-436b-9b5a-ccc601f0e414")

    End Sub

End Class

''' <summary>
''' Slider whose GetSimCore creates the core named "SubS_LC_SR.D67in_Con_Use_Isolation".
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class D67in_Con_Use_Isolation
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice


    Private LastScanTime As TimeSpan
    Public Sub New()
        MyBase.New()
    End Sub



    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "D67in_Con_Use_Isolation:BoolSlider"
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            Me.SimCore = New D67in_Con_Use_Isolation_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.D67in_Con_Use_Isolation", Me)
            Dim t As Type = Me.GetType
            Dim bt As Type = t.BaseType
            While (Not bt Is Nothing)
                Dim pi As System.Reflection.PropertyInfo = bt.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                System.Reflection.BindingFlags.Instance Or
                System.Reflection.BindingFlags.Public Or
                System.Reflection.BindingFlags.NonPublic)
                If pi IsNot Nothing Then
                    pi.SetValue(Me, Me.SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While

            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function
End Class


''' <summary>
''' Core for an F_EST_EfeS device. It holds two configuration inputs, six pulsed trigger inputs, two
''' String state outputs and two bidirectional ports carrying EST_SCI_GEN and EST_SMI_GEN values.
''' </summary>
Public Class F_EST_F_EST_EfeS_In_SubS_LC_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' Seven lookups each bind one of this core's ports to a port on every core of the given name.
    ''' d51out_EST_EfeS_State goes to four targets, so the state string fans out to Block2, Block6,
    ''' Block8 and Out_F_EST_D51.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim bindcore As OSimDeviceCore
        bindcore = Nothing
        Me.UnBind()
        For Each bindcore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block2")
            Me.BindPort(bindcore, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next
        For Each bindcore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block6")
            Me.BindPort(bindcore, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next
        For Each bindcore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block8")
            Me.BindPort(bindcore, "d51out_EST_EfeS_State", "d51out_EST_EfeS_State", ErrList)
        Next
        ' Output cores receive the value on their "inp" port; the d52 sub-state string is sent
        ' only to the Out_F_EST_d52 core.
        For Each bindcore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_F_EST_D51")
            Me.BindPort(bindcore, "d51out_EST_EfeS_State", "inp", ErrList)
        Next
        For Each bindcore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_F_EST_d52")
            Me.BindPort(bindcore, "d52out_EST_EfeS_init_SubState", "inp", ErrList)
        Next
        ' BindIOPort links the two-way ports: p2inout pairs with the F_SCI port of the same name,
        ' while p3inout pairs with the Hilf core's SMI_Gen port.
        For Each bindcore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_SCI")
            Me.BindIOPort(bindcore, "p2inout", "p2inout", ErrList)
        Next
        For Each bindcore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Hilf")
            Me.BindIOPort(bindcore, "p3inout", "SMI_Gen", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' The two configuration inputs are created in the constructor, but no call in Bind names them,
    ''' so this Bind does not connect them.
    ''' </summary>
    Public Class InputPort_D20in_Con_MDM_Used
        Inherits OInputPort (Of Boolean)


        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As F_EST)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class InputPort_D21in_Con_tmax_No_Maintenance
        Inherits OInputPort (Of Int32)


        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As F_EST)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class OutputPort_d51out_EST_EfeS_State
        Inherits OOutputPort (Of String)


        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As F_EST)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class OutputPort_d52out_EST_EfeS_init_SubState
        Inherits OOutputPort (Of String)


        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As F_EST)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    ''' <summary>
    ''' Carries EST_SCI_GEN values both ways; the constructor asks for a conjugation check and marks
    ''' this end as conjugated.
    ''' </summary>
    Public Class InputOutputPort_p2inout
        Inherits OInputOutputPort(Of EST_SCI_GEN)

        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As F_EST)
            MyBase.New(N, Core, PortOwner)
            Me.SetNeedsConjugatedCheck(True)
            ' p3inout below is set to False instead, so the two IO ports of this core take
            ' opposite conjugation settings.
            Me.SetConjugated(True)
        End Sub
    End Class

    Public Class InputOutputPort_p3inout
        Inherits OInputOutputPort(Of EST_SMI_GEN)

        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As F_EST)
            MyBase.New(N, Core, PortOwner)
            Me.SetNeedsConjugatedCheck(True)
            Me.SetConjugated(False)
        End Sub
    End Class

    ''' <summary>
    ''' The PulsedIn inputs T1 to T5 and T7 all share this form; they differ only in name and are
    ''' created in order in the core constructor.
    ''' </summary>
    Public Class InputPort_T1in_Power_On_Detected
        Inherits OInputPort(Of PulsedIn)

        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As F_EST)
            MyBase.New(N, Core, PortOwner)

        End Sub


    End Class

    Public Class InputPort_T2in_Power_Off_Detected
        Inherits OInputPort(Of PulsedIn)

        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As F_EST)
            MyBase.New(N, Core, PortOwner)

        End Sub


    End Class

    Public Class InputPort_T3in_Reset
        Inherits OInputPort(Of PulsedIn)

        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As F_EST)
            MyBase.New(N, Core, PortOwner)

        End Sub


    End Class

    Public Class InputPort_T4in_Booted
        Inherits OInputPort(Of PulsedIn)

        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As F_EST)
            MyBase.New(N, Core, PortOwner)

        End Sub


    End Class

    Public Class InputPort_T5in_SIL_Not_Fulfilled
        Inherits OInputPort(Of PulsedIn)

        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As F_EST)
            MyBase.New(N, Core, PortOwner)

        End Sub


    End Class

    Public Class InputPort_T7in_Invalid_Or_Missing_Basic_Data
        Inherits OInputPort(Of PulsedIn)

        Public Sub New(ByVal N As String,
        ByVal Core As OSimDeviceCore,
        ByVal PortOwner As F_EST)
            MyBase.New(N, Core, PortOwner)

        End Sub


    End Class


    ''' <summary>
    ''' Creates the ports in one pass and tags each with its own identifier. The names given here
    ''' are the ones that the BindPort and BindIOPort calls in Bind refer to, so renaming a port
    ''' means changing both places.
    ''' </summary>
    Public Sub New(N As String, D As F_EST_EfeS)
        MyBase.New(D, N)
        Me.SetStudioId("8acdeba1-5622-445c-8511-09729b014165")

        ' D is an F_EST_EfeS, while each port constructor expects an F_EST owner, so this relies
        ' on D converting to F_EST at run time.
        Dim i1 As Object = New InputPort_D20in_Con_MDM_Used("D20in_Con_MDM_Used", Me, D)
        i1.SetStudioId("004dc425-2ba7-4224-b09f-dab0f97a9a1e")

        Dim i2 As Object = New InputPort_D21in_Con_tmax_No_Maintenance("D21in_Con_tmax_No_Maintenance", Me, D)
        i2.SetStudioId("e9b18c78-188e-4f6a-8a8b-ce20ffd5efc0")

        Dim p1 As Object = New OutputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)
        p1.SetStudioId("068b5eaf-dad0-4962-be34-ec4ab66ade99")

        Dim p2 As Object = New OutputPort_d52out_EST_EfeS_init_SubState("d52out_EST_EfeS_init_SubState", Me, D)
        p2.SetStudioId("ab0e3f65-0388-451c-bdf6-da35185ce634")

        Dim pio1 As Object = New InputOutputPort_p2inout("p2inout", Me, D)
        pio1.SetStudioId("ccd6752c-bdd0-4f62-b942-0c57635352e9")

        Dim pio2 As Object = New InputOutputPort_p3inout("p3inout", Me, D)
        pio2.SetStudioId("e23c3979-2d9e-4045-8fce-0bb5283dd44d")

        Dim i3 As Object = New InputPort_T1in_Power_On_Detected("T1in_Power_On_Detected", Me, D)
        i3.SetStudioId("3555008c-6781-4b38-96fa-45d277241858")

        Dim i4 As Object = New InputPort_T2in_Power_Off_Detected("T2in_Power_Off_Detected", Me, D)
        i4.SetStudioId("5ee001ad-48d2-437c-b04a-19e1b7310215")

        Dim i5 As Object = New InputPort_T3in_Reset("T3in_Reset", Me, D)
        i5.SetStudioId("c5556b4b-6efa-49e8-9dab-f33495c9ef8e")

        Dim i6 As Object = New InputPort_T4in_Booted("T4in_Booted", Me, D)
        i6.SetStudioId("1afd548e-3463-4d93-973a-2057be1a0d1d")

        Dim i7 As Object = New InputPort_T5in_SIL_Not_Fulfilled("T5in_SIL_Not_Fulfilled", Me, D)
        i7.SetStudioId("0a3c9eb6-db5a-4afe-b016-7a11832c8faa")

        ' The last trigger port; it is tagged like the rest and is not named in Bind.
        Dim i8 As Object = New InputPort_T7in_Invalid_Or_Missing_Basic_Data("T7in_Invalid_Or_Missing_Basic_Data", Me, D)
        i8.SetStudioId("ea2e5134-52a0-4383-8f68-dbc7a1ea26d2")

    End Sub

End Class
End Namespace

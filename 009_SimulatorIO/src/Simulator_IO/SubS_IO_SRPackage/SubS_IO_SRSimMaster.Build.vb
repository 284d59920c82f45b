' Sets up the simulation master for the SubS_IO_SR form: it binds the form's simulator controls
' and components to named roles, attaches the control bar's buttons, and adds tooltips.
' Construction registers one factory descriptor per role name, and each name pairs with a typed
' field and accessor declared in the other part of this partial class. Build then collects the
' form's simulator devices. CompleteBuild wires the control bar and, only when registration left
' ErrorList free of errors, creates the initial instances and adds tooltips. ErrorList is the
' shared state: every AddDescriptors call writes to it, and CompleteBuild reads it to decide
' whether to go on.
Namespace Simulator_IO.SubS_IO_SRPackage

Partial Public Class SubS_IO_SRSimMaster


''' <summary>
''' Typed reference to the hosting form, used by CompleteBuild to reach its ToolTip component. The
''' constructor fills it from a plain Form, so the form passed in has to actually be a
''' SubS_IO_SRForm or that assignment fails at run time.
''' </summary>
Private ActualForm As SubS_IO_SRForm
''' <summary>
''' Lookup of types keyed by strings of the form "Type$container_role", as built in InstanceFactory.
''' It is a SortedList, so each key can appear only once.
''' </summary>
Private ClassInstanceList As New SortedList(Of String, Type)


''' <summary>
''' Order matters here: the base class is set up first, then the master's name, then the factory is
''' told its master, and only then are the role descriptors registered.
''' </summary>
Sub New(ByVal F As System.Windows.Forms.Form)
    ' The base class receives the form as well, and Build and CompleteBuild later scan it through
    ' TheForm.
    MyBase.New(F)

    ' Implicit narrowing conversion from Form to SubS_IO_SRForm, done at run time under late
    ' binding.
    ActualForm = F

    MyBase.SetName("SubS_IO_SR")

    ' Links the factory to this master before any descriptor is added, so that the AddDescriptors
    ' calls below act on a factory that already knows its owner.
    GetFactory.SetMaster(Me)

    ' Each call pairs a role name with the type of the same name. The name strings are the same as
    ' the role strings given to the accessors declared in the other part of this class, for
    ' example "Block0" and Block0Accessor. Any problem is recorded in ErrorList, and CompleteBuild
    ' checks that list before it creates instances.
    GetFactory.AddDescriptors(Nothing, "Block0", GetType(Block0), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Block10", GetType(Block10), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Block11", GetType(Block11), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Block12", GetType(Block12), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Block13", GetType(Block13), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Block5", GetType(Block5), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Block61", GetType(Block61), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Block7", GetType(Block7), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Block71", GetType(Block71), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Block72", GetType(Block72), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Block8", GetType(Block8), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Checksum_Used", GetType(Checksum_Used), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Con_MDM_Used", GetType(Con_MDM_Used), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "EST_D21_tmax", GetType(EST_D21_tmax), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "EST_D52_SubSTD", GetType(EST_D52_SubSTD), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "EST_EfeS_Gen", GetType(EST_EfeS_Gen), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "EST_T12X", GetType(EST_T12X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "EST_T1X", GetType(EST_T1X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "EST_T2X", GetType(EST_T2X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "EST_T3X", GetType(EST_T3X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "EST_T4X", GetType(EST_T4X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "EST_T5X", GetType(EST_T5X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "EST_T7X", GetType(EST_T7X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL10_D1", GetType(In_BL10_D1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL10_D2", GetType(In_BL10_D2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL10_D3", GetType(In_BL10_D3), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL10_D5", GetType(In_BL10_D5), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL10_D6", GetType(In_BL10_D6), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL1_D24_", GetType(In_BL1_D24_), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL1_DT300_1", GetType(In_BL1_DT300_1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL1_DT300_2", GetType(In_BL1_DT300_2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL1_T300", GetType(In_BL1_T300), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL3_D100", GetType(In_BL3_D100), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL3_D200", GetType(In_BL3_D200), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL3_D6", GetType(In_BL3_D6), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL4_D100", GetType(In_BL4_D100), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL4_D200", GetType(In_BL4_D200), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL5__D11", GetType(In_BL5__D11), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL5__D12", GetType(In_BL5__D12), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL5_D3", GetType(In_BL5_D3), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL5_D4", GetType(In_BL5_D4), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL5_D5", GetType(In_BL5_D5), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL5_D6", GetType(In_BL5_D6), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL6__D11", GetType(In_BL6__D11), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL6__D12", GetType(In_BL6__D12), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL6_D3", GetType(In_BL6_D3), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL6_D4", GetType(In_BL6_D4), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL6_D5", GetType(In_BL6_D5), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL6_D6", GetType(In_BL6_D6), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL7_D4", GetType(In_BL7_D4), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL7_D5", GetType(In_BL7_D5), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL7_D6", GetType(In_BL7_D6), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL8_D1", GetType(In_BL8_D1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL8_D2", GetType(In_BL8_D2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL8_D3", GetType(In_BL8_D3), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL8_D4", GetType(In_BL8_D4), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL8_D5", GetType(In_BL8_D5), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL8_D6", GetType(In_BL8_D6), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL9_D1", GetType(In_BL9_D1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL9_D2", GetType(In_BL9_D2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL9_D3", GetType(In_BL9_D3), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "In_BL9_D6", GetType(In_BL9_D6), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "IO_EST", GetType(IO_EST), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "IO_SCI_GEN_FS", GetType(IO_SCI_GEN_FS), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "IO_SCI_GEN_SP", GetType(IO_SCI_GEN_SP), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL1_1_DT300_1", GetType(Out_BL1_1_DT300_1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL1_1_DT300_2", GetType(Out_BL1_1_DT300_2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL1_1_T300", GetType(Out_BL1_1_T300), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL1_DT100_1", GetType(Out_BL1_DT100_1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL1_DT100_2", GetType(Out_BL1_DT100_2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL1_DT200_1", GetType(Out_BL1_DT200_1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL1_DT200_2", GetType(Out_BL1_DT200_2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL1_DT400_1", GetType(Out_BL1_DT400_1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL1_DT400_2", GetType(Out_BL1_DT400_2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL1_T100", GetType(Out_BL1_T100), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL1_T200", GetType(Out_BL1_T200), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL1_T400", GetType(Out_BL1_T400), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL5_D1", GetType(Out_BL5_D1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL5_D2", GetType(Out_BL5_D2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL6_D1", GetType(Out_BL6_D1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL6_D2", GetType(Out_BL6_D2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL7_D1", GetType(Out_BL7_D1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL7_D2", GetType(Out_BL7_D2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "Out_BL7_D3", GetType(Out_BL7_D3), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_IO_DT1_1", GetType(S_IO_DT1_1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_IO_DT1_2", GetType(S_IO_DT1_2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_IO_DT2_1", GetType(S_IO_DT2_1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_IO_DT2_2", GetType(S_IO_DT2_2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_IO_DT4_1", GetType(S_IO_DT4_1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_IO_DT4_2", GetType(S_IO_DT4_2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_IO_T1", GetType(S_IO_T1), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_IO_T2", GetType(S_IO_T2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_IO_T4", GetType(S_IO_T4), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_D2", GetType(S_SCI_D2), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_D3", GetType(S_SCI_D3), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_D39_New", GetType(S_SCI_D39_New), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_D4", GetType(S_SCI_D4), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_D60_New", GetType(S_SCI_D60_New), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_DT7", GetType(S_SCI_DT7), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_EfeS_Gen", GetType(S_SCI_EfeS_Gen), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T12", GetType(S_SCI_T12), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T20", GetType(S_SCI_T20), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T21", GetType(S_SCI_T21), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T22", GetType(S_SCI_T22), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T44_New", GetType(S_SCI_T44_New), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T45_New", GetType(S_SCI_T45_New), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T46_New", GetType(S_SCI_T46_New), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T47_New", GetType(S_SCI_T47_New), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T48_New", GetType(S_SCI_T48_New), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T49_New", GetType(S_SCI_T49_New), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T6", GetType(S_SCI_T6), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T7", GetType(S_SCI_T7), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "S_SCI_T8", GetType(S_SCI_T8), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCI_D3X", GetType(SCI_D3X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCI_D4X", GetType(SCI_D4X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCI_DT13_AX", GetType(SCI_DT13_AX), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCI_DT13_CX", GetType(SCI_DT13_CX), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCI_EfeS_Gen", GetType(SCI_EfeS_Gen), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCI_T13X", GetType(SCI_T13X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCI_T14X", GetType(SCI_T14X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCI_T15X", GetType(SCI_T15X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCI_T20X", GetType(SCI_T20X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCI_T21X", GetType(SCI_T21X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCI_T22X", GetType(SCI_T22X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCI_T5X", GetType(SCI_T5X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SCP_Disconnected", GetType(SCP_Disconnected), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SMI_IO", GetType(SMI_IO), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SMI_T10X", GetType(SMI_T10X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SMI_T11X", GetType(SMI_T11X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SMI_T12X", GetType(SMI_T12X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SMI_T19X", GetType(SMI_T19X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SMI_T20X", GetType(SMI_T20X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SMI_T21X", GetType(SMI_T21X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SMI_T6X", GetType(SMI_T6X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SMI_T7X", GetType(SMI_T7X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SMI_T8X", GetType(SMI_T8X), True, ErrorList)
    GetFactory.AddDescriptors(Nothing, "SMI_T9X", GetType(SMI_T9X), True, ErrorList)

End Sub


''' <summary>
''' Walks the controls of the form and registers each simulator device as a sim core. Any other
''' control is ignored.
''' </summary>
Public Overrides Sub Build()

    Dim TheDeviceList As New List(Of Control)

    ' GetControlsOf fills TheDeviceList with the controls of TheForm. The loop below works only on
    ' that list.
    GetControlsOf(TheForm, TheDeviceList)

    For Each cont In TheDeviceList
        ' TryCast yields Nothing instead of throwing when a control is not an OISimDevice, so
        ' ordinary WinForms controls fall through the If without error.
        Dim csc = TryCast(cont, SySimFWK.OISimDevice)
        If csc IsNot Nothing Then
            AddSimCores(csc)
        End If
    Next
End Sub

''' <summary>
''' Second stage after Build. It looks up the control bar among the sim cores registered so far
''' (Build is where this class adds them), attaches its buttons, and then, if registration had no
''' errors, creates instances and adds tooltips.
''' </summary>
Public Sub CompleteBuild()

    ' Any exception from the lookup or from GetSimDev is swallowed. For example, if no core with
    ' that name exists and the lookup returns Nothing, the member access throws and TheControlBar
    ' keeps its previous value, so the check below handles that case.
    Try
        TheControlBar = GetOneSimCoreNamed("SySimControlBar").GetSimDev
    Catch
    End Try

    If TheControlBar IsNot Nothing Then

        ' Each button of the control bar is routed to the matching run-control method of the base
        ' master: Run, Exit as halt, Pause as suspend, Step, Log and Errors.
        AddHandler TheControlBar.OCRun.Click, AddressOf DoRun
        AddHandler TheControlBar.OCExit.Click, AddressOf DoHalt
        AddHandler TheControlBar.OCPause.Click, AddressOf DoSuspend
        AddHandler TheControlBar.OCStep.Click, AddressOf DoStep
        AddHandler TheControlBar.OCLog.Click, AddressOf DoLog
        AddHandler TheControlBar.OCErrors.Click, AddressOf DoShowErrors

    Else
        ' Without a control bar the program cannot be driven. After the message, the VB End
        ' statement ends the whole process at once, so nothing after this point runs.
        MsgBox("Cannot run a simulation without a SySim Control Bar control", MsgBoxStyle.OkOnly, "PTC Integrity Modeler SySim")
        End
    End If

    ' Instances are created only when descriptor registration reported no errors. Otherwise the
    ' method returns with the handlers attached but without creating instances or tooltips.
    If Not ErrorList.HasErrors() Then
        GetFactory.CreateInitialInstances(ErrorList)

        '****************************************
        '* Bind tooltip to each control that has a SySimTooltip member
        '* Bind tooltip to all child controls
        '****************************************
        Dim TheDeviceList As New List(Of Control)
        ' The control list is gathered again here, not reused from Build, because Build's list is
        ' a local variable there.
        GetControlsOf(TheForm, TheDeviceList)
        For Each cont In TheDeviceList
            Dim csc As SySimFWK.OISimDevice = Nothing
            ' ttc is typed Object, so reading SySimTooltip is late-bound and resolved at run time.
            ' A control without that member throws, and the empty Catch moves on to the next
            ' control.
            Try 'Trick only to check if the class defines SySimTooltip
                Dim ttc As Object = cont
                ' If the property exists, its text is used both for the control and, below, for
                ' its children.
                Dim TooTipText As String = ttc.SySimTooltip
                ActualForm.GetTheToolTip.SetToolTip(cont, TooTipText)
                ' Only the direct children in cont.Controls get the tooltip. Grandchildren are not
                ' visited by this inner loop.
                For Each c As Control In cont.Controls
                    ActualForm.GetTheToolTip.SetToolTip(c, TooTipText)
                Next
            Catch
                'Skip: control does not have a SySimTooltip property
            End Try

        Next

        '****************************************
        '* End of tooltip generation
        '****************************************

    End If

End Sub

''' <summary>
''' Builds a lookup key from a type name, a container and a role, then checks ClassInstanceList for
''' that key.
''' </summary>
Public Function InstanceFactory(TypeToInstantiate As String, InstanceToContain As Object, RoleToInsertInto As String) As Object
    Dim TheNewInstance As Object = Nothing

    ' A Nothing container means this master itself, which the next check treats as the top level
    ' with no prefix.
    If InstanceToContain Is Nothing Then
        InstanceToContain = Me
    End If
    Dim StringToContain As String = ""
    ' FullName is read through late binding on an Object, so the container object must expose a
    ' FullName member.
    If Not InstanceToContain Is Me Then
        StringToContain = InstanceToContain.FullName
    End If
    ' The underscore separator is added only when a prefix exists, so a top-level role has no
    ' leading underscore.
    If StringToContain <> "" Then
        StringToContain = StringToContain & "_"
    End If
    StringToContain = StringToContain & RoleToInsertInto


    ' Example: type "Block5" with container Me and role "Block5" gives "Block5$Block5". A
    ' container whose FullName is "A" with role "r" gives "Block5$A_r".
    Dim FullName As String = TypeToInstantiate & "$" & StringToContain
    If ClassInstanceList.ContainsKey(FullName) Then
        Dim c As Type = ClassInstanceList(FullName)

    End If

    Return TheNewInstance
End Function

''' <summary>
''' Adds nothing of its own and defers all checking to OSimMaster.
''' </summary>
Public Overrides Sub Check()
    MyBase.Check()
End Sub

End Class

End Namespace

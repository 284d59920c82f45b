' Builds a form-driven simulation master on the SySimFWK framework, with one named role per
' simulated block and per form control (pulse buttons, pulse indicators, bool sliders, text and
' integer boxes). The constructor registers a factory descriptor for every role and records
' registration problems in the base ErrorList. Build then walks the form and adds every control
' that implements OISimDevice as a sim core. CompleteBuild runs afterwards: it finds the control
' bar among those cores and wires its buttons to the run, halt, pause, step, log and error
' handlers. When ErrorList is empty, it also has the factory create the initial instances and
' copies each control's SySimTooltip onto the form's tooltip.
Option Explicit On
Option Infer Off

Imports SySimFWK

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
''' <summary>
''' The role names used here must match in three places: the accessor strings below, the descriptor
''' names in the constructor, and the control names the framework finds on the form.
''' </summary>
Public Class GenericFieldElementSubsystemNewSimMaster
    Inherits OSimMaster

    ''' <summary>
    ''' Each role is a pair: a TSimRoleAccessorOne built with this master and the role's name,
    ''' followed by a typed field of the same name. The accessor is created when the field is
    ''' initialised, so every accessor exists before the constructor body registers the descriptors.
    ''' </summary>
    Private ESTNEU1Accessor As New TSimRoleAccessorOne(Me, "ESTNEU1", 1, 1)
    Private ESTNEU1 As F_EST_EfeS
    Private Hilfe1Accessor As New TSimRoleAccessorOne(Me, "Hilfe1", 1, 1)
    Private Hilfe1 As Hilfsblock
    Private SCI_Sec_NEUAccessor As New TSimRoleAccessorOne(Me, "SCI_Sec_NEU", 1, 1)
    Private SCI_Sec_NEU As F_SCI_EfeS_Sec
    Private SCI_Prim_NeuAccessor As New TSimRoleAccessorOne(Me, "SCI_Prim_Neu", 1, 1)
    Private SCI_Prim_Neu As S_SCI_EfeS_Prim
    ''' <summary>
    ''' From here on the roles are form controls rather than blocks; the field type shows the
    ''' control kind each role expects.
    ''' </summary>
    Private MDM_Maintenance_CommandedAccessor As New TSimRoleAccessorOne(Me, "MDM_Maintenance_Commanded", 1, 1)
    Private MDM_Maintenance_Commanded As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private Finished_Data_UpdateAccessor As New TSimRoleAccessorOne(Me, "Finished_Data_Update", 1, 1)
    Private Finished_Data_Update As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private EST_T7XAccessor As New TSimRoleAccessorOne(Me, "EST_T7X", 1, 1)
    Private EST_T7X As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private EST_T1XAccessor As New TSimRoleAccessorOne(Me, "EST_T1X", 1, 1)
    Private EST_T1X As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private EST_T2XAccessor As New TSimRoleAccessorOne(Me, "EST_T2X", 1, 1)
    Private EST_T2X As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private EST_T3XAccessor As New TSimRoleAccessorOne(Me, "EST_T3X", 1, 1)
    Private EST_T3X As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private EST_T4XAccessor As New TSimRoleAccessorOne(Me, "EST_T4X", 1, 1)
    Private EST_T4X As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private EST_T5XAccessor As New TSimRoleAccessorOne(Me, "EST_T5X", 1, 1)
    Private EST_T5X As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private Con_MDM_usedAccessor As New TSimRoleAccessorOne(Me, "Con_MDM_used", 1, 1)
    Private Con_MDM_used As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Private d52out_EST_EfeS_init_SubstaeAccessor As New TSimRoleAccessorOne(Me, "d52out_EST_EfeS_init_Substae", 1, 1)
    Private d52out_EST_EfeS_init_Substae As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Private EST_D51XAccessor As New TSimRoleAccessorOne(Me, "EST_D51X", 1, 1)
    Private EST_D51X As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Private SCI_D3XAccessor As New TSimRoleAccessorOne(Me, "SCI_D3X", 1, 1)
    Private SCI_D3X As EULYNX_Profile.Controls.InputTextBox.InputTextBox
    Private SCI_D4XAccessor As New TSimRoleAccessorOne(Me, "SCI_D4X", 1, 1)
    Private SCI_D4X As EULYNX_Profile.Controls.InputTextBox.InputTextBox
    Private SCI_T20XAccessor As New TSimRoleAccessorOne(Me, "SCI_T20X", 1, 1)
    Private SCI_T20X As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private SCI_T21XAccessor As New TSimRoleAccessorOne(Me, "SCI_T21X", 1, 1)
    Private SCI_T21X As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private SCI_T22XAccessor As New TSimRoleAccessorOne(Me, "SCI_T22X", 1, 1)
    Private SCI_T22X As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private SCI_D50XAccessor As New TSimRoleAccessorOne(Me, "SCI_D50X", 1, 1)
    Private SCI_D50X As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Private SCI_T12XAccessor As New TSimRoleAccessorOne(Me, "SCI_T12X", 1, 1)
    Private SCI_T12X As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Private SCP_establishedAccessor As New TSimRoleAccessorOne(Me, "SCP_established", 1, 1)
    Private SCP_established As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private SCP_disconnectedAccessor As New TSimRoleAccessorOne(Me, "SCP_disconnected", 1, 1)
    Private SCP_disconnected As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private PrimS_SCI_D2XAccessor As New TSimRoleAccessorOne(Me, "PrimS_SCI_D2X", 1, 1)
    Private PrimS_SCI_D2X As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Private PrimS_SCI_D3_XAccessor As New TSimRoleAccessorOne(Me, "PrimS_SCI_D3_X", 1, 1)
    Private PrimS_SCI_D3_X As EULYNX_Profile.Controls.InputTextBox.InputTextBox
    Private PrimS_SCI_D4_XAccessor As New TSimRoleAccessorOne(Me, "PrimS_SCI_D4_X", 1, 1)
    Private PrimS_SCI_D4_X As EULYNX_Profile.Controls.InputTextBox.InputTextBox
    Private PrimS_SCI_T20_XAccessor As New TSimRoleAccessorOne(Me, "PrimS_SCI_T20_X", 1, 1)
    Private PrimS_SCI_T20_X As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private PrimS_SCI_T21_XAccessor As New TSimRoleAccessorOne(Me, "PrimS_SCI_T21_X", 1, 1)
    Private PrimS_SCI_T21_X As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private PrimS_SCI_T22_XAccessor As New TSimRoleAccessorOne(Me, "PrimS_SCI_T22_X", 1, 1)
    Private PrimS_SCI_T22_X As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private PrimT44in_Initiate_MaintenanceAccessor As New TSimRoleAccessorOne(Me, "PrimT44in_Initiate_Maintenance", 1, 1)
    Private PrimT44in_Initiate_Maintenance As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private PrimT45in_Reset_Severe_ErrorAccessor As New TSimRoleAccessorOne(Me, "PrimT45in_Reset_Severe_Error", 1, 1)
    Private PrimT45in_Reset_Severe_Error As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private PrimT46out_Con_Other_PDI_Version_RequestAccessor As New TSimRoleAccessorOne(Me, "PrimT46out_Con_Other_PDI_Version_Request", 1, 1)
    Private PrimT46out_Con_Other_PDI_Version_Request As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Private PrimT47in_Con_Other_PDI_Version_AvailableAccessor As New TSimRoleAccessorOne(Me, "PrimT47in_Con_Other_PDI_Version_Available", 1, 1)
    Private PrimT47in_Con_Other_PDI_Version_Available As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private PrimT48in_Disconnect_PDI_EfeSAccessor As New TSimRoleAccessorOne(Me, "PrimT48in_Disconnect_PDI_EfeS", 1, 1)
    Private PrimT48in_Disconnect_PDI_EfeS As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private PrimT49in_Connect_PDI_EfeSAccessor As New TSimRoleAccessorOne(Me, "PrimT49in_Connect_PDI_EfeS", 1, 1)
    Private PrimT49in_Connect_PDI_EfeS As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private PrimD39in_Con_Last_PDI_VersionAccessor As New TSimRoleAccessorOne(Me, "PrimD39in_Con_Last_PDI_Version", 1, 1)
    Private PrimD39in_Con_Last_PDI_Version As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Private PrimD60out_PDI_Impermissible_ReasonAccessor As New TSimRoleAccessorOne(Me, "PrimD60out_PDI_Impermissible_Reason", 1, 1)
    Private PrimD60out_PDI_Impermissible_Reason As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Private PrimS_SCI_D50XAccessor As New TSimRoleAccessorOne(Me, "PrimS_SCI_D50X", 1, 1)
    Private PrimS_SCI_D50X As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Private PrimS_SCI_T6XAccessor As New TSimRoleAccessorOne(Me, "PrimS_SCI_T6X", 1, 1)
    Private PrimS_SCI_T6X As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Private PrimS_SCI_T12XAccessor As New TSimRoleAccessorOne(Me, "PrimS_SCI_T12X", 1, 1)
    Private PrimS_SCI_T12X As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Private Status_Update_ComplAccessor As New TSimRoleAccessorOne(Me, "Status_Update_Compl", 1, 1)
    Private Status_Update_Compl As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private HilfMDM_Reboot_RequiredAccessor As New TSimRoleAccessorOne(Me, "HilfMDM_Reboot_Required", 1, 1)
    Private HilfMDM_Reboot_Required As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private HilfMDM_Triggered_ResetAccessor As New TSimRoleAccessorOne(Me, "HilfMDM_Triggered_Reset", 1, 1)
    Private HilfMDM_Triggered_Reset As EULYNX_Profile.Controls.PulseButton.PulseButton
    Private EST_D21inAccessor As New TSimRoleAccessorOne(Me, "EST_D21in", 1, 1)
    Private EST_D21in As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Private SCI_d60out_XAccessor As New TSimRoleAccessorOne(Me, "SCI_d60out_X", 1, 1)
    Private SCI_d60out_X As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox

    ''' <summary>
    ''' The same form passed to the constructor, kept with its concrete type so CompleteBuild can
    ''' reach its GetTheToolTip member.
    ''' </summary>
    Private ActualForm As GenericFieldElementSubsystemNewForm
    ''' <summary>
    ''' Keyed by the string InstanceFactory builds (type name, a dollar sign, then the role path);
    ''' each value is the System.Type stored for that key.
    ''' </summary>
    Private ClassInstanceList As New SortedList(Of String, System.Type)

    ''' <summary>
    ''' Assigning F to ActualForm is an implicit narrowing from Form. It only succeeds at run time
    ''' if F is a GenericFieldElementSubsystemNewForm; any other form type raises an
    ''' InvalidCastException here.
    ''' </summary>
    Sub New(ByVal F As Form)
        MyBase.New(F)
        ActualForm = F
        ' The factory is told about this master before any descriptor is added, so every
        ' AddDescriptors call below runs against a factory that already has its master set.
        Me.SetName("GenericFieldElementSubsystemNew")
        MyBase.GetFactory.SetMaster(Me)
        ' GetType resolves its operand as a type name, so each role also needs a class of exactly
        ' that name in scope, separate from the field of the same name. Failures are appended to
        ' MyBase.ErrorList, and a non-empty list later stops CompleteBuild from creating
        ' instances.
        MyBase.GetFactory.AddDescriptors(Nothing, "Con_MDM_used", GetType(Con_MDM_used), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "d52out_EST_EfeS_init_Substae", GetType(d52out_EST_EfeS_init_Substae), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "EST_D21in", GetType(EST_D21in), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "EST_D51X", GetType(EST_D51X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "EST_T1X", GetType(EST_T1X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "EST_T2X", GetType(EST_T2X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "EST_T3X", GetType(EST_T3X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "EST_T4X", GetType(EST_T4X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "EST_T5X", GetType(EST_T5X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "EST_T7X", GetType(EST_T7X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "ESTNEU1", GetType(ESTNEU1), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "Finished_Data_Update", GetType(Finished_Data_Update), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "Hilfe1", GetType(Hilfe1), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "HilfMDM_Reboot_Required", GetType(HilfMDM_Reboot_Required), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "HilfMDM_Triggered_Reset", GetType(HilfMDM_Triggered_Reset), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "MDM_Maintenance_Commanded", GetType(MDM_Maintenance_Commanded), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimD39in_Con_Last_PDI_Version", GetType(PrimD39in_Con_Last_PDI_Version), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimD60out_PDI_Impermissible_Reason", GetType(PrimD60out_PDI_Impermissible_Reason), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimS_SCI_D2X", GetType(PrimS_SCI_D2X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimS_SCI_D3_X", GetType(PrimS_SCI_D3_X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimS_SCI_D4_X", GetType(PrimS_SCI_D4_X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimS_SCI_D50X", GetType(PrimS_SCI_D50X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimS_SCI_T12X", GetType(PrimS_SCI_T12X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimS_SCI_T20_X", GetType(PrimS_SCI_T20_X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimS_SCI_T21_X", GetType(PrimS_SCI_T21_X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimS_SCI_T22_X", GetType(PrimS_SCI_T22_X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimS_SCI_T6X", GetType(PrimS_SCI_T6X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimT44in_Initiate_Maintenance", GetType(PrimT44in_Initiate_Maintenance), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimT45in_Reset_Severe_Error", GetType(PrimT45in_Reset_Severe_Error), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimT46out_Con_Other_PDI_Version_Request", GetType(PrimT46out_Con_Other_PDI_Version_Request), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimT47in_Con_Other_PDI_Version_Available", GetType(PrimT47in_Con_Other_PDI_Version_Available), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimT48in_Disconnect_PDI_EfeS", GetType(PrimT48in_Disconnect_PDI_EfeS), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "PrimT49in_Connect_PDI_EfeS", GetType(PrimT49in_Connect_PDI_EfeS), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "SCI_Prim_Neu", GetType(SCI_Prim_Neu), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "SCI_Sec_NEU", GetType(SCI_Sec_NEU), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "SCI_D3X", GetType(SCI_D3X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "SCI_D4X", GetType(SCI_D4X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "SCI_D50X", GetType(SCI_D50X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "SCI_d60out_X", GetType(SCI_d60out_X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "SCI_T12X", GetType(SCI_T12X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "SCI_T20X", GetType(SCI_T20X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "SCI_T21X", GetType(SCI_T21X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "SCI_T22X", GetType(SCI_T22X), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "SCP_disconnected", GetType(SCP_disconnected), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "SCP_established", GetType(SCP_established), True, MyBase.ErrorList)
        MyBase.GetFactory.AddDescriptors(Nothing, "Status_Update_Compl", GetType(Status_Update_Compl), True, MyBase.ErrorList)
    End Sub

    ''' <summary>
    ''' Turns every form control that implements OISimDevice into a sim core; all other controls are
    ''' ignored.
    ''' </summary>
    Public Overrides Sub Build()
        Dim AllControls As New List(Of Control)
        ' Fills AllControls starting from TheForm, so the loop sees whatever GetControlsOf
        ' collects rather than only the form's direct children.
        GetControlsOf(TheForm, AllControls)
        For Each c As Control In AllControls
            Dim SimDev As OISimDevice = Nothing
            Try
                ' DirectCast throws InvalidCastException for a control that does not implement
                ' OISimDevice. The empty Catch swallows that, SimDev stays Nothing, and the If
                ' below skips the control.
                SimDev = DirectCast(c, OISimDevice)
            Catch
            End Try
            If SimDev IsNot Nothing Then
                Me.AddSimCores(SimDev)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Meant to follow Build, since it looks up the control bar by name among the sim cores and
    ''' then creates instances only if the constructor and checks left ErrorList empty.
    ''' </summary>
    Public Sub CompleteBuild()
        Try
            ' If no core named "SySimControlBar" is found, or its device is not a SySimControlBar,
            ' the call or cast throws. The Catch then skips the assignment and the check below
            ' decides whether the simulation can go on.
            TheControlBar = DirectCast(GetOneSimCoreNamed("SySimControlBar").GetSimDev, PredefinedControls.SySimControlBar)
        Catch
        End Try
        If TheControlBar IsNot Nothing Then
            ' Each control bar button is routed to the base class handler of matching purpose.
            ' Without this wiring the form would show the bar, but none of its buttons would act
            ' on the simulation.
            AddHandler TheControlBar.OCRun.Click, AddressOf DoRun
            AddHandler TheControlBar.OCExit.Click, AddressOf DoHalt
            AddHandler TheControlBar.OCPause.Click, AddressOf DoSuspend
            AddHandler TheControlBar.OCStep.Click, AddressOf DoStep
            AddHandler TheControlBar.OCLog.Click, AddressOf DoLog
            AddHandler TheControlBar.OCErrors.Click, AddressOf DoShowErrors
        Else
            ' Without a control bar nothing could start or stop the run, so the user is told and
            ' the End statement that follows terminates the whole application at once.
            MsgBox("Cannot run a simulation without a SySim Control Bar control", vbOKOnly, "PTC Integrity Modeler SySim")
            End
        End If

        ' Instances are created only when no errors were recorded. A single failed AddDescriptors
        ' call therefore leaves the form shown but with no simulation instances behind it.
        If Not MyBase.ErrorList.HasErrors Then
            MyBase.GetFactory.CreateInitialInstances(Me.ErrorList)
            Dim AllControls As New List(Of Control)
            GetControlsOf(TheForm, AllControls)
            For Each C As Control In AllControls
                ' X is typed Object so that SySimTooltip is read by late binding, which works on
                ' any control type that declares the property. Controls without it raise an
                ' exception, and the empty Catch skips them.
                Try
                    Dim X As Object = C
                    Dim ST As String = X.SySimTooltip
                    ActualForm.GetTheToolTip.SetToolTip(C, ST)
                    ' The same tooltip is given to each direct child of the control, so it also
                    ' appears when the pointer is over an inner part of a composite control.
                    ' Grandchildren are not visited.
                    For Each CC As Control In C.Controls
                        ActualForm.GetTheToolTip.SetToolTip(CC, ST)
                    Next
                Catch
                End Try

            Next
        End If
    End Sub

    ''' <summary>
    ''' Derives a lookup key from a type name, a containing instance and a role name, and consults
    ''' ClassInstanceList with it.
    ''' </summary>
    Public Function InstanceFactory(ByVal TypeToInstantiate As String,
   ByVal InstanceToContain As Object,
   ByVal RoleToInsertInto As String) As Object


        ' this function does not touches MyBase.ErrorList
        Dim TheInstance As Object = Nothing

        ' A missing container means the role sits directly under this master, so the master itself
        ' stands in as the container.
        If InstanceToContain Is Nothing Then
            InstanceToContain = Me
        End If

        ' Only a container other than the master contributes a prefix, read through its FullName
        ' member by late binding. For example, role "Hilfe1" with no container gives Prefix
        ' "Hilfe1", while a container whose FullName is "A" gives "A_Hilfe1". An empty FullName
        ' adds no underscore, which yields the same "Hilfe1".
        Dim Prefix As String = ""
        If InstanceToContain IsNot Me Then
            Prefix = InstanceToContain.FullName
        End If
        If Prefix <> "" Then Prefix &= "_"
        Prefix &= RoleToInsertInto

        ' For example, type "Hilfsblock" with Prefix "Hilfe1" gives the key "Hilfsblock$Hilfe1",
        ' so the same role name under different types or containers maps to separate keys.
        Dim Kstr As String = TypeToInstantiate & "$" & Prefix

        ' The key is looked up exactly as built; SortedList compares string keys with the default
        ' comparer, so differing case yields a different key.
        If ClassInstanceList.ContainsKey(Kstr) Then
            Dim tt As System.Type = ClassInstanceList.Item(Kstr)
        End If

        Return TheInstance
    End Function

    ''' <summary>
    ''' Runs the base class architecture checks. Any extra checks added here must put their findings
    ''' into ErrorList, because that list is what CompleteBuild tests before creating instances.
    ''' </summary>
    Public Overrides Sub Check()
        'Optional: Set your own sanity checks on the architecture of the TheMasterForm
        'Some sanity checks are already performed in the base class
        MyBase.Check()

        'Attention: all errors discovered should be entered into self.ErrorList
    End Sub

End Class

End Namespace

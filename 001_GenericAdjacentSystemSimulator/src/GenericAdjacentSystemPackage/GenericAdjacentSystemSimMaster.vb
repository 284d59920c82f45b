' Sets up the simulation master for a generic adjacent system. Each simulated role is paired with
' a form control or model object, those roles are registered with the framework factory, and the
' form is wired into the run. The constructor registers one descriptor per role and collects
' problems in ErrorList. Build then turns every form control that is a sim device into a sim core.
' CompleteBuild expects those cores to exist: it finds the control bar among them, hooks its
' buttons to the run commands and, only when ErrorList is empty, creates the initial instances and
' applies tooltips.
Imports SySimFWK
Imports EULYNX_Profile

Namespace GenericAdjacentSystemPackage


''' <summary>
''' Inherits the framework's run machinery (DoRun, DoHalt, the factory, ErrorList) from OSimMaster
''' and adds only role wiring and build steps for this system.
''' </summary>
Public Class GenericAdjacentSystemSimMaster
Inherits OSimMaster

   ''' <summary>
   ''' Each role comes as a pair: an accessor built with this master and the role's name string,
   ''' followed by a typed field for the control or object behind that role. The same name strings
   ''' are registered as descriptors in the constructor.
   ''' </summary>
   Private SCI_Sec_D50XAccessor As New TSimRoleAccessorOne(Me, "SCI_Sec_D50X", 1, 1)
   Private SCI_Sec_D50X As Controls.OutputTextBox.OutputTextBox
   Private SCI_Prim_D50XAccessor As New TSimRoleAccessorOne(Me, "SCI_Prim_D50X", 1, 1)
   Private SCI_Prim_D50X As Controls.OutputTextBox.OutputTextBox
   Private SCI_X_T5XAccessor As New TSimRoleAccessorOne(Me, "SCI_X_T5X", 1, 1)
   Private SCI_X_T5X As Controls.PulseButton.PulseButton
   Private SCI_X_T10XAccessor As New TSimRoleAccessorOne(Me, "SCI_X_T10X", 1, 1)
   Private SCI_X_T10X As Controls.PulseButton.PulseButton
   Private SCI_Prim_D3XAccessor As New TSimRoleAccessorOne(Me, "SCI_Prim_D3X", 1, 1)
   Private SCI_Prim_D3X As Controls.InputTextBox.InputTextBox
   Private SCI_Prim_D4XAccessor As New TSimRoleAccessorOne(Me, "SCI_Prim_D4X", 1, 1)
   Private SCI_Prim_D4X As Controls.InputTextBox.InputTextBox
   Private SCI_Sec_D3XAccessor As New TSimRoleAccessorOne(Me, "SCI_Sec_D3X", 1, 1)
   Private SCI_Sec_D3X As Controls.InputTextBox.InputTextBox
   Private SCI_Sec_D4XAccessor As New TSimRoleAccessorOne(Me, "SCI_Sec_D4X", 1, 1)
   Private SCI_Sec_D4X As Controls.InputTextBox.InputTextBox
   Private SCI_Prim_T6XAccessor As New TSimRoleAccessorOne(Me, "SCI_Prim_T6X", 1, 1)
   Private SCI_Prim_T6X As Controls.PulseIndicator.PulseIndicator
   Private SCI_Sec_T21XAccessor As New TSimRoleAccessorOne(Me, "SCI_Sec_T21X", 1, 1)
   Private SCI_Sec_T21X As Controls.PulseButton.PulseButton
   Private SCI_Prim_T20XAccessor As New TSimRoleAccessorOne(Me, "SCI_Prim_T20X", 1, 1)
   Private SCI_Prim_T20X As Controls.PulseButton.PulseButton
   Private SCI_Sec_T20XAccessor As New TSimRoleAccessorOne(Me, "SCI_Sec_T20X", 1, 1)
   Private SCI_Sec_T20X As Controls.PulseButton.PulseButton
   Private SCI_Prim_T21XAccessor As New TSimRoleAccessorOne(Me, "SCI_Prim_T21X", 1, 1)
   Private SCI_Prim_T21X As Controls.PulseButton.PulseButton
   Private SCI_Sec_T22XAccessor As New TSimRoleAccessorOne(Me, "SCI_Sec_T22X", 1, 1)
   Private SCI_Sec_T22X As Controls.PulseButton.PulseButton
   Private SCI_Prim_T22XAccessor As New TSimRoleAccessorOne(Me, "SCI_Prim_T22X", 1, 1)
   Private SCI_Prim_T22X As Controls.PulseButton.PulseButton
   Private SCI_X_D23XAccessor As New TSimRoleAccessorOne(Me, "SCI_X_D23X", 1, 1)
   Private SCI_X_D23X As Controls.BoolSlider.BoolSlider
   Private SCI_Prim_D2XAccessor As New TSimRoleAccessorOne(Me, "SCI_Prim_D2X", 1, 1)
   Private SCI_Prim_D2X As Controls.InputIntegerBox.InputIntegerBox
   Private SCI_Sec_T24XAccessor As New TSimRoleAccessorOne(Me, "SCI_Sec_T24X", 1, 1)
   Private SCI_Sec_T24X As Controls.PulseButton.PulseButton
   Private SCI_Prim_T25XAccessor As New TSimRoleAccessorOne(Me, "SCI_Prim_T25X", 1, 1)
   Private SCI_Prim_T25X As Controls.PulseButton.PulseButton
   Private SCI_Prim_T27XAccessor As New TSimRoleAccessorOne(Me, "SCI_Prim_T27X", 1, 1)
   Private SCI_Prim_T27X As Controls.PulseIndicator.PulseIndicator
   Private SCI_Sec_T27XAccessor As New TSimRoleAccessorOne(Me, "SCI_Sec_T27X", 1, 1)
   Private SCI_Sec_T27X As Controls.PulseIndicator.PulseIndicator
   ''' <summary>
   ''' Unlike the neighbouring roles, Adj_Prim, Adj_Sec and Help1 are typed as model classes, not as
   ''' form controls.
   ''' </summary>
   Private Adj_PrimAccessor As New TSimRoleAccessorOne(Me, "Adj_Prim", 1, 1)
   Private Adj_Prim As S_SCI_Adj_Prim

   Private Adj_SecAccessor As New TSimRoleAccessorOne(Me, "Adj_Sec", 1, 1)
   Private Adj_Sec As S_SCI_Adj_Sec

   Private D60out_PDI_Impermissible_ReasonAccessor As New TSimRoleAccessorOne(Me, "D60out_PDI_Impermissible_Reason", 1, 1)
   Private D60out_PDI_Impermissible_Reason As Controls.OutputTextBox.OutputTextBox
   Private T45in_Reset_Severe_ErrorAccessor As New TSimRoleAccessorOne(Me, "T45in_Reset_Severe_Error", 1, 1)
   Private T45in_Reset_Severe_Error As Controls.PulseButton.PulseButton
   Private T17out_PDI_Connection_ClosedAccessor As New TSimRoleAccessorOne(Me, "T17out_PDI_Connection_Closed", 1, 1)
   Private T17out_PDI_Connection_Closed As Controls.PulseIndicator.PulseIndicator
   Private T11out_PDI_Connection_EstablishedAccessor As New TSimRoleAccessorOne(Me, "T11out_PDI_Connection_Established", 1, 1)
   Private T11out_PDI_Connection_Established As Controls.PulseIndicator.PulseIndicator
   Private Help1Accessor As New TSimRoleAccessorOne(Me, "Help1", 1, 1)
   Private Help1 As Hilfsblock_Adjacent

   Private T1in_Sec_Status_Report_CompletedAccessor As New TSimRoleAccessorOne(Me, "T1in_Sec_Status_Report_Completed", 1, 1)
   Private T1in_Sec_Status_Report_Completed As Controls.PulseButton.PulseButton
   Private T2in_Prim_Status_Report_CompletedAccessor As New TSimRoleAccessorOne(Me, "T2in_Prim_Status_Report_Completed", 1, 1)
   Private T2in_Prim_Status_Report_Completed As Controls.PulseButton.PulseButton

   Private Sec_d60_PDI_Close_ReasonAccessor As New TSimRoleAccessorOne(Me, "Sec_d60_PDI_Close_Reason", 1, 1)
   Private Sec_d60_PDI_Close_Reason As Controls.OutputTextBox.OutputTextBox
   ''' <summary>
   ''' Holds the caller's form as its concrete type, so CompleteBuild can reach GetTheToolTip, which
   ''' a plain Form does not offer.
   ''' </summary>
   Private ActualForm As GenericAdjacentSystemForm

   '   Class instances generated by the simulator
   Private ClassInstanceList As New SortedList(Of String, Type)

   ''' <summary>
   ''' Only registers descriptors here; no controls are examined and no instances are created until
   ''' Build and CompleteBuild run.
   ''' </summary>
   Public Sub New(ByVal F As System.Windows.Forms.Form)
         MyBase.New(F)
         ' Implicit narrowing from Form, so passing a form of any other type fails at construction
         ' with an invalid cast.
         ActualForm = F
         SetName("GenericAdjacentSystem")
         ' The master must be set on the factory before the descriptors are added, and it is later
         ' used by CreateInitialInstances.
         GetFactory.SetMaster(Me)
         ' Each call registers one role name with its type and no parent. Any problem is recorded
         ' in ErrorList rather than thrown, which is why CompleteBuild checks HasErrors before
         ' creating instances.
         GetFactory.AddDescriptors(Nothing, "Adj_Prim", GetType(Adj_Prim), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "Adj_Sec", GetType(Adj_Sec), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "D60out_PDI_Impermissible_Reason", GetType(D60out_PDI_Impermissible_Reason), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "Help1", GetType(Help1), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Prim_D2X", GetType(SCI_Prim_D2X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Prim_D3X", GetType(SCI_Prim_D3X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Prim_D4X", GetType(SCI_Prim_D4X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Prim_D50X", GetType(SCI_Prim_D50X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Prim_T20X", GetType(SCI_Prim_T20X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Prim_T21X", GetType(SCI_Prim_T21X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Prim_T22X", GetType(SCI_Prim_T22X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Prim_T25X", GetType(SCI_Prim_T25X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Prim_T27X", GetType(SCI_Prim_T27X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Prim_T6X", GetType(SCI_Prim_T6X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Sec_D3X", GetType(SCI_Sec_D3X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Sec_D4X", GetType(SCI_Sec_D4X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Sec_D50X", GetType(SCI_Sec_D50X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Sec_T20X", GetType(SCI_Sec_T20X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Sec_T21X", GetType(SCI_Sec_T21X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Sec_T22X", GetType(SCI_Sec_T22X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Sec_T24X", GetType(SCI_Sec_T24X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_Sec_T27X", GetType(SCI_Sec_T27X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_X_D23X", GetType(SCI_X_D23X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_X_T10X", GetType(SCI_X_T10X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "SCI_X_T5X", GetType(SCI_X_T5X), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "Sec_d60_PDI_Close_Reason", GetType(Sec_d60_PDI_Close_Reason), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "T11out_PDI_Connection_Established", GetType(T11out_PDI_Connection_Established), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "T17out_PDI_Connection_Closed", GetType(T17out_PDI_Connection_Closed), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "T1in_Sec_Status_Report_Completed", GetType(T1in_Sec_Status_Report_Completed), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "T2in_Prim_Status_Report_Completed", GetType(T2in_Prim_Status_Report_Completed), True, ErrorList)
         GetFactory.AddDescriptors(Nothing, "T45in_Reset_Severe_Error", GetType(T45in_Reset_Severe_Error), True, ErrorList)
   End Sub

   ''' <summary>
   ''' Flattens the form's control tree into CoreList and turns each sim-device control into a sim
   ''' core. Other controls, such as labels, are skipped silently.
   ''' </summary>
   Public Overrides Sub Build()
      Dim CoreList As New List(Of Control)
      GetControlsOf(TheForm, CoreList)
      For Each c As Control In CoreList
         Dim SimDev As OISimDevice = Nothing
         Try
            ' Implicit narrowing conversion: a control that does not implement OISimDevice throws
            ' here, the catch leaves SimDev as Nothing, and the control is skipped rather than
            ' aborting the build.
            SimDev = c
         Catch
         End Try
         ' SimDev is still Nothing here only when the conversion above failed, so AddSimCores
         ' never receives a non-device.
         If SimDev IsNot Nothing Then
            AddSimCores(SimDev)
         End If
      Next
   End Sub

   ''' <summary>
   ''' Finishes setup after Build. If the control bar is missing, the process ends. If descriptor
   ''' errors exist, setup stops after wiring the bar.
   ''' </summary>
   Public Sub CompleteBuild()
      Try
         ' Finds the bar by its registered core name among the cores Build added. A failed lookup
         ' or a Nothing result throws here, the empty Catch swallows it, and the missing-bar case
         ' is handled by the test below.
         TheControlBar = Me.GetOneSimCoreNamed("SySimControlBar").GetSimDev
      Catch
      End Try
      If TheControlBar IsNot Nothing Then
         ' Each lambda ignores the click arguments and forwards the click to the inherited command
         ' of the same purpose.
         AddHandler TheControlBar.OCRun.Click, Sub() DoRun()
         AddHandler TheControlBar.OCExit.Click, Sub() DoHalt()
         AddHandler TheControlBar.OCPause.Click, Sub() DoSuspend()
         AddHandler TheControlBar.OCStep.Click, Sub() DoStep()
         AddHandler TheControlBar.OCLog.Click, Sub() DoLog()
         AddHandler TheControlBar.OCErrors.Click, Sub() DoShowErrors()
      Else
         ' The End statement after the message terminates the whole application at once, so
         ' nothing after this branch runs without a bar.
         MsgBox("Cannot run a simulation without a SySim Control Bar control", vbOKOnly + vbApplicationModal, "PTC Integrity Modeler SySim")
         End
      End If

      ' Skips instance creation and tooltips when any descriptor registration reported an error.
      ' The bar stays wired, so its Errors button can still show the list.
      If Not ErrorList.HasErrors Then
      ' Creates the starting instances from the descriptors registered in the constructor.
      GetFactory.CreateInitialInstances(ErrorList)

         Dim CoreList As New List(Of Control)
         GetControlsOf(TheForm, CoreList)
         For Each c As Control In CoreList
            Try
               ' Late binding through Object: a control without a SySimTooltip member throws, and
               ' the empty Catch skips it, so only framework controls get tooltips.
               Dim Inst As Object = c
               Dim InstTT As String = Inst.SySimTooltip
               ActualForm.GetTheToolTip.SetToolTip(c, InstTT)
               ' Copies the tooltip to direct children only, so hovering over an inner part of a
               ' composite control still shows it. Deeper descendants are not covered.
               For Each csc As Control In c.Controls
                  ActualForm.GetTheToolTip.SetToolTip(csc, InstTT)
               Next
            Catch
            End Try
         Next
      End If
   End Sub

   ''' <summary>
   ''' Builds a lookup key from the type name, the container's path and the role. A container of
   ''' Nothing is treated as the master itself, whose name is left out of the path.
   ''' </summary>
   Public Function InstanceFactory(ByVal TypeToInstantiate As String, ByVal InstanceToContain As Object, ByVal RoleToInsertInto As String) As Object
      Dim InstanceOfType As Object = Nothing
      If InstanceToContain Is Nothing Then InstanceToContain = Me
      Dim PathToInstanceContainer As String = ""
      ' FullName is read by late binding, so any non-master container must expose that member or
      ' this line throws.
      If Not InstanceToContain Is Me Then
         PathToInstanceContainer = InstanceToContain.FullName
      End If
      ' The underscore is added only when there is a container path, so a role directly under the
      ' master carries no leading separator.
      If PathToInstanceContainer <> "" Then
         PathToInstanceContainer = PathToInstanceContainer & "_"
      End If
      PathToInstanceContainer = PathToInstanceContainer & RoleToInsertInto
      ' Example: type "Foo" in role "R" of a container whose FullName is "Help1" gives
      ' "Foo$Help1_R". The same type and role under the master gives "Foo$R".
      Dim FullClassPath As String = TypeToInstantiate & "$" & PathToInstanceContainer
      If ClassInstanceList.ContainsKey(FullClassPath) Then
         Dim ThisType As Type = ClassInstanceList(FullClassPath)
      End If
      Return InstanceOfType
   End Function

   ''' <summary>
   ''' Adds no checks of its own. All validation comes from the base class.
   ''' </summary>
   Public Overrides Sub Check()
      MyBase.Check()

   End Sub


End Class
''' <summary>
''' Declares no members and takes all its behaviour from the predefined SySim control bar, giving
''' this system its own bar type.
''' </summary>
Public Class SySimControlBar_GenericAdjacentSystem
Inherits PredefinedControls.SySimControlBar


End Class

End Namespace

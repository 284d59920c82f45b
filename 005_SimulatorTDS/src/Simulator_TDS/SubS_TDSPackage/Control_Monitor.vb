' Connects a set of panel controls to the simulation framework, pairing each control class with a
' device-core class for one signal. A control creates its core on the first GetSimCore call. It
' then hands that core, through reflection, to any property named SimCore on its base types, and
' keeps the core's port in its own outp or inp member. Each button core has one outp port of
' PulsedOut. Its Bind connects that port to a named port on every core the sim master returns for
' a given name: "SubS_TDS.F1gen", "SubS_TDS.F2gen" or "SubS_TDS.S1Gen". The indicator core has one
' inp port of PulsedIn and binds nothing, and its control runs a state machine from the core's
' start, advance and end events.
Imports SySimFWK
Imports SMSupport
Imports EULYNX_Profile
Imports System.ComponentModel
Imports System.Windows.Forms
Namespace Simulator_TDS.SubS_TDSPackage

#Region "Gen_T22_N _PulseButton  in SubS_TDS "
''' <summary>
''' Simulation core behind the Gen_T22_N button; its single outp port is bound to the
''' "T22in_Content_Telegram_Error" port of the "SubS_TDS.F1gen" cores.
''' </summary>
Public Class Gen_T22_N_PulseButton_In_SubS_TDS
   Inherits OSimDeviceCore

   ''' <summary>
   ''' Binds outp once per core that GetAllSimCoreNamed returns. If no core has that name, the loop
   ''' body never runs and this code reports nothing; with two such cores, outp is bound to both.
   ''' </summary>
   Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Core As OSimDeviceCore = Nothing

      ' Existing bindings are released before new ones are made, so a repeated Bind starts afresh
      ' rather than adding to connections left by an earlier call.
      Call UnBind()
      'This code may be corrected or adjusted 
      For Each Core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")
         ' ErrList is passed through to BindPort unchanged; this method adds nothing to it by
         ' itself.
         BindPort(Core, "outp", "T22in_Content_Telegram_Error", ErrList)
      Next
   End Sub


   ''' <summary>
   ''' </summary>
   ''' <param name="N">Core Name</param>
   ''' <param name="D">Core Parent Device</param>
   ''' <remarks>
   ''' </remarks>
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      ' The base constructor takes the device first and the name second, the reverse of this
      ' constructor's (N, D) parameter order.
      MyBase.New(D, N)
      ' Stamps the core with a fixed identifier string; every core and port class in this file
      ' uses its own distinct one.
      SetStudioId("a2f31850-411d-424b-9887-7d215a5247d2")
      ' The port is created with this core and D as owner, and it is not kept in a variable here.
      ' GetSimCore later fetches it from the core by the same name "outp", so the two name strings
      ' must match.
      Call New OutputPort_outp("outp", Me, D).SetStudioId("b53ec85b-a80d-4cb4-8a66-4312dfba5578")
   End Sub

   ''' <summary>
   ''' Output port type carrying Data_Types.PulsedOut values, owned by a Gen_T22_N control.
   ''' </summary>
   Public Class OutputPort_outp
      Inherits OOutputPort(Of Data_Types.PulsedOut)
      ''' <summary>
      ''' PortOwner is typed Gen_T22_N, while the core constructor passes D typed only as
      ''' PulseButton. D must therefore be a Gen_T22_N at run time for this call to go through.
      ''' </summary>
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T22_N)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

End Class

''' <summary>
''' Panel button that is also a simulation device: it inherits the PulseButton control and exposes
''' its core through OISimDevice. ToolboxItem(True) lets the designer toolbox offer it.
''' </summary>
<ToolboxItem(True)>
Public Class Gen_T22_N
   Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
   Implements OISimDevice

   ''' <summary>
   ''' WithEvents field holding the core; it stays Nothing until the first GetSimCore call creates
   ''' it.
   ''' </summary>
   Protected WithEvents SimCore As OSimDeviceCore
   Private LastScanTime As TimeSpan
#Region "BaseControl Properties"
#End Region
   ''' <summary>
   ''' Appears under the "SySim" category in a property grid; the default text names this control
   ''' and the control it inherits from.
   ''' </summary>
   <CategoryAttribute("SySim")>
   <DescriptionAttribute("Control Tooltip")>
   Public Property SySimTooltip As String = "Gen_T22_N:PulseButton" Implements OISimDevice.SySimTooltip

   ''' <summary>
   ''' </summary>
   ''' <returns cref=" O_SimDevice"></returns>
   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

      ' The core is built only once per control instance; every later call skips this block and
      ' returns the same object.
      If SimCore Is Nothing Then
         ' The control passes itself as the core's parent device, under the core name
         ' "SubS_TDS.Gen_T22_N".
         SimCore = New Gen_T22_N_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T22_N", Me)

         'This code discovers and propagate simCore to BaseClasses that contain simcore.
         Dim T As Type = Me.GetType().BaseType
         ' Walks from the immediate base of the runtime type up to Object, whose BaseType is
         ' Nothing and ends the loop. For a control created as Gen_T22_N, the first type checked
         ' is PulseButton.
         Do Until T Is Nothing
            ' The lookup ignores case and accepts public or non-public instance properties, so a
            ' base property spelled "simCore" or "SIMCORE" also matches.
            Dim PrptyInfo As Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                    System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
            ' Base types without such a property are skipped, and each one that has it receives
            ' the same core instance.
            If PrptyInfo IsNot Nothing Then PrptyInfo.SetValue(Me, SimCore)
            T = T.BaseType
         Loop
         '===================================================================================================================

         outp = SimCore.GetOutPorts("outp")
      End If

      Return SimCore
   End Function


End Class
#End Region

#Region "Gen_T3 _PulseButton  in SubS_TDS"
''' <summary>
''' button that activate reset function (== System Recovery) in Subsystem (TDS Level)
''' </summary>
Public Class Gen_T3_PulseButton_In_SubS_TDS
   Inherits OSimDeviceCore

   ''' <summary>
   ''' Binds outp to "T3in_Reset" on each "SubS_TDS.F2gen" core. The Gen_T4 core binds to the same
   ''' cores but to "T4in_Booted", so the two buttons drive different ports of one target.
   ''' </summary>
   Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Core As OSimDeviceCore = Nothing

      Call UnBind()
      'This code may be corrected or adjusted
      For Each Core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2gen")
         ' With no "SubS_TDS.F2gen" core present, nothing is bound and this loop adds nothing to
         ' ErrList.
         BindPort(Core, "outp", "T3in_Reset", ErrList)
      Next
   End Sub


   ''' <summary>
   ''' </summary>
   ''' <param name="N">Core Name</param>
   ''' <param name="D">Core Parent Device</param>
   ''' <remarks>
   ''' </remarks>
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      ' Device first, name second, as for every core in this file.
      MyBase.New(D, N)
      SetStudioId("db73188c-f4da-4301-a6ef-82b914372bec")
      ' GetSimCore looks this port up by the name "outp" given here.
      Call New OutputPort_outp("outp", Me, D).SetStudioId("76827951-bf68-4b28-ba5b-9dbdf65e1099")
   End Sub

   Public Class OutputPort_outp
      Inherits OOutputPort(Of Data_Types.PulsedOut)
      ''' <summary>
      ''' D arrives here typed PulseButton, so it must be a Gen_T3 at run time.
      ''' </summary>
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T3)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

End Class

''' <summary>
''' Button control for the T3 signal, built like Gen_T22_N; only its core class, core name
''' "SubS_TDS.Gen_T3" and tooltip differ.
''' </summary>
<ToolboxItem(True)>
Public Class Gen_T3
   Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
   Implements OISimDevice

   Protected WithEvents SimCore As OSimDeviceCore
   Private LastScanTime As TimeSpan
#Region "BaseControl Properties"
#End Region
   <CategoryAttribute("SySim")>
   <DescriptionAttribute("Control Tooltip")>
   Public Property SySimTooltip As String = "Gen_T3:PulseButton" Implements OISimDevice.SySimTooltip

   ''' <summary>
   ''' </summary>
   ''' <returns cref=" O_SimDevice"></returns>
   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

      ' A second call returns the existing core without creating another one.
      If SimCore Is Nothing Then
         SimCore = New Gen_T3_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T3", Me)

         'This code discovers and propagate simCore to BaseClasses that contain simcore.
         Dim T As Type = Me.GetType().BaseType
         Do Until T Is Nothing
            ' Each base type that has a SimCore property, matched without regard to case, receives
            ' the new core.
            Dim PrptyInfo As Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                    System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or
                    System.Reflection.BindingFlags.NonPublic)
            If PrptyInfo IsNot Nothing Then PrptyInfo.SetValue(Me, SimCore)
            T = T.BaseType
         Loop
         '===================================================================================================================

         outp = SimCore.GetOutPorts("outp")
      End If

      Return SimCore
   End Function


End Class
#End Region

#Region "Gen_T4 _PulseButton  in SubS_TDS"
''' <summary>
''' button that activate booting function in subsystem Level TDS
''' </summary>
Public Class Gen_T4_PulseButton_In_SubS_TDS
   Inherits OSimDeviceCore

   ''' <summary>
   ''' Binds outp to "T4in_Booted" on every "SubS_TDS.F2gen" core, the same target cores that Gen_T3
   ''' uses for "T3in_Reset".
   ''' </summary>
   Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Core As OSimDeviceCore = Nothing

      Call UnBind()
      'This code may be corrected or adjusted 
      For Each Core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2gen")
         BindPort(Core, "outp", "T4in_Booted", ErrList)
      Next
   End Sub


   ''' <summary>
   ''' </summary>
   ''' <param name="N">Core Name</param>
   ''' <param name="D">Core Parent Device</param>
   ''' <remarks>
   ''' </remarks>
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)
      SetStudioId("bf659732-d0d9-4c7d-9072-8b579b1e94fa")
      Call New OutputPort_outp("outp", Me, D).SetStudioId("04ef5d51-fb8a-42aa-808e-59da20118e00")
   End Sub

   Public Class OutputPort_outp
      Inherits OOutputPort(Of Data_Types.PulsedOut)
      ''' <summary>
      ''' D must be a Gen_T4 at run time, since it is passed on as this port's owner.
      ''' </summary>
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T4)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

End Class

''' <summary>
''' Button control for the T4 signal, using core name "SubS_TDS.Gen_T4" and the
''' Gen_T4_PulseButton_In_SubS_TDS core.
''' </summary>
<ToolboxItem(True)>
Public Class Gen_T4
   Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
   Implements OISimDevice

   Protected WithEvents SimCore As OSimDeviceCore
   Private LastScanTime As TimeSpan
#Region "BaseControl Properties"
#End Region
   <CategoryAttribute("SySim")>
   <DescriptionAttribute("Control Tooltip")>
   Public Property SySimTooltip As String = "Gen_T4:PulseButton" Implements OISimDevice.SySimTooltip

   ''' <summary>
   ''' </summary>
   ''' <returns cref=" O_SimDevice"></returns>
   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

      If SimCore Is Nothing Then
         ' Created once and then reused on every later call.
         SimCore = New Gen_T4_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T4", Me)

         'This code discovers and propagate simCore to BaseClasses that contain simcore.
         Dim T As Type = Me.GetType().BaseType
         Do Until T Is Nothing
            Dim PrptyInfo As Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                    System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or
                    System.Reflection.BindingFlags.NonPublic)
            If PrptyInfo IsNot Nothing Then PrptyInfo.SetValue(Me, SimCore)
            T = T.BaseType
         Loop
         '===================================================================================================================

         outp = SimCore.GetOutPorts("outp")
      End If

      Return SimCore
   End Function


End Class
#End Region

#Region "Gen_T44 _PulseButton  in SubS_TDS"
''' <summary>
''' Core for the Gen_T44 button; it binds to "SubS_TDS.S1Gen" cores, note the capital G, unlike
''' "F1gen" and "F2gen".
''' </summary>
Public Class Gen_T44_PulseButton_In_SubS_TDS
   Inherits OSimDeviceCore

   ''' <summary>
   ''' Binds outp to "T44in_Initiate_Maintenance" on each "SubS_TDS.S1Gen" core, alongside the T45,
   ''' T47 and T48 cores that target the same core name.
   ''' </summary>
   Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Core As OSimDeviceCore = Nothing

      Call UnBind()
      'This code may be corrected or adjusted
      For Each Core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")
         BindPort(Core, "outp", "T44in_Initiate_Maintenance", ErrList)
      Next
   End Sub


   ''' <summary>
   ''' </summary>
   ''' <param name="N">Core Name</param>
   ''' <param name="D">Core Parent Device</param>
   ''' <remarks>
   ''' </remarks>
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)
      SetStudioId("eedc8806-111b-489e-8bfa-78bfc022279f")
      Call New OutputPort_outp("outp", Me, D).SetStudioId("0200ae25-788f-42f8-ad18-393fafd4b44c")
   End Sub

   Public Class OutputPort_outp
      Inherits OOutputPort(Of Data_Types.PulsedOut)
      ''' <summary>
      ''' D must be a Gen_T44 at run time to serve as owner here.
      ''' </summary>
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T44)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

End Class

''' <summary>
''' Button control for the T44 signal, core name "SubS_TDS.Gen_T44".
''' </summary>
<ToolboxItem(True)>
Public Class Gen_T44
   Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
   Implements OISimDevice

   Protected WithEvents SimCore As OSimDeviceCore
   Private LastScanTime As TimeSpan
#Region "BaseControl Properties"
#End Region
   <CategoryAttribute("SySim")>
   <DescriptionAttribute("Control Tooltip")>
   Public Property SySimTooltip As String = "Gen_T44:PulseButton" Implements OISimDevice.SySimTooltip

   ''' <summary>
   ''' </summary>
   ''' <returns cref=" O_SimDevice"></returns>
   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

      If SimCore Is Nothing Then
         ' Only built while SimCore is still Nothing.
         SimCore = New Gen_T44_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T44", Me)

         'This code discovers and propagate simCore to BaseClasses that contain simcore.
         Dim T As Type = Me.GetType().BaseType
         Do Until T Is Nothing
            Dim PrptyInfo As Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                    System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or
                    System.Reflection.BindingFlags.NonPublic)
            If PrptyInfo IsNot Nothing Then PrptyInfo.SetValue(Me, SimCore)
            T = T.BaseType
         Loop
         '===================================================================================================================

         outp = SimCore.GetOutPorts("outp")
      End If

      Return SimCore
   End Function


End Class
#End Region

#Region "Gen_T45 _PulseButton  in SubS_TDS"
''' <summary>
''' Core for the Gen_T45 button, which targets the "SubS_TDS.S1Gen" cores.
''' </summary>
Public Class Gen_T45_PulseButton_In_SubS_TDS
   Inherits OSimDeviceCore

   Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Core As OSimDeviceCore = Nothing

      Call UnBind()
      'This code may be corrected or adjusted 
      For Each Core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")
         ' Binds outp to "T45in_Reset_Severe_Error" on each "SubS_TDS.S1Gen" core; with none
         ' present, the port stays unbound.
         BindPort(Core, "outp", "T45in_Reset_Severe_Error", ErrList)
      Next
   End Sub


   ''' <summary>
   ''' </summary>
   ''' <param name="N">Core Name</param>
   ''' <param name="D">Core Parent Device</param>
   ''' <remarks>
   ''' </remarks>
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)
      SetStudioId("9fe98844-942d-4900-a4a4-40dabd484f01")
      Call New OutputPort_outp("outp", Me, D).SetStudioId("adc8ab5b-524a-4dd9-92ae-de2a9320b9de")
   End Sub

   Public Class OutputPort_outp
      Inherits OOutputPort(Of Data_Types.PulsedOut)
      ''' <summary>
      ''' D must be a Gen_T45 at run time to serve as owner here.
      ''' </summary>
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T45)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

End Class

''' <summary>
''' Button control for the T45 signal, core name "SubS_TDS.Gen_T45".
''' </summary>
<ToolboxItem(True)>
Public Class Gen_T45
   Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
   Implements OISimDevice

   Protected WithEvents SimCore As OSimDeviceCore
   Private LastScanTime As TimeSpan
#Region "BaseControl Properties"
#End Region
   <CategoryAttribute("SySim")>
   <DescriptionAttribute("Control Tooltip")>
   Public Property SySimTooltip As String = "Gen_T45:PulseButton" Implements OISimDevice.SySimTooltip

   ''' <summary>
   ''' </summary>
   ''' <returns cref=" O_SimDevice"></returns>
   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

      If SimCore Is Nothing Then
         SimCore = New Gen_T45_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T45", Me)

         'This code discovers and propagate simCore to BaseClasses that contain simcore.
         Dim T As Type = Me.GetType().BaseType
         Do Until T Is Nothing
            Dim PrptyInfo As Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                    System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or
                    System.Reflection.BindingFlags.NonPublic)
            If PrptyInfo IsNot Nothing Then PrptyInfo.SetValue(Me, SimCore)
            T = T.BaseType
         Loop
         '===================================================================================================================

         outp = SimCore.GetOutPorts("outp")
      End If

      Return SimCore
   End Function


End Class
#End Region

#Region "Gen_T46 _PulseIndicator  in SubS_TDS"
''' <summary>
''' indicator that displays the reset function activation (== system recovery) 
''' </summary>
Public Class Gen_T46_PulseIndicator_In_SubS_TDS
   Inherits OSimDeviceCore

   ''' <summary>
   ''' Only releases bindings: this core makes no BindPort call for its inp port.
   ''' </summary>
   Public Overrides Sub Bind(ErrList As OErrorList)
      Call UnBind()
   End Sub


   ''' <summary>
   ''' </summary>
   ''' <param name="N">Core Name</param>
   ''' <param name="D">Core Parent Device</param>
   ''' <remarks>
   ''' </remarks>
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
      ' Takes a PulseIndicator as device, unlike the button cores, which take a PulseButton.
      MyBase.New(D, N)
      SetStudioId("81d01ff3-7d76-4b73-b01e-37b34cde9a2f")
      ' Creates the input port under the name "inp", which GetSimCore later uses to fetch it from
      ' the core.
      Call New InputPort_inp("inp", Me, D).SetStudioId("f2653fb8-ea8b-4c43-a9c1-3791c192b1a0")
   End Sub

   ''' <summary>
   ''' Input port type carrying Data_Types.PulsedIn values, owned by a Gen_T46 control.
   ''' </summary>
   Public Class InputPort_inp
      Inherits OInputPort(Of Data_Types.PulsedIn)
      ''' <summary>
      ''' D must be a Gen_T46 at run time, since it becomes this port's owner.
      ''' </summary>
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T46)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

End Class

<ToolboxItem(True)>
Partial Public Class Gen_T46
   Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
   Implements OISimDevice

#Region "BaseControl Properties"
#End Region
   ''' <summary>
   ''' Default tooltip naming this indicator and its PulseIndicator base.
   ''' </summary>
   <CategoryAttribute("SySim")>
   <DescriptionAttribute("Control Tooltip")>
   Public Property SySimTooltip As String = "Gen_T46:PulseIndicator" Implements OISimDevice.SySimTooltip

   ''' <summary>
   ''' </summary>
   ''' <returns cref=" O_SimDevice"></returns>
   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

      ' Assigning SimCore here also attaches the Handles methods below to the new core, so no
      ' simulation event reaches them before this first call.
      If SimCore Is Nothing Then
         ' Core name "SubS_TDS.Gen_T46", with this indicator as parent device.
         SimCore = New Gen_T46_PulseIndicator_In_SubS_TDS("SubS_TDS.Gen_T46", Me)

         'This code discovers and propagate simCore to BaseClasses that contain simcore.
         Dim T As Type = Me.GetType().BaseType
         Do Until T Is Nothing
            Dim PrptyInfo As Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                    System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
            If PrptyInfo IsNot Nothing Then PrptyInfo.SetValue(Me, SimCore)
            T = T.BaseType
         Loop
         '===================================================================================================================

         inp = SimCore.GetInPorts("inp")
      End If

      Return SimCore
   End Function

   ''' <summary>
   ''' Runs on each OnAdvanceTo event of the core, passing the target time Tm straight to
   ''' SMQueueStep.
   ''' </summary>
   Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
      ' A new Duration is made on every advance, so none is shared between steps.
      Dim D As New Duration
      SMQueueStep(Tm, D)
   End Sub

   ''' <summary>
   ''' Initializes the state machine at simulation start with the argument False; OnSimulationEnd
   ''' terminates it, so its lifetime follows each run.
   ''' </summary>
   Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
      Call SMGInitialize(False)
   End Sub

   ''' <summary>
   ''' Paired with OnSimulationStart: each run that starts and ends calls SMGInitialize once and
   ''' SMGTerminate once.
   ''' </summary>
   Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
      Call SMGTerminate()
   End Sub
End Class
#End Region

#Region "Gen_T47 _PulseButton  in SubS_TDS"
''' <summary>
''' Core for the Gen_T47 button, which targets the "SubS_TDS.S1Gen" cores.
''' </summary>
Public Class Gen_T47_PulseButton_In_SubS_TDS
   Inherits OSimDeviceCore

   Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Core As OSimDeviceCore = Nothing

      Call UnBind()
      'This code may be corrected or adjusted 
      For Each Core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")
         ' Binds outp to "T47in_Con_Other_PDI_Version_Available" on each "SubS_TDS.S1Gen" core.
         BindPort(Core, "outp", "T47in_Con_Other_PDI_Version_Available", ErrList)
      Next

   End Sub


   ''' <summary>
   ''' </summary>
   ''' <param name="N">Core Name</param>
   ''' <param name="D">Core Parent Device</param>
   ''' <remarks>
   ''' </remarks>
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)
      SetStudioId("423ce661-358d-460f-aaec-86d7cf1a5e17")
      Call New OutputPort_outp("outp", Me, D).SetStudioId("0bf582c6-ea27-446d-9dec-109ef6c6eec8")
   End Sub

   Public Class OutputPort_outp
      Inherits OOutputPort(Of Data_Types.PulsedOut)
      ''' <summary>
      ''' D must be a Gen_T47 at run time to serve as owner here.
      ''' </summary>
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T47)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

End Class

''' <summary>
''' Button control for the T47 signal, core name "SubS_TDS.Gen_T47".
''' </summary>
<ToolboxItem(True)>
Public Class Gen_T47
   Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
   Implements OISimDevice

   Protected WithEvents SimCore As OSimDeviceCore
   Private LastScanTime As TimeSpan
#Region "BaseControl Properties"
#End Region
   <CategoryAttribute("SySim")>
   <DescriptionAttribute("Control Tooltip")>
   Public Property SySimTooltip As String = "Gen_T47:PulseButton" Implements OISimDevice.SySimTooltip

   ''' <summary>
   ''' </summary>
   ''' <returns cref=" O_SimDevice"></returns>
   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

      If SimCore Is Nothing Then
         ' Built on the first call only; later calls return this same core.
         SimCore = New Gen_T47_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T47", Me)

         'This code discovers and propagate simCore to BaseClasses that contain simcore.
         Dim T As Type = Me.GetType().BaseType
         Do Until T Is Nothing
            Dim PrptyInfo As Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                    System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or
                    System.Reflection.BindingFlags.NonPublic)
            If PrptyInfo IsNot Nothing Then PrptyInfo.SetValue(Me, SimCore)
            T = T.BaseType
         Loop
         '===================================================================================================================

         outp = SimCore.GetOutPorts("outp")
      End If

      Return SimCore
   End Function


End Class
#End Region

#Region "Gen_T48 _PulseButton  in SubS_TDS"
''' <summary>
''' Core for the Gen_T48 button, the fourth core bound to "SubS_TDS.S1Gen".
''' </summary>
Public Class Gen_T48_PulseButton_In_SubS_TDS
   Inherits OSimDeviceCore

   Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Core As OSimDeviceCore = Nothing

      Call UnBind()
      'This code may be corrected or adjusted 
      For Each Core In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")
         ' Binds outp to "T48in_Disable_Or_Disconnect_PDI_EfeS" on each "SubS_TDS.S1Gen" core.
         BindPort(Core, "outp", "T48in_Disable_Or_Disconnect_PDI_EfeS", ErrList)
      Next
   End Sub


   ''' <summary>
   ''' </summary>
   ''' <param name="N">Core Name</param>
   ''' <param name="D">Core Parent Device</param>
   ''' <remarks>
   ''' </remarks>
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)
      SetStudioId("88ec37f0-e07c-494e-a806-66b03fd5861c")
      Call New OutputPort_outp("outp", Me, D).SetStudioId("f9aefcd7-0992-454f-a891-ec2cc5f2a729")
   End Sub

   Public Class OutputPort_outp
      Inherits OOutputPort(Of Data_Types.PulsedOut)
      ''' <summary>
      ''' D must be a Gen_T48 at run time to serve as owner here.
      ''' </summary>
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T48)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

End Class

''' <summary>
''' Button control for the T48 signal, core name "SubS_TDS.Gen_T48".
''' </summary>
<ToolboxItem(True)>
Public Class Gen_T48
   Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
   Implements OISimDevice

   Protected WithEvents SimCore As OSimDeviceCore
   Private LastScanTime As TimeSpan
#Region "BaseControl Properties"
#End Region
   <CategoryAttribute("SySim")>
   <DescriptionAttribute("Control Tooltip")>
   Public Property SySimTooltip As String = "Gen_T48:PulseButton" Implements OISimDevice.SySimTooltip

   ''' <summary>
   ''' </summary>
   ''' <returns cref=" O_SimDevice"></returns>
   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

      If SimCore Is Nothing Then
         ' Created once per control instance, then reused on every later call.
         SimCore = New Gen_T48_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T48", Me)

         'This code discovers and propagate simCore to BaseClasses that contain simcore.
         Dim T As Type = Me.GetType().BaseType
         Do Until T Is Nothing
            Dim PrptyInfo As Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or
                    System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or
                    System.Reflection.BindingFlags.NonPublic)
            ' Every base type that has a SimCore property gets the same core; types without one
            ' are passed over.
            If PrptyInfo IsNot Nothing Then PrptyInfo.SetValue(Me, SimCore)
            T = T.BaseType
         Loop
         '===================================================================================================================

         outp = SimCore.GetOutPorts("outp")
      End If

      Return SimCore
   End Function


End Class
#End Region

End Namespace

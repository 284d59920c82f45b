' Turns a pulse button into a simulation input whose device core owns a single PulsedOut output
' port, outp. GetSimCore constructs the core on first use, assigns it by reflection to SimCore
' properties on the base classes and retrieves outp. Bind connects outp to the
' T1in_Power_On_Detected input of every core named SubS_LS_SR.F_EST_Gen.
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton
Imports SySimFWK
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage

   <ToolboxItem(True)>
   Public Class In_EST_T1
      Inherits PulseButton
      Implements OISimDevice


      Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
         If SimCore Is Nothing Then
            SimCore = New In_EST_T1_PulseButton_In_SubS_LS_SR("SubS_LS_SR.In_EST_T1", Me)
            Dim TT As Type = Me.GetType
            Dim TB As Type = TT.BaseType
            Do Until TB Is Nothing
               ' The binding flags cover public and non-public instance properties, and matching
               ' ignores case, so a base property spelled differently in case is still found.
               Dim BSC As Reflection.PropertyInfo = TB.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance)
               If BSC IsNot Nothing Then
                  BSC.SetValue(Me, SimCore, Nothing)
               End If
               TB = TB.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")
         End If
         ' Later calls return this same core without redoing any setup.
         Return SimCore
      End Function


      Protected WithEvents SimCore As OSimDeviceCore

      Dim LastScanTime As TimeSpan
      Dim _SySimTooltip As String = "In_EST_T1:PulseButton"

      <Category("SySim"), Description("Control Tooltip")>
      Public Property SySimTooltip As String
         Set(ByVal value As String)
            _SySimTooltip = value
         End Set
         Get
            Return _SySimTooltip
         End Get
      End Property


   End Class


   Public Class In_EST_T1_PulseButton_In_SubS_LS_SR
      Inherits OSimDeviceCore
      Public Overloads Overrides Sub Bind(ErrList As OErrorList)
         Dim In_Devs As OSimDeviceCore = Nothing
         UnBind()

         For Each In_Dev In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_EST_Gen")
            In_Devs = In_Dev
            ' Every core returned under that name receives the binding; an empty result binds
            ' nothing.
            BindPort(In_Devs, "outp", "T1in_Power_On_Detected", ErrList)
         Next

      End Sub
      Sub New(N As String, D As PulseButton)
         MyBase.New(D, N)

         Me.SetStudioId("05558db3-01b8-4ef2-afad-72eb1615d087")
         Dim Ref As Object

         ' The port is created while the core is constructed, which is why GetSimCore can look it
         ' up immediately afterwards.
         Ref = New In_EST_T1_PulseButton_In_SubS_LS_SR.OutputPort_outp("outp", Me, CType(D, In_EST_T1))

         Ref.SetStudioId("bc55cd67-df19-4a83-b98b-59f8cb06ee0b")


      End Sub


      Public Class OutputPort_outp
         Inherits OOutputPort(Of PulsedOut)

         Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_EST_T1)
            MyBase.New(N, Core, PortOwner)
         End Sub


      End Class


   End Class
End Namespace

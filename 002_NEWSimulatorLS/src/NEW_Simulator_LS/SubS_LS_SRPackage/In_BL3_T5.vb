' Exposes a pulse button as a simulation input. Its device core carries one output port, outp,
' typed PulsedOut rather than Boolean. Bind feeds that port into the T5in_SIL_Not_Fulfilled input
' of each core named SubS_LS_SR.F_EST_Gen. GetSimCore creates the core on first call, shares it
' with the base classes through reflection and looks up outp, which succeeds because the core's
' constructor creates that port under the same name.
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton
Imports SySimFWK
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage

   <ToolboxItem(True)>
   Public Class In_BL3_T5
      Inherits PulseButton
      Implements OISimDevice


      Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
         ' The null check means repeated calls return one core and rerun none of the reflection or
         ' port lookup.
         If SimCore Is Nothing Then
            SimCore = New In_BL3_T5_PulseButton_In_SubS_LS_SR("SubS_LS_SR.In_BL3_T5", Me)
            Dim TT As Type = Me.GetType
            Dim TB As Type = TT.BaseType
            Do Until TB Is Nothing
               ' Without DeclaredOnly, GetProperty can also return an inherited public property,
               ' so one property may be set more than once as the walk climbs.
               Dim BSC As Reflection.PropertyInfo = TB.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance)
               If BSC IsNot Nothing Then
                  BSC.SetValue(Me, SimCore, Nothing)
               End If
               TB = TB.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")
         End If
         Return SimCore
      End Function


      Protected WithEvents SimCore As OSimDeviceCore

      Dim LastScanTime As TimeSpan
      Dim _SySimTooltip As String = "In_BL3_T5:PulseButton"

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


   Public Class In_BL3_T5_PulseButton_In_SubS_LS_SR
      Inherits OSimDeviceCore
      Public Overloads Overrides Sub Bind(ErrList As OErrorList)
         Dim In_Devs As OSimDeviceCore = Nothing
         ' Bindings are cleared through UnBind before this port is bound to its targets.
         UnBind()

         For Each In_Dev In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_EST_Gen")
            In_Devs = In_Dev
            BindPort(In_Devs, "outp", "T5in_SIL_Not_Fulfilled", ErrList)
         Next

      End Sub
      Sub New(N As String, D As PulseButton)
         MyBase.New(D, N)

         Me.SetStudioId("19784586-0631-44ce-ae83-7da957774e7a")
         Dim Ref As Object

         Ref = New In_BL3_T5_PulseButton_In_SubS_LS_SR.OutputPort_outp("outp", Me, CType(D, In_BL3_T5))

         Ref.SetStudioId("8574faac-6c54-4280-bf6e-77f7e9787fdc")


      End Sub


      Public Class OutputPort_outp
         Inherits OOutputPort(Of PulsedOut)

         Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_BL3_T5)
            MyBase.New(N, Core, PortOwner)
         End Sub


      End Class


   End Class
End Namespace

' Turns a boolean slider into a simulation input whose device core publishes the slider's state
' through one Boolean output port named outp. GetSimCore creates the core lazily, hands it to
' every SimCore property up the base-type chain and then looks up outp on it. That lookup works
' only because the core's constructor has already created a port with that name. Bind then
' connects outp to the D5in_Release_Reserve_Ack input of every core registered as
' SubS_LS_SR.F_EST_Gen.
Imports EULYNX_Profile.Controls.BoolSlider
Imports SySimFWK
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage

   <ToolboxItem(True)>
   Public Class In_BL3_D4
      Inherits BoolSlider
      Implements OISimDevice

      Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
         ' The core is built once per control; later calls skip all of the setup below and return
         ' the same instance.
         If SimCore Is Nothing Then
            SimCore = New In_BL3_D4_BoolSlider_In_SubS_LS_SR("SubS_LS_SR.In_BL3_D4", Me)
            Dim TT As Type = Me.GetType
            Dim TB As Type = TT.BaseType
            ' The walk starts at the base type and stops once BaseType of Object yields Nothing.
            ' It sets each SimCore property it finds, in any case and public or not, so base-class
            ' members that read SimCore see this same core.
            Do Until TB Is Nothing
               Dim BSC As Reflection.PropertyInfo = TB.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance)
               If BSC IsNot Nothing Then
                  BSC.SetValue(Me, SimCore, Nothing)
               End If
               TB = TB.BaseType
            Loop
            ' The port is looked up by name, so this string must match the name given to
            ' OutputPort_outp in the core's constructor.
            outp = SimCore.GetOutPorts("outp")
         End If
         Return SimCore
      End Function


      Protected WithEvents SimCore As OSimDeviceCore

      Dim LastScanTime As TimeSpan
      Dim _SySimTooltip As String = "In_BL3_D4:BoolSlider"

      <Category("SySim"), Description("Control Tooltip")>
      Public Property SySimTooltip As String Implements OISimDevice.SySimTooltip
         Set(ByVal value As String)
            _SySimTooltip = value
         End Set
         Get
            Return _SySimTooltip
         End Get
      End Property


   End Class


   Public Class In_BL3_D4_BoolSlider_In_SubS_LS_SR
      Inherits OSimDeviceCore
      Public Overloads Overrides Sub Bind(ErrList As OErrorList)
         Dim In_Devs As OSimDeviceCore = Nothing
         UnBind()

         ' If no core has that name, the loop body never runs and outp stays unbound.
         For Each In_Dev In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_EST_Gen")
            In_Devs = In_Dev
            BindPort(In_Devs, "outp", "D5in_Release_Reserve_Ack", ErrList)
         Next

      End Sub
      Sub New(N As String, D As BoolSlider)
         MyBase.New(D, N)

         Me.SetStudioId("09839c8b-4790-4bb9-9964-8498a969c760")
         Dim Ref As Object

         Ref = New In_BL3_D4_BoolSlider_In_SubS_LS_SR.OutputPort_outp("outp", Me, CType(D, In_BL3_D4))

         Ref.SetStudioId("e238bd2c-d245-4088-a0b6-9dcf1c5c94f2")


      End Sub


      Public Class OutputPort_outp
         Inherits OOutputPort(Of Boolean)

         Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_BL3_D4)
            MyBase.New(N, Core, PortOwner)
         End Sub


      End Class


   End Class
End Namespace

' Presents a boolean slider as a simulation input that publishes its state on a Boolean port,
' outp, owned by a device core. GetSimCore constructs that core once and stores it in every
' SimCore property found on the base types. It then assigns the inherited outp member from the
' core's port of that name. The core's Bind links outp to the D10in_Con_Downgrade_Most_Restrict
' input on each core named SubS_LS_SR.Block7.
Imports EULYNX_Profile.Controls.BoolSlider
Imports SySimFWK
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage

   <ToolboxItem(True)>
   Public Class In_BL7_D21
      Inherits BoolSlider
      Implements OISimDevice

      Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
         If SimCore Is Nothing Then
            ' The first argument becomes the core's name; the base constructor receives it as its
            ' second parameter.
            SimCore = New In_BL7_D21_BoolSlider_In_SubS_LS_SR("SubS_LS_SR.In_BL7_D21", Me)
            Dim TT As Type = Me.GetType
            Dim TB As Type = TT.BaseType
            Do Until TB Is Nothing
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
      Dim _SySimTooltip As String = "In_BL7_D21:BoolSlider"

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


   Public Class In_BL7_D21_BoolSlider_In_SubS_LS_SR
      Inherits OSimDeviceCore
      Public Overloads Overrides Sub Bind(ErrList As OErrorList)
         Dim In_Devs As OSimDeviceCore = Nothing
         ' UnBind precedes the loop, so binding begins from whatever state UnBind leaves.
         UnBind()

         For Each In_Dev In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block7")
            In_Devs = In_Dev
            ' Each matching core gets this binding, and ErrList is handed through to every
            ' BindPort call.
            BindPort(In_Devs, "outp", "D10in_Con_Downgrade_Most_Restrict", ErrList)
         Next

      End Sub
      Sub New(N As String, D As BoolSlider)
         MyBase.New(D, N)

         Me.SetStudioId("75cf268e-8d35-45f3-8f1c-be0c1285ad13")
         Dim Ref As Object

         ' The port receives this core in its constructor; GetSimCore later asks the core for a
         ' port with this same name.
         Ref = New In_BL7_D21_BoolSlider_In_SubS_LS_SR.OutputPort_outp("outp", Me, CType(D, In_BL7_D21))

         Ref.SetStudioId("99fba5df-1e51-44e7-8710-f8fdcb594157")


      End Sub


      Public Class OutputPort_outp
         Inherits OOutputPort(Of Boolean)

         Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_BL7_D21)
            MyBase.New(N, Core, PortOwner)
         End Sub


      End Class


   End Class
End Namespace

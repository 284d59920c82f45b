' Turns a boolean slider into a simulation input with one Boolean output port, outp, held by a
' device core. The control creates that core lazily, pushes it into the SimCore properties of its
' base classes, then reads back outp. The core's Bind connects outp to the
' D16in_Luminosity_Set_Unchangeable input on each core named SubS_LS_SR.Block6.
Imports EULYNX_Profile.Controls.BoolSlider
Imports SySimFWK
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage

   <ToolboxItem(True)>
   Public Class In_BL3_D7
      Inherits BoolSlider
      Implements OISimDevice

      Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
         If SimCore Is Nothing Then
            SimCore = New In_BL3_D7_BoolSlider_In_SubS_LS_SR("SubS_LS_SR.In_BL3_D7", Me)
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
      Dim _SySimTooltip As String = "In_BL3_D7:BoolSlider"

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


   Public Class In_BL3_D7_BoolSlider_In_SubS_LS_SR
      Inherits OSimDeviceCore
      Public Overloads Overrides Sub Bind(ErrList As OErrorList)
         Dim In_Devs As OSimDeviceCore = Nothing
         UnBind()

         ' Every matching core is bound, not just the first one; when nothing matches, outp stays
         ' unconnected.
         For Each In_Dev In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block6")
            In_Devs = In_Dev
            BindPort(In_Devs, "outp", "D16in_Luminosity_Set_Unchangeable", ErrList)
         Next

      End Sub
      Sub New(N As String, D As BoolSlider)
         MyBase.New(D, N)

         Me.SetStudioId("446d78ae-606b-49c3-8cbd-f7f267729a93")
         ' Ref is declared as Object, so the SetStudioId call on the port below is late-bound and
         ' resolved at run time.
         Dim Ref As Object

         ' The cast throws InvalidCastException if D is not an In_BL3_D7. GetSimCore passes Me,
         ' which always satisfies it.
         Ref = New In_BL3_D7_BoolSlider_In_SubS_LS_SR.OutputPort_outp("outp", Me, CType(D, In_BL3_D7))

         Ref.SetStudioId("efbcd1c5-4a0c-479b-9c6d-78441deeec2d")


      End Sub


      Public Class OutputPort_outp
         Inherits OOutputPort(Of Boolean)

         Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_BL3_D7)
            MyBase.New(N, Core, PortOwner)
         End Sub


      End Class


   End Class
End Namespace

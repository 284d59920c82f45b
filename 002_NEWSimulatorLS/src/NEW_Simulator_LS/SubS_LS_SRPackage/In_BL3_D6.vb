' Wraps a boolean slider as a simulation input whose device core exposes a single Boolean port,
' outp. GetSimCore builds the core on first use, shares it with the base classes by reflection and
' fetches outp from it. Bind later wires outp to the D14in_Luminosity_Night_Fault input of every
' core named SubS_LS_SR.Block1 and, in a separate pass, of every core named SubS_LS_SR.Block6, so
' one slider drives that input in both groups.
Imports EULYNX_Profile.Controls.BoolSlider
Imports SySimFWK
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage

   <ToolboxItem(True)>
   Public Class In_BL3_D6
      Inherits BoolSlider
      Implements OISimDevice

      Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
         If SimCore Is Nothing Then
            SimCore = New In_BL3_D6_BoolSlider_In_SubS_LS_SR("SubS_LS_SR.In_BL3_D6", Me)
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
      ''' <summary>
      ''' The default tooltip pairs the device name with its control type; the designer can
      ''' overwrite it through SySimTooltip.
      ''' </summary>
      Dim _SySimTooltip As String = "In_BL3_D6:BoolSlider"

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


   Public Class In_BL3_D6_BoolSlider_In_SubS_LS_SR
      Inherits OSimDeviceCore
      Public Overloads Overrides Sub Bind(ErrList As OErrorList)
         Dim In_Devs As OSimDeviceCore = Nothing
         ' UnBind runs before any BindPort call; keep it first when adding more targets.
         UnBind()

         For Each In_Dev In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block1")
            In_Devs = In_Dev
            BindPort(In_Devs, "outp", "D14in_Luminosity_Night_Fault", ErrList)
         Next

         ' This second lookup uses the same target port name, so outp fans out to both groups of
         ' cores.
         For Each In_Dev In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block6")
            In_Devs = In_Dev
            BindPort(In_Devs, "outp", "D14in_Luminosity_Night_Fault", ErrList)
         Next

      End Sub
      Sub New(N As String, D As BoolSlider)
         ' The base constructor takes the control first and the name second, the reverse of this
         ' constructor's parameter order.
         MyBase.New(D, N)

         Me.SetStudioId("36791a65-5dc0-4f13-9c6d-265e13c66e69")
         Dim Ref As Object

         Ref = New In_BL3_D6_BoolSlider_In_SubS_LS_SR.OutputPort_outp("outp", Me, CType(D, In_BL3_D6))

         Ref.SetStudioId("ed81a475-5b72-4e0d-a705-cec25a0614d1")


      End Sub


      Public Class OutputPort_outp
         Inherits OOutputPort(Of Boolean)

         Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_BL3_D6)
            MyBase.New(N, Core, PortOwner)
         End Sub


      End Class


   End Class
End Namespace

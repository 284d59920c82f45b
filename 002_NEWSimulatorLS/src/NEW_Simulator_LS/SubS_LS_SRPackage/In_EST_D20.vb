' Makes a boolean slider a simulation input whose device core offers one Boolean output port,
' outp. GetSimCore creates the core on demand, writes it into SimCore properties on the base types
' via reflection and fetches outp. The core's Bind ties outp to the D20in_Con_MDM_Used input of
' every core named SubS_LS_SR.F_EST_Gen.
Imports EULYNX_Profile.Controls.BoolSlider
Imports SySimFWK
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage

   <ToolboxItem(True)>
   Public Class In_EST_D20
      Inherits BoolSlider
      Implements OISimDevice

      Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
         If SimCore Is Nothing Then
            ' Building the core constructs its outp port, which must exist before the GetOutPorts
            ' lookup further down.
            SimCore = New In_EST_D20_BoolSlider_In_SubS_LS_SR("SubS_LS_SR.In_EST_D20", Me)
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
      Dim _SySimTooltip As String = "In_EST_D20:BoolSlider"

      ''' <summary>
      ''' Category and Description place this property under SySim in the designer's property grid.
      ''' </summary>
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


   Public Class In_EST_D20_BoolSlider_In_SubS_LS_SR
      Inherits OSimDeviceCore
      Public Overloads Overrides Sub Bind(ErrList As OErrorList)
         Dim In_Devs As OSimDeviceCore = Nothing
         UnBind()

         For Each In_Dev In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_EST_Gen")
            In_Devs = In_Dev
            ' A name that matches no core leaves the loop empty and the port unbound, without
            ' reaching BindPort.
            BindPort(In_Devs, "outp", "D20in_Con_MDM_Used", ErrList)
         Next

      End Sub
      Sub New(N As String, D As BoolSlider)
         MyBase.New(D, N)

         Me.SetStudioId("26c7b738-0ced-4fc0-b2ec-250d3c7c1885")
         Dim Ref As Object

         ' D is cast to In_EST_D20; passing any other BoolSlider throws InvalidCastException.
         Ref = New In_EST_D20_BoolSlider_In_SubS_LS_SR.OutputPort_outp("outp", Me, CType(D, In_EST_D20))

         Ref.SetStudioId("895d6923-7802-49df-9094-53ae1e716948")


      End Sub


      Public Class OutputPort_outp
         Inherits OOutputPort(Of Boolean)

         Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_EST_D20)
            MyBase.New(N, Core, PortOwner)
         End Sub


      End Class


   End Class
End Namespace

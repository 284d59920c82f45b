' Makes an integer input box a simulation input. Its device core holds one Integer output port,
' outp, instead of a Boolean one. GetSimCore creates the core lazily, shares it with base-class
' SimCore properties through reflection and then looks up outp. Bind connects that port to the
' D21in_Con_tmax_No_Maintenance input on each core named SubS_LS_SR.F_EST_Gen.
Imports EULYNX_Profile.Controls.InputIntegerBox
Imports SySimFWK
Imports System.ComponentModel

Namespace NEW_Simulator_LS.SubS_LS_SRPackage

   <ToolboxItem(True)>
   Public Class In_EST_D44
      Inherits InputIntegerBox
      Implements OISimDevice

      Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
         If SimCore Is Nothing Then
            ' The core is created only on the first call; the control passes itself as the device
            ' that owns the core.
            SimCore = New In_EST_D44_InputIntegerBox_In_SubS_LS_SR("SubS_LS_SR.In_EST_D44", Me)
            Dim TT As Type = Me.GetType
            Dim TB As Type = TT.BaseType
            Do Until TB Is Nothing
               Dim BSC As Reflection.PropertyInfo = TB.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance)
               If BSC IsNot Nothing Then
                  BSC.SetValue(Me, SimCore, Nothing)
               End If
               TB = TB.BaseType
            Loop
            ' This depends on the constructor below naming the port outp; renaming one side breaks
            ' the lookup.
            outp = SimCore.GetOutPorts("outp")
         End If
         Return SimCore
      End Function


      Protected WithEvents SimCore As OSimDeviceCore

      Dim LastScanTime As TimeSpan
      Dim _SySimTooltip As String = "In_EST_D44:InputIntegerBox"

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


   Public Class In_EST_D44_InputIntegerBox_In_SubS_LS_SR
      Inherits OSimDeviceCore
      Public Overloads Overrides Sub Bind(ErrList As OErrorList)
         Dim In_Devs As OSimDeviceCore = Nothing
         ' UnBind always runs first; binding only follows after it.
         UnBind()

         For Each In_Dev In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_EST_Gen")
            In_Devs = In_Dev
            BindPort(In_Devs, "outp", "D21in_Con_tmax_No_Maintenance", ErrList)
         Next

      End Sub
      Sub New(N As String, D As InputIntegerBox)
         MyBase.New(D, N)

         Me.SetStudioId("96f8473d-38b1-435e-925a-6e35a207f706")
         Dim Ref As Object

         ' The cast throws InvalidCastException unless D is an In_EST_D44, which holds whenever
         ' GetSimCore passes Me.
         Ref = New In_EST_D44_InputIntegerBox_In_SubS_LS_SR.OutputPort_outp("outp", Me, CType(D, In_EST_D44))

         Ref.SetStudioId("b424415c-8023-4088-89f2-5c3a4a313b15")


      End Sub


      Public Class OutputPort_outp
         Inherits OOutputPort(Of Integer)

         Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_EST_D44)
            MyBase.New(N, Core, PortOwner)
         End Sub


      End Class


   End Class
End Namespace

' Gives the Gen_T5 pulse button a simulation core whose single PulsedOut port, outp, goes to two
' targets: the T5in_SCP_Connection_Established port of every core named SubS_TDS.F1gen and of
' every core named SubS_TDS.S1Gen. GetSimCore builds the core lazily, stores it into each SimCore
' property on the base types and caches outp. Bind then links by core and port names, so those
' strings must match the receiving cores.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports VBSimLibs

Imports Microsoft.VisualBasic
Imports SMSupport
Imports SubS_TDS
Namespace Simulator_TDS.SubS_TDSPackage
Public Class Gen_T5_PulseButton_In_SubS_TDS
   Inherits OSimDeviceCore
    'SYNCINFO <Port Sync="False" Type="passive" />
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)
      Me.SetStudioId("d05d3186-725f-4c53-928a-3626959ae784")

      ' The port is not stored in a field. GetSimCore later fetches it from the core by the name
      ' outp, so the two strings must stay equal. D is converted to Gen_T5 at runtime under Option
      ' Strict Off, so it must be a Gen_T5.
      Dim F_outp As Object = New OutputPort_outp("outp", Me, D)
      F_outp.SetStudioId("169fec95-1cfa-4446-8177-b02d135b9a32")
   End Sub


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim OtherSideCore As OSimDeviceCore = Nothing

      UnBind()


 For Each OtherSideCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1gen")
         Me.BindPort(OtherSideCore, "outp", "T5in_SCP_Connection_Established", ErrList)
 Next OtherSideCore



 ' The same outp port is bound a second time, so one pulse reaches both the F1gen cores and the
 ' S1Gen cores. Either loop may find zero cores, and then it makes no call.
 For Each OtherSideCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
         Me.BindPort(OtherSideCore, "outp", "T5in_SCP_Connection_Established", ErrList)
 Next OtherSideCore


    End Sub
   Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T5)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class
End Class
<ToolboxItem(True)> Partial Public Class Gen_T5
   Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
   Implements OISimDevice


#Region "InPorts Outports"


#End Region

#Region "SySim"

   <Category("SySim"), Description("Control Tooltip")>
Public Property SySimTooltip() As String = "Gen_T5:PulseButton"

   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      'SYNCINFO <SimMaster Sync="False" Executor="false" />

      If SimCore Is Nothing Then
         SimCore = New Gen_T5_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T5", Me)
         Dim Pinfo As PropertyInfo
         Dim T As Type
         T = [GetType]().BaseType
         Do Until T Is Nothing
            Pinfo = T.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
            If Not Pinfo Is Nothing Then
               Pinfo.SetValue(Me, SimCore, Nothing)
            End If
            T = T.BaseType
         Loop
            outp = SimCore.GetOutPorts("outp")

         End If
      Return SimCore
   End Function


#End Region

End Class
End Namespace

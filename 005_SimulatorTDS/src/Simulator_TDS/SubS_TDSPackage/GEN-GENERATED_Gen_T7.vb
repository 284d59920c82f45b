' Gives the Gen_T7 pulse button a simulation core with one PulsedOut port, outp, and connects it
' to the T7in_Invalid_Or_Missing_Basic_Data port of every core named SubS_TDS.F2gen. GetSimCore
' creates the core only once, stores it into each SimCore property found on the base types, and
' caches outp. Bind later makes the link by core name and port name, so these must match the
' receiving core.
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
Public Class Gen_T7_PulseButton_In_SubS_TDS
   Inherits OSimDeviceCore
    'SYNCINFO <Port Sync="False" Type="passive" />
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)
      Me.SetStudioId("a3e35fe6-8a8d-48cb-a926-3de8dcc3622f")

      ' The port is fetched back by the name outp in GetSimCore, so both strings must stay equal.
      ' D is converted to Gen_T7 at runtime under Option Strict Off, so it must be a Gen_T7.
      Dim F_outp As Object = New OutputPort_outp("outp", Me, D)
      F_outp.SetStudioId("c0c96eda-eec6-4f7b-b405-d6a0b0102e32")
   End Sub


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim OtherSideCore As OSimDeviceCore = Nothing

      ' UnBind runs first. With no F2gen core present, the loop makes no call.
      UnBind()


 For Each OtherSideCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F2gen")
         Me.BindPort(OtherSideCore, "outp", "T7in_Invalid_Or_Missing_Basic_Data", ErrList)
 Next OtherSideCore

    End Sub
   Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T7)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class
End Class
<ToolboxItem(True)> Partial Public Class Gen_T7
   Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
   Implements OISimDevice


#Region "InPorts Outports"


#End Region

#Region "SySim"

   <Category("SySim"), Description("Control Tooltip")>
Public Property SySimTooltip() As String = "Gen_T7:PulseButton"

   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      'SYNCINFO <SimMaster Sync="False" Executor="false" />

      If SimCore Is Nothing Then
         SimCore = New Gen_T7_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T7", Me)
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

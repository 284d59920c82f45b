' Gives the Gen_T49 pulse button a simulation core with one PulsedOut output port, outp, and
' connects that port to the T49in_Enable_Or_Connect_PDI_EfeS port of every core named
' SubS_TDS.S1Gen. GetSimCore creates the core only once, writes it into every SimCore property it
' finds on the base types, and caches the outp port. Bind later makes the links by core name and
' port name, so those strings must match the receiving cores.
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
Public Class Gen_T49_PulseButton_In_SubS_TDS
   Inherits OSimDeviceCore
    'SYNCINFO <Port Sync="False" Type="passive" />
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)
      Me.SetStudioId("66f355bd-dec7-4e57-9525-313a67b76417")

      ' The port is not kept in a field here. GetSimCore fetches it back from the core by the name
      ' outp, so both strings must stay equal. Option Strict Off lets the PulseButton D be passed
      ' where a Gen_T49 is expected, which is checked at runtime, so D must really be a Gen_T49.
      Dim F_outp As Object = New OutputPort_outp("outp", Me, D)
      F_outp.SetStudioId("4b629a54-9323-414f-9eec-3a0f68b49e74")
   End Sub


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim OtherSideCore As OSimDeviceCore = Nothing

      ' UnBind runs before any BindPort call. If no core carries the name, the loop body never
      ' runs and no link is made.
      UnBind()


 For Each OtherSideCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
         Me.BindPort(OtherSideCore, "outp", "T49in_Enable_Or_Connect_PDI_EfeS", ErrList)
 Next OtherSideCore

    End Sub
   Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T49)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class
End Class
<ToolboxItem(True)> Partial Public Class Gen_T49
   Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
   Implements OISimDevice


#Region "InPorts Outports"


#End Region

#Region "SySim"

   <Category("SySim"), Description("Control Tooltip")>
Public Property SySimTooltip() As String = "Gen_T49:PulseButton"

   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      'SYNCINFO <SimMaster Sync="False" Executor="false" />

      If SimCore Is Nothing Then
         SimCore = New Gen_T49_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T49", Me)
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

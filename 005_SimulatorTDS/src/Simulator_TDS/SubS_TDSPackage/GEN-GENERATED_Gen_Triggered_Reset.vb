' Gives the Gen_Triggered_Reset pulse button a simulation core with one PulsedOut port, outp, and
' connects it to the HilfMDM_Triggered_Reset input of every core named SubS_TDS.H1. That input is
' one of the PulsedIn ports built by H1_Hilfsblock_In_SubS_TDS. GetSimCore creates the core once,
' writes it into each SimCore property on the base types and caches outp, and Bind links by name
' strings.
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
Public Class Gen_Triggered_Reset_PulseButton_In_SubS_TDS
   Inherits OSimDeviceCore
    'SYNCINFO <Port Sync="False" Type="passive" />
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)
      Me.SetStudioId("cfdaf22d-afe7-4d2c-877b-cab4b97501e4")

      ' The port is not kept here and is fetched back by the name outp. Under Option Strict Off, D
      ' is converted to Gen_Triggered_Reset at runtime, so it must be one.
      Dim F_outp As Object = New OutputPort_outp("outp", Me, D)
      F_outp.SetStudioId("74d67416-36a0-490a-ad40-a141aa1a3e69")
   End Sub


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim OtherSideCore As OSimDeviceCore = Nothing

      UnBind()


 ' If no core named SubS_TDS.H1 exists, the loop body never runs and outp stays unlinked. Renaming
 ' the H1 input port breaks this link.
 For Each OtherSideCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.H1")
         Me.BindPort(OtherSideCore, "outp", "HilfMDM_Triggered_Reset", ErrList)
 Next OtherSideCore

    End Sub
   Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_Triggered_Reset)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class
End Class
<ToolboxItem(True)> Partial Public Class Gen_Triggered_Reset
   Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
   Implements OISimDevice


#Region "InPorts Outports"


#End Region

#Region "SySim"

   <Category("SySim"), Description("Control Tooltip")>
Public Property SySimTooltip() As String = "Gen_Triggered_Reset:PulseButton"

   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      'SYNCINFO <SimMaster Sync="False" Executor="false" />

      If SimCore Is Nothing Then
         SimCore = New Gen_Triggered_Reset_PulseButton_In_SubS_TDS("SubS_TDS.Gen_Triggered_Reset", Me)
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

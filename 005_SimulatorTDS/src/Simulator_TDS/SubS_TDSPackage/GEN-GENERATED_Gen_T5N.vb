' Gives the Gen_T5N pulse button a simulation core with one PulsedOut port, outp, and connects it
' to the T5in_SIL_Not_Fulfilled port of every core named SubS_TDS.F2gen. GetSimCore creates the
' core once, pushes it into each SimCore property found on the base types, and caches outp. Bind
' afterwards links the port purely by name strings, which must match the receiving core.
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
Public Class Gen_T5N_PulseButton_In_SubS_TDS
   Inherits OSimDeviceCore
    'SYNCINFO <Port Sync="False" Type="passive" />
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)
      Me.SetStudioId("c5c4d1af-a467-41bb-9a10-5b308e86c3a6")

      ' The port object is not kept here and is fetched back later by the name outp. Under Option
      ' Strict Off, D is converted to Gen_T5N at runtime, so it must be a Gen_T5N.
      Dim F_outp As Object = New OutputPort_outp("outp", Me, D)
      F_outp.SetStudioId("ee2c505f-8d5f-4a09-8c60-1c821a8a1a98")
   End Sub


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim OtherSideCore As OSimDeviceCore = Nothing

      ' UnBind comes before the loop. If no F2gen core exists, no BindPort call is made.
      UnBind()


 For Each OtherSideCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F2gen")
         Me.BindPort(OtherSideCore, "outp", "T5in_SIL_Not_Fulfilled", ErrList)
 Next OtherSideCore

    End Sub
   Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T5N)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class
End Class
<ToolboxItem(True)> Partial Public Class Gen_T5N
   Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
   Implements OISimDevice


#Region "InPorts Outports"


#End Region

#Region "SySim"

   <Category("SySim"), Description("Control Tooltip")>
Public Property SySimTooltip() As String = "Gen_T5N:PulseButton"

   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      'SYNCINFO <SimMaster Sync="False" Executor="false" />

      If SimCore Is Nothing Then
         SimCore = New Gen_T5N_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T5N", Me)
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

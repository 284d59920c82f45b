' Gives the Gen_T6 pulse indicator a simulation core with one PulsedIn input port, inp, and ties
' the indicator's state machine to the core's events. Bind only calls UnBind and links nothing, so
' any connection into inp has to come from a Bind on the sending side. GetSimCore creates the core
' once, writes it into every SimCore property on the base types and caches inp. Because the
' handlers below use Handles SimCore, they receive events only after that assignment.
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
Public Class Gen_T6_PulseIndicator_In_SubS_TDS
   Inherits OSimDeviceCore
    'SYNCINFO <Port Sync="False" Type="passive" />
   Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
      MyBase.New(D, N)
      Me.SetStudioId("5b41b3ad-64af-4601-8a6d-59bf8be01e3b")

      ' The port is looked up again by the name inp in GetSimCore, so the strings must agree. D is
      ' converted to Gen_T6 at runtime under Option Strict Off.
      Dim F_inp As Object = New InputPort_inp("inp", Me, D)
      F_inp.SetStudioId("f01183eb-b749-4824-90c0-03c429b95983")
   End Sub


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      UnBind()

   End Sub

   Public Class InputPort_inp
      Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T6)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

End Class
<ToolboxItem(True)> Partial Public Class Gen_T6
   Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
   Implements OISimDevice

    ''' <summary>
    ''' The start, advance and end events map in that order to SMGInitialize, SMQueueStep and
    ''' SMGTerminate. A new Duration is built for every step instead of being reused.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim D As SMSupport.Duration
        D = New Duration
        'SYNCINFO <Step Sync="False" />
        SMQueueStep(Tm, D)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        'SYNCINFO <SMInitialize Sync="False" />
        SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        'SYNCINFO <SMTerminate Sync="False" />
        SMGTerminate()
    End Sub

#Region "InPorts Outports"
#End Region

#Region "SySim"

   <Category("SySim"), Description("Control Tooltip")>
Public Property SySimTooltip() As String = "Gen_T6:PulseIndicator"

   Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      'SYNCINFO <SimMaster Sync="False" Executor="false" />

      If SimCore Is Nothing Then
         SimCore = New Gen_T6_PulseIndicator_In_SubS_TDS("SubS_TDS.Gen_T6", Me)
         Dim Pinfo As PropertyInfo
         Dim T As Type
         ' T starts at the base type, so the walk covers only the ancestors of Gen_T6. The direct
         ' assignment above already sets the SimCore this code names.
         T = [GetType]().BaseType
         Do Until T Is Nothing
            Pinfo = T.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase)
            If Not Pinfo Is Nothing Then
               Pinfo.SetValue(Me, SimCore, Nothing)
            End If
            T = T.BaseType
         Loop
            inp = SimCore.GetInPorts("inp")

         End If
      Return SimCore
   End Function


#End Region

End Class
End Namespace

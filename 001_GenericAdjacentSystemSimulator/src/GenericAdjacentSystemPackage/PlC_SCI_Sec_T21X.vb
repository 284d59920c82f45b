' Wraps a pulse button control as a simulation device whose pulses go to the secondary adjacent
' system. The control's GetSimCore builds its core on first use. The core's constructor creates
' one PulsedOut port named outp, which the control then looks up by that name. When Bind runs, the
' core clears its links and connects outp to the T21in_Formal_Telegram_Error port of each core
' registered as GenericAdjacentSystem.Adj_Sec.
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
  Public Class SCI_Sec_T21X_PulseButton_In_GenericAdjacentSystem
    Inherits OSimDeviceCore

    ''' <summary>
    ''' Port type for outp; it is created once in the core constructor and gets no other setup.
    ''' </summary>
    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)
      Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_Sec_T21X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

    Sub New(ByVal N As String, ByVal D As PulseButton.PulseButton)
      MyBase.New(D, N)
      SetStudioId("e0d3035c-94dd-44af-9885-58ca3bb0d82c")
      Dim P As Object = New OutputPort_outp("outp", Me, D)
      P.SetStudioId("5793cb37-fd89-4668-9826-3b2ada6b4c94")
    End Sub

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim DestCore As OSimDeviceCore = Nothing
      ' Links are cleared before rebinding, so calling Bind again starts over rather than adding
      ' to the previous set. If no Adj_Sec core is found, outp stays unlinked.
      Me.UnBind()
      For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Sec")
        BindPort(DestCore, "outp", "T21in_Formal_Telegram_Error", ErrList)
      Next
    End Sub

  End Class

  <ToolboxItem(True)>
  Public Class SCI_Sec_T21X
    Inherits PulseButton.PulseButton
    Implements OISimDevice

#Region "Device Simulation"
    ' Device Simulation 
    Protected WithEvents SimCore As OSimDeviceCore

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New SCI_Sec_T21X_PulseButton_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_Sec_T21X", Me)
        Dim ThisType As Type = Me.GetType
        Dim CurrentType As Type = ThisType.BaseType
        Do Until (CurrentType Is Nothing)
          ' The search starts at the immediate base type and climbs to the root. Every ancestor
          ' that has a SimCore property, public or not, gets this same core, so this class and its
          ' bases share one instance.
          Dim CPropInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
          If Not (CPropInfo Is Nothing) Then
            CPropInfo.SetValue(Me, SimCore, Nothing)
          End If
          CurrentType = CurrentType.BaseType
        Loop
        Me.outp = SimCore.GetOutPorts("outp")
      End If
      Return SimCore
    End Function

    Private LastScanTime As TimeSpan

#End Region

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "SCI_Sec_T21X:PulseButton"

  End Class
End Namespace

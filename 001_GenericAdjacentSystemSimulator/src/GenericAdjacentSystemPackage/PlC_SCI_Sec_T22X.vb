' Pulse button device whose single PulsedOut port, outp, feeds the secondary adjacent system's
' content telegram error input. GetSimCore creates the core once and shares it with the base
' classes through reflection. It then reads back the port the core constructor registered. Bind
' clears old links and connects outp to T22in_Content_Telegram_Error on every core named
' GenericAdjacentSystem.Adj_Sec.
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
  Public Class SCI_Sec_T22X_PulseButton_In_GenericAdjacentSystem
    Inherits OSimDeviceCore

    Public Class OutputPort_outp
      Inherits OOutputPort(Of PulsedOut)
      Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_Sec_T22X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

    Sub New(ByVal N As String, ByVal D As PulseButton.PulseButton)
      MyBase.New(D, N)
      SetStudioId("9e7b1b94-0450-4b03-b7d0-d15cebaa6b7b")
      Dim P As Object = New OutputPort_outp("outp", Me, D)
      P.SetStudioId("220fd74c-395c-4287-8a7f-5b756ff493cc")
    End Sub

    ''' <summary>
    ''' Runs on the core, not the control. It must follow GetSimCore, since the core and its port
    ''' exist only after that call.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim DestCore As OSimDeviceCore = Nothing
      Me.UnBind()
      For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Sec")
        BindPort(DestCore, "outp", "T22in_Content_Telegram_Error", ErrList)
      Next
    End Sub

  End Class

  <ToolboxItem(True)>
  Public Class SCI_Sec_T22X
    Inherits PulseButton.PulseButton
    Implements OISimDevice

#Region "Device Simulation"
    ' Device Simulation 
    Protected WithEvents SimCore As OSimDeviceCore

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      ' Only the first call builds the core. Later calls skip the block and return the cached
      ' instance, so outp is assigned once.
      If SimCore Is Nothing Then
        SimCore = New SCI_Sec_T22X_PulseButton_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_Sec_T22X", Me)
        Dim ThisType As Type = Me.GetType
        Dim CurrentType As Type = ThisType.BaseType
        Do Until (CurrentType Is Nothing)
          Dim CPropInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
          If Not (CPropInfo Is Nothing) Then
            CPropInfo.SetValue(Me, SimCore, Nothing)
          End If
          CurrentType = CurrentType.BaseType
        Loop
        ' The lookup uses the literal name outp given in the constructor above, so renaming one
        ' side without the other breaks this assignment.
        Me.outp = SimCore.GetOutPorts("outp")
      End If
      Return SimCore
    End Function

    Private LastScanTime As TimeSpan

#End Region

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "SCI_Sec_T22X:PulseButton"

  End Class
End Namespace

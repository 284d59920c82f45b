' Wraps a boolean slider as a simulation device with one Boolean output port, outp. GetSimCore
' creates the core once. It assigns the same core to any SimCore property found on base types,
' then fetches outp by the name used in the core constructor. The core's Bind only clears links,
' so this file itself connects outp to nothing.
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
  Public Class SCI_X_D23X_BoolSlider_In_GenericAdjacentSystem
    Inherits OSimDeviceCore

    ''' <summary>
    ''' Carries plain Boolean values rather than pulses, unlike the pulse button devices.
    ''' </summary>
    Public Class OutputPort_outp
      Inherits OOutputPort(Of Boolean)
      Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_X_D23X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

    Sub New(ByVal N As String, ByVal D As BoolSlider.BoolSlider)
      MyBase.New(D, N)
      SetStudioId("96c860a7-f525-4277-975b-e720b8276718")
      Dim P As Object = New OutputPort_outp("outp", Me, D)
      P.SetStudioId("923cc9b7-8a95-4e60-b2c1-f7a7366b98a6")
    End Sub

    ''' <summary>
    ''' Unlike the button devices, no destination lookup follows, so outp has no links after this
    ''' call.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Me.UnBind()
    End Sub

  End Class

  <ToolboxItem(True)>
  Public Class SCI_X_D23X
    Inherits BoolSlider.BoolSlider
    Implements OISimDevice

#Region "Device Simulation"
    ' Device Simulation 
    Protected WithEvents SimCore As OSimDeviceCore

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New SCI_X_D23X_BoolSlider_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_X_D23X", Me)
        Dim ThisType As Type = Me.GetType
        Dim CurrentType As Type = ThisType.BaseType
        Do Until (CurrentType Is Nothing)
          Dim CPropInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
          If Not (CPropInfo Is Nothing) Then
            CPropInfo.SetValue(Me, SimCore, Nothing)
          End If
          CurrentType = CurrentType.BaseType
        Loop
        ' The port must already exist, which holds because the core constructor registered outp
        ' just above.
        Me.outp = SimCore.GetOutPorts("outp")
      End If
      Return SimCore
    End Function

    Private LastScanTime As TimeSpan

#End Region

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "SCI_X_D23X:BoolSlider"

  End Class
End Namespace

Imports SySimFWK
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class EST_T4X
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice
#Region "Sim Init"
    <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>
    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "EST_T4X:PulseButton"
    Private LastScanTime As TimeSpan

    <ComponentModel.Category("SySim"), ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property
#End Region
End Class
Public Class EST_T4X_PulseButton_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Call MyBase.UnBind()
        For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.ESTNEU1")
            Call MyBase.BindPort(DestCore, "outp", "T4in_Booted", ErrList)
        Next

    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        Call MyBase.New(D, N)
        Call MyBase.SetStudioId("f5b00f30-c850-49e1-b2de-7c6321a56713")
        'Ports================
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        Call P.SetStudioId("8b602e88-f57c-4e8b-a5c9-3338494ea7e7")
        'Subcomponents=================
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As EST_T4X)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

Partial Class EST_T4X
#Region "Sim Create"
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        Dim ThisType As System.Type
        Dim CurrentType As System.Type
        Dim SimCoreProperty As Reflection.PropertyInfo
        If Me.SimCore Is Nothing Then
            Me.SimCore = New EST_T4X_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.EST_T4X", Me)
            ThisType = Me.GetType
            CurrentType = ThisType.BaseType
            While CurrentType IsNot Nothing
                SimCoreProperty = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                If SimCoreProperty IsNot Nothing Then Call SimCoreProperty.SetValue(Me, Me.SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function
#End Region
End Class
End Namespace

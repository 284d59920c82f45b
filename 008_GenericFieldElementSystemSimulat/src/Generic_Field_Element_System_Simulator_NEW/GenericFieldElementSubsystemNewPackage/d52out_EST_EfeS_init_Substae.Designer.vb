Imports SySimFWK
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class d52out_EST_EfeS_init_Substae
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements OISimDevice
#Region "Sim Init"
    <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>
    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "d52out_EST_EfeS_init_Substae:OutputTextBox"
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
Public Class d52out_EST_EfeS_init_Substae_OutputTextBox_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Call MyBase.UnBind()
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        Call MyBase.New(D, N)
        Call MyBase.SetStudioId("65b8de9d-119e-4e0e-a194-bf60b44d1e71")
        'Ports================
        Dim P As Object = New InputPort_inp("inp", Me, D)
        Call P.SetStudioId("a30b61a2-9b33-46b3-981a-7740362c9231")
        'Subcomponents=================
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As d52out_EST_EfeS_init_Substae)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class

Partial Class d52out_EST_EfeS_init_Substae
#Region "Sim Create"
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        Dim ThisType As System.Type
        Dim CurrentType As System.Type
        Dim SimCoreProperty As Reflection.PropertyInfo
        If Me.SimCore Is Nothing Then
            Me.SimCore = New d52out_EST_EfeS_init_Substae_OutputTextBox_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.d52out_EST_EfeS_init_Substae", Me)
            ThisType = Me.GetType
            CurrentType = ThisType.BaseType
            While CurrentType IsNot Nothing
                SimCoreProperty = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                If SimCoreProperty IsNot Nothing Then Call SimCoreProperty.SetValue(Me, Me.SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While
            Me.inp = Me.SimCore.GetInPorts("inp")
        End If
        Return Me.SimCore
    End Function
#End Region
End Class
End Namespace

Imports SySimFWK
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class Con_MDM_used
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice
#Region "Sim Init"
    <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>
    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "Con_MDM_used:BoolSlider"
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
Public Class Con_MDM_used_BoolSlider_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Call MyBase.UnBind()
        For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.ESTNEU1")
            Call MyBase.BindPort(DestCore, "outp", "D20in_Con_MDM_Used", ErrList)
        Next

    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        Call MyBase.New(D, N)
        Call MyBase.SetStudioId("89e7112c-42ed-4e4f-8e29-c3296a4d23a9")
        'Ports================
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        Call P.SetStudioId("3c5f63c3-e3be-44f6-96cc-b48a80f1340e")
        'Subcomponents=================
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Con_MDM_used)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

Partial Class Con_MDM_used
#Region "Sim Create"
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        Dim ThisType As System.Type
        Dim CurrentType As System.Type
        Dim SimCoreProperty As Reflection.PropertyInfo
        If Me.SimCore Is Nothing Then
            Me.SimCore = New Con_MDM_used_BoolSlider_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.Con_MDM_used", Me)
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

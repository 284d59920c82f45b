Imports SySimFWK
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class EST_D21in
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements OISimDevice
#Region "Sim Init"
    <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>
    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "EST_D21in:InputIntegerBox"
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
Public Class EST_D21in_InputIntegerBox_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Call MyBase.UnBind()
        For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.ESTNEU1")
            Call MyBase.BindPort(DestCore, "outp", "D21in_Con_tmax_No_Maintenence", ErrList)
        Next

    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        Call MyBase.New(D, N)
        Call MyBase.SetStudioId("81e37de2-3b72-4ec2-a127-35441d1224de")
        'Ports================
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        Call P.SetStudioId("f7aabebe-ab4c-421d-b6a2-1790b5013915")
        'Subcomponents=================
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As EST_D21in)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

End Class

Partial Class EST_D21in
#Region "Sim Create"
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        Dim ThisType As System.Type
        Dim CurrentType As System.Type
        Dim SimCoreProperty As Reflection.PropertyInfo
        If Me.SimCore Is Nothing Then
            Me.SimCore = New EST_D21in_InputIntegerBox_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.EST_D21in", Me)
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

' Connects the T41 pulse button to the simulator. GetSimCore creates, once, a
' T41_PulseButton_In_SubS_TDS core named SubS_TDS.T41 and copies it into SimCore properties up the
' base types. That core's constructor registers a PulsedOut port named outp, which GetSimCore then
' casts and stores in the outp field. Bind links outp only to cores named SubS_TDS.F9, through
' T41in_Visual_Sweeping_Confirmed.
Imports System.Reflection
Imports EULYNX_Profile.Data_Types
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class T41_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OtherCore As OSimDeviceCore = Nothing

        ' UnBind runs before the single loop, so it deals with earlier connections before the new
        ' F9 link is made.
        UnBind()

        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F9")
            BindPort(OtherCore, "outp", "T41in_Visual_Sweeping_Confirmed", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T41)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        ' MyBase.New takes the device first and the name second, the reverse of this constructor's
        ' own parameter order.
        MyBase.New(D, N)

        SetStudioId("d023e16d-cdbf-41d2-9599-8740c3eea5f7") 'Do NOT remove this line !!!!

        Dim Port_SimCore_outp_outp As Object

        Port_SimCore_outp_outp = New OutputPort_outp("outp", Me, CType(D, T41))
        Port_SimCore_outp_outp.SetStudioId("a62f381c-7f41-49bb-9b79-5b35cf0b0f66") 'Do NOT remove this line !!!!
    End Sub

End Class

<ComponentModel.ToolboxItem(True)>
Public Class T41
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <ComponentModel.Category("SySim")>
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "T41:PulseButton"
    Dim LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New T41_PulseButton_In_SubS_TDS("SubS_TDS.T41", Me)

            Dim MyType As Type = Me.GetType().BaseType
            Do While MyType IsNot Nothing
                Dim MyPropInfo As PropertyInfo = MyType.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If MyPropInfo IsNot Nothing Then
                    MyPropInfo.SetValue(Me, SimCore, Nothing)
                End If
                MyType = MyType.BaseType
            Loop

            ' CType yields Nothing if GetOutPorts returns Nothing, and throws InvalidCastException
            ' if the port is of another type.
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
        End If

        Return SimCore
    End Function

End Class
End Namespace

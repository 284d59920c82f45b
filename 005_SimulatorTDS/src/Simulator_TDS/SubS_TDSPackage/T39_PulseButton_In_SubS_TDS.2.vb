' Connects the T39 pulse button to the simulator. T39.GetSimCore creates, once, a
' T39_PulseButton_In_SubS_TDS core named SubS_TDS.T39 that owns a PulsedOut port called outp. It
' pushes that core into SimCore properties on the base types and caches the port in the outp
' field. Bind links outp to the T39in_Undefined_Pattern port on every core named SubS_TDS.F1, F6
' or F7.
Imports System.Reflection
Imports EULYNX_Profile.Data_Types
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class T39_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OtherCore As OSimDeviceCore = Nothing

        UnBind()

        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
            BindPort(OtherCore, "outp", "T39in_Undefined_Pattern", ErrList)
        Next

        ' All three loops pass the same port name, so F1, F6 and F7 cores are bound alike. Looping
        ' per name also covers several cores that share one name.
        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F6")
            BindPort(OtherCore, "outp", "T39in_Undefined_Pattern", ErrList)
        Next

        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F7")
            BindPort(OtherCore, "outp", "T39in_Undefined_Pattern", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T39)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        SetStudioId("c13d260e-a487-48f8-bcc2-6f61a395b490") 'Do NOT remove this line !!!!

        ' Because this local is typed As Object, the SetStudioId call on it is late-bound and
        ' resolved at run time, which requires Option Strict Off.
        Dim Port_SimCore_outp_outp As Object

        Port_SimCore_outp_outp = New OutputPort_outp("outp", Me, CType(D, T39))
        Port_SimCore_outp_outp.SetStudioId("b13063bf-7300-4677-93a3-3981279770d7") 'Do NOT remove this line !!!!
    End Sub

End Class

<ComponentModel.ToolboxItem(True)>
Public Class T39
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <ComponentModel.Category("SySim")>
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "T39:PulseButton"
    Dim LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Passing Me ties the core to this very button; the CType in the core's constructor
            ' requires that button to be a T39.
            SimCore = New T39_PulseButton_In_SubS_TDS("SubS_TDS.T39", Me)

            Dim MyType As Type = Me.GetType().BaseType
            Do While MyType IsNot Nothing
                Dim MyPropInfo As PropertyInfo = MyType.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If MyPropInfo IsNot Nothing Then
                    MyPropInfo.SetValue(Me, SimCore, Nothing)
                End If
                MyType = MyType.BaseType
            Loop

            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
        End If

        Return SimCore
    End Function

End Class
End Namespace

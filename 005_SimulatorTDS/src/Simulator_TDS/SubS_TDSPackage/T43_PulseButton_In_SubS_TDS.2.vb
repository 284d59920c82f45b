' Connects the T43 pulse button to the simulator. GetSimCore builds, once, a
' T43_PulseButton_In_SubS_TDS core named SubS_TDS.T43, whose constructor creates a PulsedOut port
' called outp. GetSimCore also writes that core into SimCore properties on the base types and
' reads outp back by name. Bind ties outp to T38in_Wheel_Out on SubS_TDS.F1 and F6 cores, and to
' T43in_Out_Not_Permitted_Wheel on SubS_TDS.F7 cores.
Imports System.Reflection
Imports EULYNX_Profile.Data_Types
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class T43_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OtherCore As OSimDeviceCore = Nothing

        UnBind()

        ' The F1 and F6 loops pass T38in_Wheel_Out as the port name, while only the F7 loop uses a
        ' T43 port name.
        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
            BindPort(OtherCore, "outp", "T38in_Wheel_Out", ErrList)
        Next

        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F6")
            BindPort(OtherCore, "outp", "T38in_Wheel_Out", ErrList)
        Next

        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F7")
            BindPort(OtherCore, "outp", "T43in_Out_Not_Permitted_Wheel", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T43)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        SetStudioId("83516127-851c-435d-8929-ad147fbff396") 'Do NOT remove this line !!!!

        ' Declared As Object, so SetStudioId below is resolved late, at run time, rather than
        ' checked at compile time.
        Dim Port_SimCore_outp_outp As Object

        Port_SimCore_outp_outp = New OutputPort_outp("outp", Me, CType(D, T43))
        Port_SimCore_outp_outp.SetStudioId("c25b3a72-47d5-46cb-b8cc-6baaacb15ce1") 'Do NOT remove this line !!!!
    End Sub

End Class

<ComponentModel.ToolboxItem(True)>
Public Class T43
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <ComponentModel.Category("SySim")>
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "T43:PulseButton"
    Dim LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' This line is reached only while SimCore is Nothing, so each button gets its core and
            ' port built once.
            SimCore = New T43_PulseButton_In_SubS_TDS("SubS_TDS.T43", Me)

            Dim MyType As Type = Me.GetType().BaseType
            Do While MyType IsNot Nothing
                Dim MyPropInfo As PropertyInfo = MyType.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If MyPropInfo IsNot Nothing Then
                    MyPropInfo.SetValue(Me, SimCore, Nothing)
                End If
                MyType = MyType.BaseType
            Loop

            ' The port is located by the string outp, which must match the name given to
            ' OutputPort_outp in the core's constructor.
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
        End If

        Return SimCore
    End Function

End Class
End Namespace

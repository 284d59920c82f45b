' Connects the T38 pulse button to the simulator. T38.GetSimCore builds one
' T38_PulseButton_In_SubS_TDS core named SubS_TDS.T38, whose constructor creates a PulsedOut
' output port called outp, and then fetches that port back by the same name. Bind connects outp to
' cores named SubS_TDS.F1, F6 and F7, with problems reported through the error list it is given.
Imports System.Reflection
Imports EULYNX_Profile.Data_Types
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class T38_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OtherCore As OSimDeviceCore = Nothing

        ' UnBind comes before the loops, so it acts on whatever connections existed before this
        ' call, not on the ones made below.
        UnBind()

        ' Each core the sim master lists under this name gets a BindPort call pairing outp with
        ' T38in_Wheel_Out, and problems go to ErrList. If no core matches, no link is made and
        ' nothing is added here.
        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
            BindPort(OtherCore, "outp", "T38in_Wheel_Out", ErrList)
        Next

        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F6")
            BindPort(OtherCore, "outp", "T38in_Wheel_Out", ErrList)
        Next

        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F7")
            ' F7 cores are bound through T44in_Out_Permitted_Wheel, not through the
            ' T38in_Wheel_Out name used for F1 and F6.
            BindPort(OtherCore, "outp", "T44in_Out_Permitted_Wheel", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T38)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        SetStudioId("2adbea15-833f-4606-bb94-2fb1215559b6") 'Do NOT remove this line !!!!

        Dim Port_SimCore_outp_outp As Object

        ' CType throws InvalidCastException if D is any PulseButton other than a T38. The port is
        ' kept only in this Object local, so later code reaches it through the name outp.
        Port_SimCore_outp_outp = New OutputPort_outp("outp", Me, CType(D, T38))
        Port_SimCore_outp_outp.SetStudioId("df2266ee-c7f9-4095-bdf3-593fbbc7a045") 'Do NOT remove this line !!!!
    End Sub

End Class

<ComponentModel.ToolboxItem(True)>
Public Class T38
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <ComponentModel.Category("SySim")>
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "T38:PulseButton"
    Dim LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New T38_PulseButton_In_SubS_TDS("SubS_TDS.T38", Me)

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

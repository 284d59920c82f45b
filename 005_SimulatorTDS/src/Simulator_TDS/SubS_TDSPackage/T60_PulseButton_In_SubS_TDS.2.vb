' Connects the T60 pulse button to the simulator. GetSimCore creates, once, a
' T60_PulseButton_In_SubS_TDS core named SubS_TDS.T60 whose constructor registers a PulsedOut port
' named outp. GetSimCore pushes the core into SimCore properties on the base types and then reads
' outp back by name. Bind links that port only to cores named SubS_TDS.F13, through
' T60in_Passing_Against_Reference_Direction.
Imports System.Reflection
Imports EULYNX_Profile.Data_Types
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class T60_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OtherCore As OSimDeviceCore = Nothing

        ' UnBind precedes the F13 loop, so it handles previous connections before the new link is
        ' made.
        UnBind()

        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F13")
            BindPort(OtherCore, "outp", "T60in_Passing_Against_Reference_Direction", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T60)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        ' The core receives its identifier before its port is created, and the port receives its
        ' own identifier right after.
        SetStudioId("e783f675-4ed5-4750-88a6-8aac086b424f") 'Do NOT remove this line !!!!

        Dim Port_SimCore_outp_outp As Object

        Port_SimCore_outp_outp = New OutputPort_outp("outp", Me, CType(D, T60))
        Port_SimCore_outp_outp.SetStudioId("c00dcb5b-e46c-478f-92ee-fd395871270b") 'Do NOT remove this line !!!!
    End Sub

End Class

<ComponentModel.ToolboxItem(True)>
Public Class T60
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <ComponentModel.Category("SySim")>
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "T60:PulseButton"
    Dim LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The name SubS_TDS.T60 given here is the string the new core is built with, and Me
            ' makes this button its device argument.
            SimCore = New T60_PulseButton_In_SubS_TDS("SubS_TDS.T60", Me)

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

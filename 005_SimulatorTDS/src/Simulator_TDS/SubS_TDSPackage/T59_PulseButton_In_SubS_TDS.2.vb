' Connects the T59 pulse button to the simulator. GetSimCore creates, once, a
' T59_PulseButton_In_SubS_TDS core named SubS_TDS.T59 that registers a PulsedOut port called outp,
' and caches that port in the button's outp field. Bind links outp only to cores named
' SubS_TDS.F13, via their T59in_Passing_In_Reference_Direction port, and reports problems through
' the error list.
Imports System.Reflection
Imports EULYNX_Profile.Data_Types
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class T59_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OtherCore As OSimDeviceCore = Nothing

        UnBind()

        ' One BindPort call is made per core returned under this name; an empty result leaves this
        ' Bind with no link.
        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F13")
            BindPort(OtherCore, "outp", "T59in_Passing_In_Reference_Direction", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T59)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        SetStudioId("7e30641c-7162-4ec3-aef4-faae3b123b78") 'Do NOT remove this line !!!!

        Dim Port_SimCore_outp_outp As Object

        ' CType throws InvalidCastException unless D is a T59, so this core cannot be built for
        ' another PulseButton.
        Port_SimCore_outp_outp = New OutputPort_outp("outp", Me, CType(D, T59))
        Port_SimCore_outp_outp.SetStudioId("df9f2651-5724-41f4-90bb-56c877dc24b7") 'Do NOT remove this line !!!!
    End Sub

End Class

<ComponentModel.ToolboxItem(True)>
Public Class T59
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <ComponentModel.Category("SySim")>
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "T59:PulseButton"
    Dim LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New T59_PulseButton_In_SubS_TDS("SubS_TDS.T59", Me)

            Dim MyType As Type = Me.GetType().BaseType
            Do While MyType IsNot Nothing
                Dim MyPropInfo As PropertyInfo = MyType.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If MyPropInfo IsNot Nothing Then
                    ' The index argument is Nothing because SimCore is not an indexed property.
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

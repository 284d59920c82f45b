' Defines the simulation core for a T61 pulse button. Its constructor creates a PulsedOut output
' port named outp whose owner is the button, and Bind links that port to the
' T61in_Passing_Without_Direction port on every core named SubS_TDS.F13, recording problems in the
' error list.
Imports System.Reflection
Imports EULYNX_Profile.Data_Types
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class T61_PulseButton_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OtherCore As OSimDeviceCore = Nothing

        UnBind()

        For Each OtherCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F13")
            BindPort(OtherCore, "outp", "T61in_Passing_Without_Direction", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T61)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        SetStudioId("c506e872-95ea-42f3-acc2-dedf43a99ee6") 'Do NOT remove this line !!!!

        Dim Port_SimCore_outp_outp As Object

        ' CType requires D to be a T61; any other PulseButton throws InvalidCastException.
        Port_SimCore_outp_outp = New OutputPort_outp("outp", Me, CType(D, T61))
        Port_SimCore_outp_outp.SetStudioId("35daf333-e063-40f0-9520-7745d650782f") 'Do NOT remove this line !!!!
    End Sub

End Class
End Namespace

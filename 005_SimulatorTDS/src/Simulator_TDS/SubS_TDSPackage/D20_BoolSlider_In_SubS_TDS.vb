' Simulation core for D20: the constructor registers one Boolean output port named outp, and Bind
' wires it to input D20in_Con_Use_FC_C on every core named SubS_TDS.F3.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class D20_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()
        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
            Me.BindPort(DestCore, "outp", "D20in_Con_Use_FC_C", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("06e80ade-ebb6-4782-a420-ea35c22c473c")
        Dim P As Object
        ' D is passed where a D20 is required, so a core built for another slider type fails this
        ' implicit narrowing at runtime.
        P = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("f4ef4296-7571-472b-b8e3-59bedb21490a")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D20)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace

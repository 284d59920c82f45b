' Simulation core that registers one Boolean output port named outp and, in Bind, connects it to
' input D25in_Con_Use_UFL on every core named SubS_TDS.F3.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class D25_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()
        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
            Me.BindPort(DestCore, "outp", "D25in_Con_Use_UFL", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("05f2f0dd-57c7-4f04-8740-4d5ea42e2fc4")
        Dim P As Object
        ' The port owner parameter is typed D25, so D must convert to that type at runtime or
        ' construction throws.
        P = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("206ee33d-f2f7-49ef-8fcd-67c22f1fd0ee")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D25)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace

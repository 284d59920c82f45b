' Exposes a BoolSlider control as one Boolean output port, outp, and at bind time wires it to
' input D25in_Con_Use_UFL on each simulation core named SubS_TDS.F3. Bind calls UnBind before any
' BindPort, so each rebinding starts over.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class D25_BoolSlider_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim c As SySimFWK.OSimDeviceCore = Nothing

        UnBind() ' reinit binding

        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
            BindPort(c, "outp", "D25in_Con_Use_UFL", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("05f2f0dd-57c7-4f04-8740-4d5ea42e2fc4")
        Dim OutputPort_outp As Object = New OutputPort_outp("outp", Me, D)
        ' The port variable is typed Object, so this call is late-bound and resolved at run time.
        OutputPort_outp.SetStudioId("206ee33d-f2f7-49ef-8fcd-67c22f1fd0ee")
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As D25)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace

''' <summary>
''' Level-crossing commands from the interlocking (S_SCI_LC_Command) through the EfeS
''' (F_SCI_LC_Receive) to the LCPF outputs, and the reports back (F_SCI_LC_Report, S_SCI_LC_Receive).
''' </summary>
Public Class LcCommandJobTests

    ''' <summary>
    ''' Functional state of the level crossing, read after each command.
    ''' </summary>
    Private Const Functional = "Out_S_SCI_LC_DT51"

    ''' <summary>
    ''' Selects the command kind in the command box, then presses the command button, and returns
    ''' the list that Press gives, the pulse lamps lit while the command travelled. Choose fails the
    ''' test if the kind is not offered.
    ''' </summary>
    Private Shared Function Activate(S As Sim, Kind As String) As List(Of String)
        S.Choose("In_S_SCI_LC_DT11", Kind)
        Return S.Press("In_S_SCI_LC_T11")
    End Function

    <Fact>
    Public Sub ActivationDrivesTheLcpfAndIsReported()
        Using S As New Sim()
            S.Connect()
            Assert.Equal("Deactivating and unprotected", S.Text(Functional))
            Dim Lit = Activate(S, "Activation")
            ' Both the LCPF lamp T31out1 and the report lamp Out_S_SCI_LC_T51 lit during the
            ' activation press.
            Assert.Contains("T31out1", Lit)
            Assert.Contains("Out_S_SCI_LC_T51", Lit)
            Assert.Equal("Activated and unprotected", S.Text(Functional))
            ' Choosing the LCPF state Protected changes the reported functional state without a
            ' new command.
            S.Choose("In_F_LC_DT301", "Protected")
            Assert.Equal("Activated and protected", S.Text(Functional))
        End Using
    End Sub

    <Fact>
    Public Sub PreActivationNeedsItsConfiguration()
        Using S As New Sim()
            S.Connect()
            ' The same command is sent twice: without D65in_Con_Use_Pre_Activation1, T33out1 stays
            ' dark; with it, T33out1 lights.
            Assert.DoesNotContain("T33out1", Activate(S, "Pre-Activation"))
            S.SetSlider("D65in_Con_Use_Pre_Activation1", 1)
            Assert.Contains("T33out1", Activate(S, "Pre-Activation"))
            Assert.Equal("Pre-Activated", S.Text(Functional))
        End Using
    End Sub

    <Fact>
    Public Sub DeactivationDrivesTheLcpfAndIsReported()
        Using S As New Sim()
            S.Connect()
            Activate(S, "Activation")
            ' The LCPF is set to Idle before the deactivation, so it ends in Deactivated and idle.
            S.Choose("In_F_LC_DT301", "Idle")
            Dim Lit = S.Press("In_S_SCI_LC_T21")
            Assert.Contains("T32out1", Lit)
            Assert.Equal("Deactivated and idle", S.Text(Functional))
        End Using
    End Sub

    <Fact>
    Public Sub IsolatedLcRefusesActivation()
        Using S As New Sim()
            S.Connect()
            S.Choose("In_F_LC_DT301", "Idle")
            ' Isolation needs D67in_Con_Use_Isolation1. Once the LC is isolated, an activation
            ' lights no T31out1, and disabling isolation lights no T32out1 yet returns to
            ' Deactivated and idle.
            S.SetSlider("D67in_Con_Use_Isolation1", 1)
            S.Choose("In_S_SCI_LC_DT41", "Isolate LC enable")
            S.Press("In_S_SCI_LC_T41")
            Assert.Equal("Isolated LC", S.Text(Functional))
            Assert.DoesNotContain("T31out1", Activate(S, "Activation"))
            S.Choose("In_S_SCI_LC_DT41", "Isolate LC disable")
            Assert.DoesNotContain("T32out1", S.Press("In_S_SCI_LC_T41"))
            Assert.Equal("Deactivated and idle", S.Text(Functional))
        End Using
    End Sub

    <Fact>
    Public Sub CommandsAreRefusedWithoutThePdi()
        Using S As New Sim()
            ' Boot without Connect leaves the PDI down, so the activation lights no T31out1.
            S.Boot()
            Assert.DoesNotContain("T31out1", Activate(S, "Activation"))
        End Using
    End Sub

End Class

''' <summary>
''' Drives the real SubS_LS_SR form (see FormDriver): configure runs after the start gate, before
''' Pause; a press gets three steps, a set input none.
''' </summary>
Friend Class LSHarness
    Inherits FormDriver

    Public Sub New(Optional configure As Action(Of LSHarness) = Nothing)
        MyBase.New(New SubS_LS_SRForm(), "SySimControlBar_SubS_LS_SR1", 3, 0)
        If configure IsNot Nothing Then configure(Me)
        StartPaused()
    End Sub

    Public Function Led(name As String) As Boolean
        Return CType(Ctl(name), DravetraSySimControls.LedBulb).On
    End Function

    ''' <summary>EfeS to OPERATIONAL and PDI connected, as the recipe on the form says: T1, T4, T5, T49.</summary>
    Public Sub Connect()
        Press("In_EST_T11")
        Press("In_EST_T41")
        Press("In_SCI_T51")
        Press("T49in_Enable_Or_Connect_PDI_EfeS1", 10)
    End Sub
End Class

' The forms share one UI thread and the static state of the simulation runtime.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the IO simulator's main form shown, as a user does, through its control bar (see
''' FormDriver); a press gets five steps.
''' </summary>
Public Class SimDriver
    Inherits FormDriver

    Public Sub New()
        MyBase.New(New SubS_IO_SRForm(), "SySimControlBar_SIMULATOR_IO1", 5, 0, Shown:=True)
    End Sub

    ''' <summary>Boots the EfeS and connects the PDI as the form's own instructions say.</summary>
    Public Sub Establish()
        StartPaused()
        Steps(2)
        For Each B In {"EsT_T1X1", "EsT_T4X1", "ScI_T5X1", "S_SCI_T49_New1"}
            Press(B)
        Next
        Steps(20)
    End Sub

    ''' <summary>
    ''' Sends two pulses from a pulse button's port in one step, as an upstream port that pulses twice
    ''' does, and lets them travel N steps.
    ''' </summary>
    Public Sub PulseTwice(Name As String, N As Integer)
        Dim Two As New EULYNX_Profile.Data_Types.PulsedOut
        Two.CopyObject(True)
        Two.CopyObject(True)
        Dim Button = CType(Ctl(Name), OISimDevice).GetSimCore()
        CType(Button.GetOutPorts("outp"), OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)).ForceValue(Two)
        Steps(N)
    End Sub

    ''' <summary>How many messages of class Msg the port of the core received in the last step.</summary>
    Public Function Received(Core As String, Port As String, Msg As String) As Integer
        Dim Carrier = Master.GetAllSimCoreNamed(Core).Single().GetInOutPorts(Port).GetInBoundMsgCarrier()
        Return Carrier.GetMsgs().FindAll(Function(M) M.GetType().Name = Msg).Count
    End Function
End Class

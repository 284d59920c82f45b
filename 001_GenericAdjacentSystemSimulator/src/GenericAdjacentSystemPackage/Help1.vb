' Declares the simulation core for the Help1 control, which joins Adj_Prim and Adj_Sec through two
' in/out ports and also owns two pulsed input ports. Its Bind clears earlier links, then ties
' p1inout to the p2inout port of each Adj_Prim core and p2inout to the p2inout port of each
' Adj_Sec core.
Option Explicit On

Namespace GenericAdjacentSystemPackage

#Region "OSimControlCore Declaration"


    ''' <summary>
    '''         <para>This Class is needed by the Software system to acces the Simulation infrastructure in order to assemble the compound after study object and to bind it to its surrounding. This is part of the Core System.</para>
    ''' </summary>
    Public Class Help1_Hilfsblock_Adjacent_In_GenericAdjacentSystem
        Inherits SySimFWK.OSimDeviceCore

        ''' <summary>
        ''' overriden OSimDeviceCore Bind is called to bind it to its surrounding
        ''' </summary>
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()

            For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Prim")
                ' p1inout carries SCI_AdjS_Prim_Specific values and meets Adj_Prim's p2inout, so
                ' the port names differ on each side of this link.
                MyBase.BindIOPort(DestCore, "p1inout", "p2inout", ErrList)
            Next
            For Each DestCore In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Sec")
                ' Adj_Sec binds the same p2inout pair from its own Bind; its end is set
                ' conjugated, against the non-conjugated end here.
                MyBase.BindIOPort(DestCore, "p2inout", "p2inout", ErrList)
            Next

        End Sub


        ''' <summary>
        ''' Builds the core for control D under name N; the port objects are not kept, so the names
        ''' passed to their constructors are what Bind relies on to find them.
        ''' </summary>
        Public Sub New(N As String, D As Hilfsblock_Adjacent)
            MyBase.New(D, N)
            Me.SetStudioId("c8557062-2494-4116-b8e4-97fc3640f17a")
            Dim OBJ As Object
            OBJ = New InputOutputPort_p1inout("p1inout", Me, D) : OBJ.SetStudioId("344a6e0c-8a3f-47d9-8734-df9f79995c53")
            OBJ = New InputOutputPort_p2inout("p2inout", Me, D) : OBJ.SetStudioId("55e8dfc2-8354-45f5-9f0f-1ff5bc5fa297")
            OBJ = New InputPort_T1in_Sec_Status_Report_Completed("T1in_Sec_Status_Report_Completed", Me, D) : OBJ.SetStudioId("290f06fe-14d5-440c-b2b6-fd0759d7fe1d")
            OBJ = New InputPort_T2in_Prim_Status_Report_Completed("T2in_Prim_Status_Report_Completed", Me, D) : OBJ.SetStudioId("2d17b5ae-87cf-41b6-bdaa-b99b7343e251")
        End Sub

        Public Class InputOutputPort_p1inout
            Inherits SySimFWK.OInputOutputPort(Of SCI_AdjS_Prim_Specific)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Help1)
    MyBase.New(N, Core, PortOwner)
    ' Both in/out ports enable the conjugation check and are set non-conjugated, while Adj_Sec's
    ' p2inout, the peer of p2inout here, is set conjugated.
    Me.SetNeedsConjugatedCheck(true)
    Me.SetConjugated(False)
            End Sub
        End Class
        Public Class InputOutputPort_p2inout
            Inherits SySimFWK.OInputOutputPort(Of SCI_AdjS_Sec_Specific)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Help1)
    MyBase.New(N, Core, PortOwner)
    Me.SetNeedsConjugatedCheck(true)
    Me.SetConjugated(False)
            End Sub
        End Class

        ''' <summary>
        ''' The two status-report inputs take PulsedIn values and are not bound in this core's Bind.
        ''' </summary>
        Public Class InputPort_T1in_Sec_Status_Report_Completed
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Help1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T2in_Prim_Status_Report_Completed
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Help1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class
#End Region


End Namespace

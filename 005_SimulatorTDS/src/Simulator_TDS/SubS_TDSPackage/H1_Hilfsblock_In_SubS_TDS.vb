' Defines the simulation core for an H1 block, given as a Simulation_Package.Hilfsblock. Its
' constructor creates seven ports: five PulsedIn inputs that pulse buttons such as
' Gen_Triggered_Reset bind into by name, and two two-way ports carrying F_SCI_Specific and
' EST_SMI_GEN data. Bind links only SMI_Gen, to port p3inout of every core named SubS_TDS.F2gen.
' F_Specific and the inputs are left to other cores' Bind calls. The port names given here are the
' strings other cores pass to BindPort, so renaming one silently breaks those links.
Option Strict Off
Option Explicit On

Imports SySimFWK
Imports VBSimLibs

Imports Microsoft.VisualBasic
Imports SMSupport
Imports SubS_TDS
Namespace Simulator_TDS.SubS_TDSPackage
Public Class H1_Hilfsblock_In_SubS_TDS
   Inherits OSimDeviceCore
    'SYNCINFO <Port Sync="False" Type="passive" />
    Public Sub New(N As String, D As Simulation_Package.Hilfsblock)
        MyBase.New(D, N)
        Me.SetStudioId("a09cfb49-1f24-448c-ba9d-b09652c2592b")

        ' Option Strict Off lets D, typed as Hilfsblock, be passed to port constructors that take
        ' an H1. The conversion is checked at runtime, so D must be an H1.
        Dim F_F_Specific As Object = New InputOutputPort_F_Specific("F_Specific", Me, D)
        F_F_Specific.SetStudioId("c4d25c68-b3e9-4a1c-bc77-daa6aa1cc346")
        Dim F_HilfFinished_Data_Update As Object = New InputPort_HilfFinished_Data_Update("HilfFinished_Data_Update", Me, D)
        F_HilfFinished_Data_Update.SetStudioId("dd0dd0d7-c534-4f3d-9f34-f63ccffcc308")
        Dim F_HilfMDM_Maintenance_Commanded As Object = New InputPort_HilfMDM_Maintenance_Commanded("HilfMDM_Maintenance_Commanded", Me, D)
        F_HilfMDM_Maintenance_Commanded.SetStudioId("1fadbd17-e7e5-4ead-b0f5-7acdbe0a81e7")
        Dim F_HilfMDM_Reboot_Required As Object = New InputPort_HilfMDM_Reboot_Required("HilfMDM_Reboot_Required", Me, D)
        F_HilfMDM_Reboot_Required.SetStudioId("9910a2c0-32ea-4b8d-8711-d4ba7d6a0419")
        ' This input is the target of Gen_Triggered_Reset's Bind, which finds it by the name
        ' HilfMDM_Triggered_Reset.
        Dim F_HilfMDM_Triggered_Reset As Object = New InputPort_HilfMDM_Triggered_Reset("HilfMDM_Triggered_Reset", Me, D)
        F_HilfMDM_Triggered_Reset.SetStudioId("56ce6575-9454-4600-becf-9e9cb89dd196")
        Dim F_HilfStatus_Update_Completed As Object = New InputPort_HilfStatus_Update_Completed("HilfStatus_Update_Completed", Me, D)
        F_HilfStatus_Update_Completed.SetStudioId("63bba61b-edbf-417d-ba06-f45301f2cf76")
        Dim F_SMI_Gen As Object = New InputOutputPort_SMI_Gen("SMI_Gen", Me, D)
        F_SMI_Gen.SetStudioId("0302c2c1-b7ee-442a-a5ff-53ffc402974f")
    End Sub


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim OtherSideCore As OSimDeviceCore = Nothing

      ' UnBind comes before the loop. With no F2gen core present, no BindIOPort call is made.
      UnBind()


 For Each OtherSideCore In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F2gen")
         Me.BindIOPort(OtherSideCore, "SMI_Gen", "p3inout", ErrList)
 Next OtherSideCore

        End Sub
   Public Class InputOutputPort_F_Specific
      Inherits OInputOutputPort(Of Simulation_Package.F_SCI_Specific)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As H1)
         MyBase.New(N, Core, PortOwner)
         ' Both two-way ports ask for a conjugation check. F_Specific is marked not conjugated,
         ' unlike SMI_Gen below, which is the port bound to p3inout.
         Me.SetNeedsConjugatedCheck(True)
         Me.SetConjugated(False)
      End Sub
   End Class

   Public Class InputPort_HilfFinished_Data_Update
      Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As H1)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

   Public Class InputPort_HilfMDM_Maintenance_Commanded
      Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As H1)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

   Public Class InputPort_HilfMDM_Reboot_Required
      Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As H1)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

   Public Class InputPort_HilfMDM_Triggered_Reset
      Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As H1)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

   Public Class InputPort_HilfStatus_Update_Completed
      Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As H1)
         MyBase.New(N, Core, PortOwner)
      End Sub
   End Class

   Public Class InputOutputPort_SMI_Gen
      Inherits OInputOutputPort(Of Simulation_Package.EST_SMI_GEN)
      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As H1)
         MyBase.New(N, Core, PortOwner)
         Me.SetNeedsConjugatedCheck(True)
         Me.SetConjugated(True)
      End Sub
   End Class

End Class
End Namespace

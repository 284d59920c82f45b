' Device core for Gen_D2. Its constructor registers one integer output. Bind sends that output to
' the D2in_Con_tmax_PDI_Connection input of every core named SubS_TDS.S1Gen.
Option Explicit On
Option Infer Off

Imports VBSimLibs
Imports Simulation_Package
Imports SySimFWK
Imports Studio_Core_AE
Namespace Simulator_TDS.SubS_TDSPackage

	Public Class Gen_D2_InputIntegerBox_In_SubS_TDS
		Inherits SySimFWK.OSimDeviceCore

		''' ======================================================================
		Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
			Dim SD As SySimFWK.OSimDeviceCore = Nothing

			' Earlier bindings are released first, so a repeated Bind starts clean.
			UnBind()

			' The target here is S1Gen, while Gen_D20 and Gen_D21 target F2gen. If there is no
			' match nothing is bound; with several matches each one is bound.
			For Each SD In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
				BindPort(SD, "outp", "D2in_Con_tmax_PDI_Connection", ErrList)
			Next SD

		End Sub
		''' ======================================================================
		Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
			MyBase.New(D, N)

			Me.SetStudioId("0caa59ff-42f3-4362-a77c-ce257758fe08")
			CallByName((New OutputPort_outp("outp", Me, D)), "SetStudioId", CallType.Method, "85294bc3-f4f6-4b12-8172-cbce2af7aba5")
		End Sub
		''' ======================================================================
		Public Class OutputPort_outp
			Inherits SySimFWK.OOutputPort(Of Integer)

			''' <summary>
			''' The owner must be a Gen_D2, so the InputIntegerBox given to the core's constructor
			''' must really be one.
			''' </summary>
			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Gen_D2)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
	End Class
End Namespace

' Device core for Gen_D20. Its constructor registers one Boolean output. Bind connects that output
' to every core named SubS_TDS.F2gen, so the slider's value feeds the D20in_Con_MDM_Used input
' there.
Option Explicit On
Option Infer Off

Imports VBSimLibs
Imports Simulation_Package
Imports SySimFWK
Imports Studio_Core_AE
Namespace Simulator_TDS.SubS_TDSPackage

	Public Class Gen_D20_BoolSlider_In_SubS_TDS
		Inherits SySimFWK.OSimDeviceCore

		''' ======================================================================
		Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
			Dim SD As SySimFWK.OSimDeviceCore = Nothing

			' Releasing earlier bindings first lets Bind rebuild the connection from scratch.
			UnBind()

			' If there is no F2gen core, no binding is made; if there are several, each one is
			' bound.
			For Each SD In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F2gen")
				BindPort(SD, "outp", "D20in_Con_MDM_Used", ErrList)
			Next SD

		End Sub
		''' ======================================================================
		Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
			MyBase.New(D, N)

			Me.SetStudioId("ce2f9525-01c0-41b0-95fe-ae34ed2f3946")
			CallByName((New OutputPort_outp("outp", Me, D)), "SetStudioId", CallType.Method, "efc693fa-51bd-47ac-b135-2709319e0453")
		End Sub
		''' ======================================================================
		Public Class OutputPort_outp
			Inherits SySimFWK.OOutputPort(Of Boolean)

			''' <summary>
			''' The owner must be a Gen_D20, so the BoolSlider handed to the core's constructor must
			''' really be one.
			''' </summary>
			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Gen_D20)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
	End Class
End Namespace

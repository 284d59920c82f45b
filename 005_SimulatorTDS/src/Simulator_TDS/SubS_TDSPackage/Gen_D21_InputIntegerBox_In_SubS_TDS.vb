' Device core for Gen_D21. Its constructor registers one integer output. Bind sends that output to
' the D21in_Con_tmax_No_Maintenance input of every core named SubS_TDS.F2gen, the same target
' device that Gen_D20 feeds.
Option Explicit On
Option Infer Off

Imports VBSimLibs
Imports Simulation_Package
Imports SySimFWK
Imports Studio_Core_AE
Namespace Simulator_TDS.SubS_TDSPackage

	Public Class Gen_D21_InputIntegerBox_In_SubS_TDS
		Inherits SySimFWK.OSimDeviceCore

		''' ======================================================================
		Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
			Dim SD As SySimFWK.OSimDeviceCore = Nothing

			' Existing bindings are released before new ones are made.
			UnBind()

			' Every core found under this name is bound, and none are bound if the name has no
			' match.
			For Each SD In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F2gen")
				BindPort(SD, "outp", "D21in_Con_tmax_No_Maintenance", ErrList)
			Next SD

		End Sub
		''' ======================================================================
		Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
			MyBase.New(D, N)

			Me.SetStudioId("f80ef554-dd52-4621-a833-2c85666c508e")
			CallByName((New OutputPort_outp("outp", Me, D)), "SetStudioId", CallType.Method, "94abe6f2-0140-4332-9a0c-aaa89fa3575b")
		End Sub
		''' ======================================================================
		Public Class OutputPort_outp
			Inherits SySimFWK.OOutputPort(Of Integer)

			''' <summary>
			''' The owner must be a Gen_D21, so the control given to the core's constructor has to
			''' be one.
			''' </summary>
			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Gen_D21)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
	End Class
End Namespace

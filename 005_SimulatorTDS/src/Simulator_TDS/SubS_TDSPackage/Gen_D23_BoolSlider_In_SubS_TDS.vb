' Device core for Gen_D23. It registers one Boolean output under a fixed studio id and binds
' nothing.
Option Explicit On
Option Infer Off

Imports VBSimLibs
Imports Simulation_Package
Imports SySimFWK
Imports Studio_Core_AE
Namespace Simulator_TDS.SubS_TDSPackage

	Public Class Gen_D23_BoolSlider_In_SubS_TDS
		Inherits SySimFWK.OSimDeviceCore

		''' ======================================================================
		Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
			' Bind only releases bindings, so this core connects outp to no peer.
			UnBind()
		End Sub
		''' ======================================================================
		Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
			MyBase.New(D, N)

			Me.SetStudioId("2df07752-6b29-4bd0-b6c6-4e84575e0ec4")
			CallByName((New OutputPort_outp("outp", Me, D)), "SetStudioId", CallType.Method, "adc10a1e-3c72-40ee-b623-465782701f39")
		End Sub
		''' ======================================================================
		Public Class OutputPort_outp
			Inherits SySimFWK.OOutputPort(Of Boolean)

			''' <summary>
			''' The owner must be a Gen_D23, so the BoolSlider given to the core's constructor has
			''' to be one.
			''' </summary>
			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Gen_D23)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
	End Class
End Namespace

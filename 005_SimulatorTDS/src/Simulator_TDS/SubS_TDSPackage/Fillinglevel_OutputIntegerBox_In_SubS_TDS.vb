' Device core for the Fillinglevel display. It has one integer input and no outputs, and it makes
' no bindings of its own.
Option Explicit On
Option Infer Off

Imports VBSimLibs
Imports Simulation_Package
Imports SySimFWK
Imports Studio_Core_AE
Namespace Simulator_TDS.SubS_TDSPackage

	Public Class Fillinglevel_OutputIntegerBox_In_SubS_TDS
		Inherits SySimFWK.OSimDeviceCore

		''' ======================================================================
		Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
			' Bind only releases bindings. Any value on inp must come from a connection made by
			' another device's core.
			UnBind()
		End Sub
		''' ======================================================================
		Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.OutputIntegerBox.OutputIntegerBox)
			MyBase.New(D, N)

			Me.SetStudioId("30a7841d-511d-4819-88e6-d7fdf59240d0")
			' The inp port object is not kept; the Fillinglevel wrapper retrieves it by name.
			CallByName((New InputPort_inp("inp", Me, D)), "SetStudioId", CallType.Method, "80b83921-5cd6-41f4-a352-250fe90494dd")
		End Sub
		''' ======================================================================
		Public Class InputPort_inp
			Inherits SySimFWK.OInputPort(Of Integer)

			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Fillinglevel)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
	End Class
End Namespace

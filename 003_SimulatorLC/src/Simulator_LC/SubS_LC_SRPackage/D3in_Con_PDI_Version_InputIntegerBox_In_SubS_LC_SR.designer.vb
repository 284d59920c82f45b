Imports EULYNX_Profile
Imports EULYNX_Profile.CI_BufferPacket
Imports EULYNX_Profile.ExternalDevice
Imports EULYNX_Profile.InternalConnection
Imports EULYNX_Profile.Controls
Imports SubS_LC_SR.Common
Imports SMSupport
Imports SySimFWK
Imports SubS_LC_SR
Imports System.ComponentModel.Design

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class D3in_Con_PDI_Version_InputIntegerBox_In_SubS_LC_SR
	Inherits OSimDeviceCore
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim coreBeh As OSimDeviceCore
		coreBeh = Nothing
		UnBind()
		
		For Each CorNam As  OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.S_SCI") 
		  BindPort(CorNam, "outp", "D3in_Con_PDI_Version", ErrList)
		Next

	End Sub
	Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
		MyBase.New(D, N)
		Me.SetStudioId("63206c77-13f3-4309-a29d-5955a1d19741")
		Dim p As Object
		p = New OutputPort_outp("outp", Me, CType(D, D3in_Con_PDI_Version))
		p.SetStudioId("27850a46-b656-4c3b-a7d9-ce01bc77af77")
	End Sub

	Public Class OutputPort_outp
		Inherits OOutputPort(Of Integer)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D3in_Con_PDI_Version)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

End Class
End Namespace

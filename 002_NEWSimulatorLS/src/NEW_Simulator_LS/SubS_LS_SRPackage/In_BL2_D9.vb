' Exposes a boolean slider as a simulation device with one Boolean output, outp, wired to the
' D6in_Fault_Lamps_Most_Restrict input of the SubS_LS_SR.Block1 and SubS_LS_SR.Block7 cores.
' GetSimCore creates the core on first use; the core's constructor adds outp and sets fixed studio
' identifiers. GetSimCore then passes the core to any base-class SimCore property and caches outp.
' Bind drops any existing bindings before binding outp to every core found under the two names.
Imports System.ComponentModel
Imports EULYNX_Profile.Controls
Imports SySimFWK
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class In_BL2_D9_BoolSlider_In_SubS_LS_SR : Inherits OSimDeviceCore
	''' <summary>
	''' Bind
	''' </summary>
	''' <param name="ErrList"></param>
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim sc As OSimDeviceCore

        '//////////////////////////////////////////////////////////////////////////
        ' BT Unbind
        '//////////////////////////////////////////////////////////////////////////
        MyBase.UnBind()

        '//////////////////////////////////////////////////////////////////////////
        ' SubS_LS_SR.Block1.D6in_Fault_Lamps_Most_Restrict
        '//////////////////////////////////////////////////////////////////////////
        For Each sc In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block1")
			' Binds outp to D6in_Fault_Lamps_Most_Restrict on each Block1 core, with ErrList
			' passed along. An empty lookup leaves this target unbound.
			BindPort(sc, "outp", "D6in_Fault_Lamps_Most_Restrict", ErrList)
		Next

		'//////////////////////////////////////////////////////////////////////////
		' SubS_LS_SR.Block7.D6in_Fault_Lamps_Most_Restrict
		'//////////////////////////////////////////////////////////////////////////
		For Each sc In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block7")
			' The Block7 cores receive the same input binding. With two Block7 cores and one
			' Block1 core, BindPort runs three times in total.
			BindPort(sc, "outp", "D6in_Fault_Lamps_Most_Restrict", ErrList)
		Next
	End Sub

	'/////////////////////////////////////////////////////////////////////////////////////////////
	' Core
	'/////////////////////////////////////////////////////////////////////////////////////////////
	Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)
		''' <summary>
		''' The owner is typed as In_BL2_D9, so the port cannot be built for any other control.
		''' </summary>
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_BL2_D9)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	''' <summary>
	''' The constructor's (name, control) order is reversed when the arguments are handed to
	''' MyBase.New.
	''' </summary>
	Public Sub New(N As String, D As BoolSlider.BoolSlider)
		MyBase.New(D, N)
		SetStudioId("91fbe255-e362-4b88-a9f2-cd8e50e3cfc8")

		Dim op
		' A BoolSlider that is not an In_BL2_D9 makes this cast throw InvalidCastException.
		op = New OutputPort_outp("outp", Me, CType(D, In_BL2_D9))
		op.SetStudioId("5379492f-af44-4096-9e8b-e96b2d8483e5")
	End Sub

End Class

<ToolboxItem(True)>
Public Class In_BL2_D9 : Inherits BoolSlider.BoolSlider : Implements OISimDevice
	Private LastScanTime As TimeSpan

	Public Sub New()
		SySimTooltip = "In_BL2_D9:BoolSlider"
	End Sub

#Region "SySim"
	Protected WithEvents SimCore As OSimDeviceCore

	<Category("SySim")>
	<Description("Control Tooltip")>
	Public Property SySimTooltip As String

	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
		' Only the first call creates the core, named SubS_LS_SR.In_BL2_D9. Later calls reuse it.
		If SimCore Is Nothing Then
			SimCore = New In_BL2_D9_BoolSlider_In_SubS_LS_SR("SubS_LS_SR.In_BL2_D9", Me)

			Dim dt As Type = Me.GetType
			Dim bt As Type = dt.BaseType
			' Stores the core in each SimCore property found on a base type, matched
			' case-insensitively and public or not, so the slider base class and this class share
			' one core.
			Do While bt IsNot Nothing
				Dim bpi As System.Reflection.PropertyInfo = bt.GetProperty(NameOf(SimCore), System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
				If bpi IsNot Nothing Then
					bpi.SetValue(Me, SimCore, Nothing)
				End If
				bt = bt.BaseType
			Loop

			' Valid only after the core is built, because outp exists once the core's constructor
			' has run.
			outp = SimCore.GetOutPorts(NameOf(outp))
		End If
		Return SimCore
	End Function
#End Region

End Class
End Namespace

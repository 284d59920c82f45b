' Exposes a boolean slider as a simulation device whose single Boolean output, outp, drives the
' D4in_Con_Intentionally_Dark input of the SubS_LS_SR.Block1 cores. GetSimCore builds the core
' once; its constructor creates outp and sets fixed studio identifiers. GetSimCore then shares the
' core with base classes through reflection and caches outp. Bind first clears any bindings this
' core holds, then looks up every core with the target name and binds outp to each one.
Imports System.ComponentModel
Imports EULYNX_Profile.Controls
Imports SySimFWK
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class In_BL1_D30_BoolSlider_In_SubS_LS_SR : Inherits OSimDeviceCore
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
        ' SubS_LS_SR.Block1.D4in_Con_Intentionally_Dark
        '//////////////////////////////////////////////////////////////////////////
        For Each sc In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.Block1")
			' Pairs this core's outp with the D4in_Con_Intentionally_Dark port on sc, passing
			' ErrList through. If two cores carry the name Block1, this runs twice and outp feeds
			' both of them. If no core has that name, nothing is bound.
			BindPort(sc, "outp", "D4in_Con_Intentionally_Dark", ErrList)
		Next
	End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////
    ' Core
    '/////////////////////////////////////////////////////////////////////////////////////////////
    Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)
		''' <summary>
		''' The owner is typed as In_BL1_D30, which ties the port to that specific control.
		''' </summary>
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_BL1_D30)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	''' <summary>
	''' The arguments arrive as (name, control), but MyBase.New receives them as (control, name).
	''' </summary>
	Public Sub New(N As String, D As BoolSlider.BoolSlider)
		MyBase.New(D, N)
		SetStudioId("70566966-320a-4a83-bec2-fe4682a7bb9e")

		Dim op
		' The cast throws InvalidCastException if the slider passed in is not an In_BL1_D30.
		op = New OutputPort_outp("outp", Me, CType(D, In_BL1_D30))
		op.SetStudioId("0c7d29b6-8f8b-41e5-8029-c2e76d4e9baa")
	End Sub

End Class

<ToolboxItem(True)>
Public Class In_BL1_D30 : Inherits BoolSlider.BoolSlider : Implements OISimDevice
	Private LastScanTime As TimeSpan

	Public Sub New()
		SySimTooltip = "In_BL1_D30:BoolSlider"
	End Sub

#Region "SySim"
	Protected WithEvents SimCore As OSimDeviceCore

	<Category("SySim")>
	<Description("Control Tooltip")>
	Public Property SySimTooltip As String

	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
		' The first call creates the core under the name SubS_LS_SR.In_BL1_D30. Every later call
		' returns that same instance.
		If SimCore Is Nothing Then
			SimCore = New In_BL1_D30_BoolSlider_In_SubS_LS_SR("SubS_LS_SR.In_BL1_D30", Me)

			Dim dt As Type = Me.GetType
			Dim bt As Type = dt.BaseType
			' Walks the base types up to Object and stores the core in any SimCore property found,
			' public or non-public, matched case-insensitively.
			Do While bt IsNot Nothing
				Dim bpi As System.Reflection.PropertyInfo = bt.GetProperty(NameOf(SimCore), System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
				If bpi IsNot Nothing Then
					bpi.SetValue(Me, SimCore, Nothing)
				End If
				bt = bt.BaseType
			Loop

			' Works only after the core exists, since the core's constructor is what creates the
			' outp port this lookup returns.
			outp = SimCore.GetOutPorts(NameOf(outp))
		End If
		Return SimCore
	End Function
#End Region

End Class
End Namespace

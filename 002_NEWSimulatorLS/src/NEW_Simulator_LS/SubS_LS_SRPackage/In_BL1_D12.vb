' Exposes a boolean slider control to the simulation as a device with one Boolean output port,
' outp. The device class creates its core on the first GetSimCore call. The core's constructor
' registers outp and tags the core and the port with fixed studio identifiers. GetSimCore then
' copies the core into any base-class SimCore property and fetches outp by name. Bind here only
' clears earlier bindings, so this file links outp to no other core.
Imports System.ComponentModel
Imports EULYNX_Profile.Controls
Imports SySimFWK
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class In_BL1_D12_BoolSlider_In_SubS_LS_SR : Inherits OSimDeviceCore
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
    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////
    ' Core
    '/////////////////////////////////////////////////////////////////////////////////////////////
    Public Class OutputPort_outp : Inherits OOutputPort(Of Boolean)
		''' <summary>
		''' The owner parameter is typed as In_BL1_D12, so this port can only be built for that
		''' control.
		''' </summary>
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_BL1_D12)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	''' <summary>
	''' Takes its arguments as (name, control), while the base constructor below takes them in the
	''' reverse order, (control, name).
	''' </summary>
	Public Sub New(N As String, D As BoolSlider.BoolSlider)
		MyBase.New(D, N)
		SetStudioId("4af59695-abd1-4c02-bb3b-e4bd11250972")

		Dim op
		' CType throws InvalidCastException if D is a BoolSlider but not an In_BL1_D12.
		op = New OutputPort_outp("outp", Me, CType(D, In_BL1_D12))
		op.SetStudioId("35270823-0a32-4084-ba17-0f467ff7dce6")
	End Sub

End Class

<ToolboxItem(True)>
Public Class In_BL1_D12 : Inherits BoolSlider.BoolSlider : Implements OISimDevice
	Private LastScanTime As TimeSpan

	Public Sub New()
		SySimTooltip = "In_BL1_D12:BoolSlider"
	End Sub

#Region "SySim"
	Protected WithEvents SimCore As OSimDeviceCore

	<Category("SySim")>
	<Description("Control Tooltip")>
	Public Property SySimTooltip As String

	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
		If SimCore Is Nothing Then
			' The name SubS_LS_SR.In_BL1_D12 is the one that lookups by core name match. Later
			' calls skip this block and return the same core.
			SimCore = New In_BL1_D12_BoolSlider_In_SubS_LS_SR("SubS_LS_SR.In_BL1_D12", Me)

			Dim dt As Type = Me.GetType
			Dim bt As Type = dt.BaseType
			' Pushes the core into any SimCore property found on a base type, public or not,
			' matched case-insensitively, so the slider's base code shares this instance.
			Do While bt IsNot Nothing
				Dim bpi As System.Reflection.PropertyInfo = bt.GetProperty(NameOf(SimCore), System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
				If bpi IsNot Nothing Then
					bpi.SetValue(Me, SimCore, Nothing)
				End If
				bt = bt.BaseType
			Loop

			' Runs only after the core exists, because the core's constructor is what registers
			' the outp port that this lookup finds.
			outp = SimCore.GetOutPorts(NameOf(outp))
		End If
		Return SimCore
	End Function
#End Region

End Class
End Namespace

Imports EULYNX_Profile
Imports EULYNX_Profile.CI_BufferPacket
Imports EULYNX_Profile.ExternalDevice
Imports EULYNX_Profile.InternalConnection
Imports EULYNX_Profile.Controls
Imports SubS_LC_SR.Common
Imports SMSupport
Imports SySimFWK
Imports SubS_LC_SR
Imports System.ComponentModel
Imports System.ComponentModel.Design

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class D2in_Con_tmax_PDI_Connection_InputIntegerBox_In_SubS_LC_SR
	Inherits OSimDeviceCore
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim coreBeh As OSimDeviceCore
		coreBeh = Nothing
		UnBind()
		
		For Each CorNam As  OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.S_SCI") 
		  BindPort(CorNam, "outp", "D2in_Con_tmax_PDI_Connection", ErrList)
		Next

	End Sub
	Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
		MyBase.New(D, N)
		Me.SetStudioId("89d647b0-3fd7-4dd3-8535-ffefd36df11a")
		Dim p As Object
		p = New OutputPort_outp("outp", Me, CType(D, D2in_Con_tmax_PDI_Connection))
		p.SetStudioId("919fdb6d-f4d6-48e3-a12b-b07509f3e469")
	End Sub

	Public Class OutputPort_outp
		Inherits OOutputPort(Of Integer)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D2in_Con_tmax_PDI_Connection)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

End Class
<ToolboxItem(True)>
Public Class D2in_Con_tmax_PDI_Connection 
	Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
	Implements  SySimFWK.OISimDevice
#Region "OISimDevice"
	<Category("SySim"), Description("Control Tooltip")> _
	Public Property SySimTooltip As String = "D2in_Con_tmax_PDI_Connection:InputIntegerBox"
	Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
	Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
		If SimCore Is Nothing Then
			SimCore = New D2in_Con_tmax_PDI_Connection_InputIntegerBox_In_SubS_LC_SR("SubS_LC_SR.D2in_Con_tmax_PDI_Connection", Me)
	Dim SimCoreType As Type
	SimCoreType = Me.GetType()
	Dim SimCoreBase As Type
	SimCoreBase = SimCoreType.BaseType
	
	  Do While SimCoreBase IsNot Nothing
	    Dim SimCoreProperty As System.Reflection.PropertyInfo
	    SimCoreProperty = SimCoreBase.GetProperty("SimCore",
	      Reflection.BindingFlags.IgnoreCase + 
	      System.Reflection.BindingFlags.Instance + 
	      System.Reflection.BindingFlags.Public + 
	      System.Reflection.BindingFlags.NonPublic)
	    If SimCoreProperty IsNot Nothing Then
	      SimCoreProperty.SetValue(Me, SimCore, Nothing)
	    End If
	    SimCoreBase = SimCoreBase.BaseType
	  Loop
	outp = CType(SimCore.GetOutPorts("outp"), 
			OOutputPort(Of Integer))
		End If
		Return SimCore
	End Function
#End Region
	
#Region "Scheduler"
	Dim LastScanTime As TimeSpan
#End Region
End Class
End Namespace

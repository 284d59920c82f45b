' Samples simulation input ports into graph lines, at most once per TimeInterval seconds. At
' simulation start it resets the sample time and finds this instance's input-port fields by
' reflection. It maps them by upper-cased field name and clears every line. Each sampling step
' pushes one value per line. With a single line the value comes from Inp; otherwise it comes from
' the port whose field name matches the line name, ignoring case.
Imports System.Reflection
Imports System.Windows.Forms

Imports SySimFwk
Imports DravetraSySimControls


Namespace PredefinedControls
Public Class Graph : Inherits DravetraSySimControls.GraphControl
	Protected WithEvents SimCore As OSimDeviceCore

	Protected LastTime As TimeSpan
	Protected PortList As New SortedList(Of String, OInputPort(Of Decimal))

	Protected Inp As OInputPort(Of Decimal)

	Public Overridable Sub ParentAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		If (Tm - LastTime).TotalSeconds >= Me.TimeInterval Then
			If Me.Lines.Count = 1 Then
				Push(Inp.GetLatchedValue, Me.Lines(0).LineID)
			Else
				For Each L As Graph_Control.Line In Lines
					If Not L.LineName Is Nothing Then
						Dim UP As String = L.LineName.ToUpper
						Dim Port As OInputPort(Of Decimal) = Nothing
						' Lines with no name or no matching port get no point this step.
						If PortList.TryGetValue(UP, Port) Then
							Push(Port.GetLatchedValue, L.LineID)
						End If

					End If
				Next

			End If
			UpdateGraph()
			LastTime = Tm
		End If
	End Sub

	Public Sub ParentSimulationStart() Handles SimCore.OnSimulationStart
		LastTime = New TimeSpan
		PortList.Clear()
		Dim FList As FieldInfo() = Me.GetType.GetFields(BindingFlags.FlattenHierarchy Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
		For I As Integer = 0 To FList.Length - 1
			Dim F As FieldInfo = FList(I)
			If TypeOf F.GetValue(Me) Is OInputPortBase Then
				Try
					' Add throws on a duplicate upper-cased name; the exception is swallowed, so
					' the first field found is kept.
					PortList.Add(F.Name.ToUpper, F.GetValue(Me))
				Catch

				End Try
			End If
		Next
		For Each L As Graph_Control.Line In Lines
			L.Reset()
		Next
		UpdateGraph()


	End Sub
End Class
End Namespace

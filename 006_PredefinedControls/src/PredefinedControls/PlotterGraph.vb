' Plots simulation inputs. On every simulation step, each data source reads the latched value of
' the input port named by its SySimPortName and adds it as a point at the step time in
' milliseconds; sources whose port is missing or not Single-typed are skipped. The graph then
' redraws.
Imports SySimFWK
Imports SySal
Imports SySal.ComboBoxItem
Imports SySal.Management
Imports System.Drawing.Drawing2D

Namespace PredefinedControls
Public Class PlotterGraph
    Inherits DravetraSySimControls.PlotterGraph

#Region "SimCore wiring"

    Protected WithEvents SimCore As OSimDeviceCore

    Protected Inp As OInputPort(Of Single)

    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        For Each DSrc As GDataSource In DataSources
            Dim IP As OInputPortBase = SimCore.GetInPorts(DSrc.SySimPortName)
            If IP IsNot Nothing Then
                Try
                    Dim IPS As OInputPort(Of Single) = IP
                    AddPlot(DSrc, Tm.TotalMilliseconds, IPS.GetLatchedValue())
                Catch
                End Try
            End If
        Next
        Refresh()
    End Sub

    ''' <summary>
    ''' The newest point goes first, and at Length the last (oldest) point is dropped, so Length 3
    ''' holding [c,b,a] becomes [d,c,b].
    ''' </summary>
    Protected Sub AddPlot(ByVal Src As DravetraSySimControls.PlotterGraph.GDataSource, ByVal X As Double, ByVal Y As Double)
        If Src.Samples.Count >= Src.Length Then
            Src.Samples.RemoveAt(Src.Samples.Count - 1)
        End If
        Src.Samples.Insert(0, New GDataSource.GPoint(X, Y))
    End Sub

#End Region

End Class
End Namespace

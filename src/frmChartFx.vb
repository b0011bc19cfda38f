''' <summary>
''' Chart window: ChartFX.vb adds a tab per chart to FatTabCnt.
''' </summary>
Public Class frmChartFx

End Class

Imports System.Drawing.Design
Imports Evvivia.Lib
Imports Evvivia.Chart3D

Partial Public Class ChartOptionsForm
  ''' <summary>
  ''' The designer half of this partial class declares the controls and Dispose.
  ''' </summary>
  Private chartTable As Table
  ''' <summary>
  ''' At class level, Dim makes this field Private.
  ''' </summary>
  Dim nameMap As Dictionary(Of String, String)
End Class

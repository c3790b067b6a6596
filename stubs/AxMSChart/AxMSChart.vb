' Stand-in for the MSChart ActiveX control (AxMSChart20Lib.AxMSChart and the MSChart20Lib enums),
' which cannot be had here. It holds only the members that BEAMPAApp calls: a grid of values
' (rows are years, columns are series), their labels, series colours and pen style, and draws one
' line a series with a legend.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace MSChart20Lib

    Public Enum VtChLocationType
        VtChLocationTypeTop = 0
        VtChLocationTypeBottom = 1
    End Enum

    Public Enum VtPenStyle
        VtPenStyleNull = 0
        VtPenStyleSolid = 1
    End Enum

    Public Class Location
        Public Property LocationType As VtChLocationType = VtChLocationType.VtChLocationTypeTop
    End Class

    Public Class Legend
        Public ReadOnly Property Location As New Location
    End Class

    Public Class VtColor
        Friend Value As Color = Color.Empty
        Public Sub [Set](ByVal red As Integer, ByVal green As Integer, ByVal blue As Integer)
            Value = Color.FromArgb(red, green, blue)
        End Sub
    End Class

    Public Class Brush
        Public ReadOnly Property FillColor As New VtColor
    End Class

    Public Class DataPoint
        Public ReadOnly Property Brush As New Brush
    End Class

    Public Class DataPoints
        Friend ReadOnly AllPoints As New DataPoint
        ''' <summary>Index -1 stands for every point of the series.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As DataPoint
            Get
                ' Every index returns the same shared point here, so a colour set through any
                ' index colours the whole series; in MSChart only -1 stands for all points, and
                ' other indexes pick one.
                Return AllPoints
            End Get
        End Property
    End Class

    Public Class Pen
        Public Property Style As VtPenStyle = VtPenStyle.VtPenStyleSolid
    End Class

    Public Class Series
        Public ReadOnly Property DataPoints As New DataPoints
        Public ReadOnly Property Pen As New Pen
        Friend Label As String = ""
    End Class

    Public Class SeriesCollection
        Friend ReadOnly Items As New List(Of Series)
        ''' <summary>Series are numbered from 1.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Series
            Get
                Return Items(index - 1)
            End Get
        End Property
    End Class

    Public Class Plot
        Public ReadOnly Property SeriesCollection As New SeriesCollection
    End Class

End Namespace

Namespace AxMSChart20Lib

    Public Class AxMSChart
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly mValues As New List(Of Double())
        Private ReadOnly mRowLabels As New List(Of String)
        Private Shared ReadOnly mDefaultColors() As Color = {Color.Blue, Color.Red, Color.Green, Color.Orange, Color.Purple, Color.Brown}

        Public Sub New()
            BackColor = Color.White
            DoubleBuffered = True
        End Sub

        Public ReadOnly Property Legend As New MSChart20Lib.Legend

        Public ReadOnly Property Plot As New MSChart20Lib.Plot

        ''' <summary>
        ''' The value is stored and never read here, whereas in MSChart setting DataSource binds the
        ''' chart to that data.
        ''' </summary>
        Public Property DataSource As Object

        ''' <summary>
        ''' The value is kept and never applied here, while an AxHost control restores its saved
        ''' designer state from OcxState.
        ''' </summary>
        Public Property OcxState As AxHost.State

        Public Property ColumnCount As Integer
            Get
                Return Plot.SeriesCollection.Items.Count
            End Get
            Set(ByVal value As Integer)
                Dim oItems As List(Of MSChart20Lib.Series) = Plot.SeriesCollection.Items
                While oItems.Count < value
                    oItems.Add(New MSChart20Lib.Series With {.Label = "C" & (oItems.Count + 1).ToString})
                End While
                If oItems.Count > value Then oItems.RemoveRange(value, oItems.Count - value)
                For i As Integer = 0 To mValues.Count - 1
                    ReDim Preserve mValues(i)(value - 1)
                Next
                Invalidate()
            End Set
        End Property

        ''' <summary>Setting 0 clears the plot.</summary>
        Public Property RowCount As Integer
            Get
                Return mValues.Count
            End Get
            Set(ByVal value As Integer)
                While mValues.Count < value
                    mValues.Add(New Double(ColumnCount - 1) {})
                    mRowLabels.Add("R" & mValues.Count.ToString)
                End While
                If mValues.Count > value Then
                    mValues.RemoveRange(value, mValues.Count - value)
                    mRowLabels.RemoveRange(value, mRowLabels.Count - value)
                End If
                Invalidate()
            End Set
        End Property

        ''' <summary>The current series, from 1.</summary>
        Public Property Column As Integer = 1

        ''' <summary>The current row, from 1.</summary>
        Public Property Row As Integer = 1

        ''' <summary>The value at the current row and column.</summary>
        Public Property Data As Double
            Get
                Return mValues(Row - 1)(Column - 1)
            End Get
            Set(ByVal value As Double)
                mValues(Row - 1)(Column - 1) = value
                Invalidate()
            End Set
        End Property

        Public Property ColumnLabel As String
            Get
                Return Plot.SeriesCollection(Column).Label
            End Get
            Set(ByVal value As String)
                Plot.SeriesCollection(Column).Label = value
                Invalidate()
            End Set
        End Property

        Public Property RowLabel As String
            Get
                Return mRowLabels(Row - 1)
            End Get
            Set(ByVal value As String)
                mRowLabels(Row - 1) = value
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim oSeries As List(Of MSChart20Lib.Series) = Plot.SeriesCollection.Items
            Dim iLegendHeight As Integer = Font.Height * oSeries.Count + 4
            Dim bLegendOnTop As Boolean = Legend.Location.LocationType = MSChart20Lib.VtChLocationType.VtChLocationTypeTop
            Dim iLegendTop As Integer = If(bLegendOnTop, 2, Height - iLegendHeight)
            Dim oArea As New Rectangle(50, If(bLegendOnTop, 10 + iLegendHeight, 10), Width - 60, Height - 20 - Font.Height - iLegendHeight)
            If mValues.Count = 0 OrElse oSeries.Count = 0 OrElse oArea.Width < 10 OrElse oArea.Height < 10 Then Return

            Dim dMin As Double = 0, dMax As Double = 0
            For Each dRow As Double() In mValues
                For Each d As Double In dRow
                    dMin = Math.Min(dMin, d) : dMax = Math.Max(dMax, d)
                Next
            Next
            If dMax = dMin Then dMax = dMin + 1
            g.DrawRectangle(Pens.Gray, oArea)
            g.DrawString(dMax.ToString, Font, Brushes.Black, 2, oArea.Top)
            g.DrawString(dMin.ToString, Font, Brushes.Black, 2, oArea.Bottom - Font.Height)

            Dim dStep As Double = oArea.Width / Math.Max(1, mValues.Count - 1)
            For iRow As Integer = 0 To mValues.Count - 1
                g.DrawString(mRowLabels(iRow), Font, Brushes.Black, CSng(oArea.Left + iRow * dStep), oArea.Bottom + 2)
            Next
            For iCol As Integer = 0 To oSeries.Count - 1
                Dim oColor As Color = oSeries(iCol).DataPoints.AllPoints.Brush.FillColor.Value
                If oColor.IsEmpty Then oColor = mDefaultColors(iCol Mod mDefaultColors.Length)
                Using oPen As New System.Drawing.Pen(oColor, 2)
                    If oSeries(iCol).Pen.Style = MSChart20Lib.VtPenStyle.VtPenStyleSolid Then
                        Dim oPoints(mValues.Count - 1) As PointF
                        For iRow As Integer = 0 To mValues.Count - 1
                            oPoints(iRow) = New PointF(CSng(oArea.Left + iRow * dStep), _
                                CSng(oArea.Bottom - (mValues(iRow)(iCol) - dMin) / (dMax - dMin) * oArea.Height))
                        Next
                        If oPoints.Length > 1 Then g.DrawLines(oPen, oPoints)
                    End If
                    Dim iY As Integer = iLegendTop + iCol * Font.Height
                    g.DrawLine(oPen, oArea.Left, iY + Font.Height \ 2, oArea.Left + 20, iY + Font.Height \ 2)
                    g.DrawString(oSeries(iCol).Label, Font, Brushes.Black, oArea.Left + 24, iY)
                End Using
            Next
        End Sub

    End Class

End Namespace

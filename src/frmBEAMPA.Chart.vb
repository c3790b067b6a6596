' Builds a chart and a matching table of yearly results for the series the user selected, taking
' values from per-year simulation snapshots of stocks, fleets and stock-fleet pairs. Three lists
' of series (biological, economic, bio-economic) are read in that order, and each series takes the
' next chart column and the next grid row. Each chart row is one year from 0 to the horizon, and
' the grid holds the same data transposed. For each series the area name is first turned into a
' regime value, then the stock or fleet index is found in the year-0 snapshot. That value and
' index are then used for every year.
Option Strict Off
Option Explicit On

Partial Public Class frmBEAMPA
    Inherits System.Windows.Forms.Form
#Region "Private methods"
    ''' <summary>
    ''' Rebuilds chrtSeries and dgvChart from mvecBioSeries, mvecEcoSeries and mvecBioEcoSeries,
    ''' using the snapshot arrays moBiologics, moEconomics and moBioEcos, which are indexed by year
    ''' from 0 to fHorizon. iColumnCounter is the one running series position shared by all three
    ''' loops.
    ''' </summary>
    Private Sub fFillChart()
        Dim iRegime As modDeclare.regimeValues
        Dim iArea As Integer
        Try
            ' The discount-rate controls start hidden and are shown again only when an economic
            ' series of the discounted-profit variable is drawn.
            lblPi.Visible = False
            txtPi.Visible = False


            ' The method returns early only when all three series lists are Nothing.
            If IsNothing(mvecBioSeries) And IsNothing(mvecEcoSeries) And IsNothing(mvecBioEcoSeries) Then Exit Sub

            Dim lBioCount As Integer = mvecBioSeries.GetLength(0)
            Dim lEcoCount As Integer = mvecEcoSeries.GetLength(0)
            Dim lBioEcoCount As Integer = mvecBioEcoSeries.GetLength(0)
            ' Each selected series becomes one chart column. For example, 2 biological, 1 economic
            ' and 1 bio-economic series give 4 columns.
            Dim lSeriesCount As Integer = lBioCount + lEcoCount + lBioEcoCount
            Dim iHorizon As Integer
            Dim iYear As Integer        'Year counter
            iHorizon = moGeneralParameters.fHorizon

            Dim iSerieIdx As Integer    'Serie counter
            Dim iStockIdx As Integer    'Stock counter
            Dim iFleetIdx As Integer    'Fleet counter
            Dim iCurrentStockIdx As Integer
            Dim iCurrentFleetIdx As Integer
            Dim iStockID As Integer
            Dim iFleetID As Integer
            Dim iRegimeValue As Integer
            Dim sVar As String
            Dim sCurrentArea As String
            Dim sColumnLabel As String

            'Initialising series data
            chrtSeries.Legend.Location.LocationType = MSChart20Lib.VtChLocationType.VtChLocationTypeTop
            ' One chart row per year, so a horizon of 10 gives 11 rows, for years 0 through 10.
            chrtSeries.ColumnCount = lSeriesCount
            chrtSeries.RowCount = iHorizon + 1
            ' The grid is set to zero rows and columns before being resized, so no cell values or
            ' headers from an earlier fill are left behind.
            dgvChart.RowCount = 0
            dgvChart.ColumnCount = 0
            dgvChart.RowCount = lSeriesCount
            dgvChart.ColumnCount = iHorizon + 1

            ' MSChart columns are 1-based. The grid row for the same series is iColumnCounter - 1.
            Dim iColumnCounter As Integer = 1

            'Load Biologic data
            For iSerieIdx = 0 To lBioCount - 1
                ' Each series entry is a keyed lookup. KEY_VAR chooses which variable is summed or
                ' averaged below, and KEY_STOCK_ID ties the series to a stock.
                sVar = mvecBioSeries(iSerieIdx)(modDeclare.KEY_VAR)
                iStockID = mvecBioSeries(iSerieIdx)(modDeclare.KEY_STOCK_ID)

                sCurrentArea = mvecBioSeries(iSerieIdx)(modDeclare.KEY_AREA)
                ' The total area needs no regime lookup. Any other area name is matched against
                ' the names of the regimeValues enum, and the matching numeric value goes into
                ' iArea. If no name matches, iArea keeps whatever value it last held.
                If sCurrentArea = modDeclare.AREA_TOTAL Then
                Else
                    For Each iRegimeValue In [Enum].GetValues(iRegime.GetType)
                        If [Enum].GetName(iRegime.GetType, iRegimeValue) = sCurrentArea Then
                            iArea = iRegimeValue
                            Exit For
                        End If
                    Next
                End If


                ' Stock positions are looked up once, in the year-0 snapshot, and the same index
                ' is then used for every later year.
                For iStockIdx = 0 To moBioParameters.fIdStock.Count - 1
                    If iStockID = moBiologics(0).foStocks(iStockIdx).fIdStock Then
                        iCurrentStockIdx = iStockIdx
                        Exit For
                    End If
                Next
                ' Chart Column must be set before ColumnLabel and Data, because those properties
                ' act on the current column.
                chrtSeries.Column = iColumnCounter
                sColumnLabel = sVar & " for " & mvecBioSeries(iSerieIdx)(modDeclare.KEY_STOCK_NAME) & " (" & sCurrentArea & ")"
                chrtSeries.ColumnLabel = sColumnLabel
                dgvChart.Rows(iColumnCounter - 1).HeaderCell.Value = sColumnLabel

                ' Only the first mcolColors.Count series get a custom fill colour. Series past
                ' that keep the chart's default colour.
                If iColumnCounter <= mcolColors.Count Then
                    chrtSeries.Plot.SeriesCollection(iColumnCounter).DataPoints.Item(-1).Brush.FillColor.Set(mcolColors(iColumnCounter)("R"), mcolColors(iColumnCounter)("G"), mcolColors(iColumnCounter)("B"))
                End If
                chrtSeries.Plot.SeriesCollection(iColumnCounter).Pen.Style = MSChart20Lib.VtPenStyle.VtPenStyleSolid

                ' The array holds iHorizon + 1 values, indices 0 to iHorizon, one per year.
                Dim dValue(iHorizon) As Double


                ' Chart rows start at 1, while arrays and grid cells use iYear - 1 as the year
                ' index.
                For iYear = 1 To iHorizon + 1
                    ' For the whole area a variable is summed over the full matrix. For a single
                    ' regime area only the cells the MPA grid assigns to iArea are summed.
                    Select Case sVar
                        Case modDeclare.STOCK_B0
                            If sCurrentArea = modDeclare.AREA_TOTAL Then
                                dValue(iYear - 1) = modMatrixMath.fAddMatrix(moBiologics(iYear - 1).foStocks(iCurrentStockIdx).fB)
                            Else
                                dValue(iYear - 1) = modMatrixMath.fAddMatrixForCalculableValue(moBiologics(iYear - 1).foStocks(iCurrentStockIdx).fB, moMPAGrid.fMPAValues, iArea)
                            End If
                        Case modDeclare.STOCK_R0
                            If sCurrentArea = modDeclare.AREA_TOTAL Then
                                dValue(iYear - 1) = modMatrixMath.fAddMatrix(moBiologics(iYear - 1).foStocks(iCurrentStockIdx).fR)
                            Else
                                dValue(iYear - 1) = modMatrixMath.fAddMatrixForCalculableValue(moBiologics(iYear - 1).foStocks(iCurrentStockIdx).fR, moMPAGrid.fMPAValues, iArea)
                            End If
                        Case modDeclare.STOCK_S
                            If sCurrentArea = modDeclare.AREA_TOTAL Then
                                dValue(iYear - 1) = modMatrixMath.fAddMatrix(moBiologics(iYear - 1).foStocks(iCurrentStockIdx).fS)
                            Else
                                dValue(iYear - 1) = modMatrixMath.fAddMatrixForCalculableValue(moBiologics(iYear - 1).foStocks(iCurrentStockIdx).fS, moMPAGrid.fMPAValues, iArea)
                            End If
                        Case modDeclare.STOCK_W0
                            If sCurrentArea = modDeclare.AREA_TOTAL Then
                                ' Unlike the other biological variables, this one is averaged over
                                ' the matrix rather than summed.
                                dValue(iYear - 1) = modMatrixMath.fMeanMatrixForCalculableValues(moBiologics(iYear - 1).foStocks(iCurrentStockIdx).fW, 0)
                            Else
                                dValue(iYear - 1) = modMatrixMath.fMeanMatrixForCalculableValue(moBiologics(iYear - 1).foStocks(iCurrentStockIdx).fW, moMPAGrid.fMPAValues, iArea)
                            End If
                    End Select

                    chrtSeries.Row = iYear
                    ' NaN values are replaced with 0 before they reach the chart or grid, so an
                    ' undefined result shows as zero.
                    If Double.IsNaN(dValue(iYear - 1)) Then dValue(iYear - 1) = 0
                    ' The chart takes an integer, so values are rounded. For example, 12.34567
                    ' plots as 12, and 2.5 rounds to 2 under CInt's round-half-to-even rule.
                    chrtSeries.Data = CInt(dValue(iYear - 1))
                    ' The grid keeps up to four decimals and drops trailing zeros. For example,
                    ' 12.34567 shows as "12.3457" and 3.0 shows as "3".
                    dgvChart.Rows(iColumnCounter - 1).Cells(iYear - 1).Value = Format(dValue(iYear - 1), "#0.####")
                Next
                iColumnCounter += 1
            Next

            'Load fleets data
            For iSerieIdx = 0 To lEcoCount - 1
                ' Economic series work the same way as biological ones, except that they are keyed
                ' by fleet ID and indexed into the fleets of each economic snapshot.
                sVar = mvecEcoSeries(iSerieIdx)(modDeclare.KEY_VAR)
                iFleetID = mvecEcoSeries(iSerieIdx)(modDeclare.KEY_FLEET_ID)

                sCurrentArea = mvecEcoSeries(iSerieIdx)(modDeclare.KEY_AREA)
                If sCurrentArea = modDeclare.AREA_TOTAL Then
                Else
                    For Each iRegimeValue In [Enum].GetValues(iRegime.GetType)
                        If [Enum].GetName(iRegime.GetType, iRegimeValue) = sCurrentArea Then
                            iArea = iRegimeValue
                            Exit For
                        End If
                    Next
                End If

                ' As with stocks, the fleet index comes from the year-0 snapshot and is reused for
                ' every year.
                For iFleetIdx = 0 To moEcoParameters.fIdFleet.Count - 1
                    If iFleetID = moEconomics(0).fFleets(iFleetIdx).fIdFleet Then
                        iCurrentFleetIdx = iFleetIdx
                        Exit For
                    End If
                Next
                chrtSeries.Column = iColumnCounter
                sColumnLabel = sVar & " for " & mvecEcoSeries(iSerieIdx)(modDeclare.KEY_FLEET_NAME) & " (" & sCurrentArea & ")"
                chrtSeries.ColumnLabel = sColumnLabel
                dgvChart.Rows(iColumnCounter - 1).HeaderCell.Value = sColumnLabel

                If iColumnCounter <= mcolColors.Count Then
                    chrtSeries.Plot.SeriesCollection(iColumnCounter).DataPoints.Item(-1).Brush.FillColor.Set(mcolColors(iColumnCounter)("R"), mcolColors(iColumnCounter)("G"), mcolColors(iColumnCounter)("B"))
                End If
                chrtSeries.Plot.SeriesCollection(iColumnCounter).Pen.Style = MSChart20Lib.VtPenStyle.VtPenStyleSolid
                Dim dValue(iHorizon) As Double

                For iYear = 1 To iHorizon + 1
                    Select Case sVar
                        Case modDeclare.EFFORT
                            If sCurrentArea = modDeclare.AREA_TOTAL Then
                                dValue(iYear - 1) = modMatrixMath.fAddMatrix(moEconomics(iYear - 1).fFleets(iCurrentFleetIdx).fE)
                            Else
                                dValue(iYear - 1) = modMatrixMath.fAddMatrixForCalculableValue(moEconomics(iYear - 1).fFleets(iCurrentFleetIdx).fE, moMPAGrid.fMPAValues, iArea)
                            End If
                        Case modDeclare.Co
                            If sCurrentArea = modDeclare.AREA_TOTAL Then
                                dValue(iYear - 1) = modMatrixMath.fAddMatrix(moEconomics(iYear - 1).fFleets(iCurrentFleetIdx).fCo)
                            Else
                                dValue(iYear - 1) = modMatrixMath.fAddMatrixForCalculableValue(moEconomics(iYear - 1).fFleets(iCurrentFleetIdx).fCo, moMPAGrid.fMPAValues, iArea)
                            End If
                        Case modDeclare.Y
                            If sCurrentArea = modDeclare.AREA_TOTAL Then
                                dValue(iYear - 1) = modMatrixMath.fAddMatrix(moEconomics(iYear - 1).fFleets(iCurrentFleetIdx).fY)
                            Else
                                dValue(iYear - 1) = modMatrixMath.fAddMatrixForCalculableValue(moEconomics(iYear - 1).fFleets(iCurrentFleetIdx).fY, moMPAGrid.fMPAValues, iArea)
                            End If
                        Case modDeclare.Pro
                            If sCurrentArea = modDeclare.AREA_TOTAL Then
                                ' For the whole area, profit comes from the fleet's scalar total
                                ' rather than from summing the per-cell profit matrix.
                                dValue(iYear - 1) = moEconomics(iYear - 1).fFleets(iCurrentFleetIdx).fProf
                            Else
                                dValue(iYear - 1) = modMatrixMath.fAddMatrixForCalculableValue(moEconomics(iYear - 1).fFleets(iCurrentFleetIdx).fPro, moMPAGrid.fMPAValues, iArea)
                            End If
                        Case modDeclare.Pro_DISC
                            ' These lines run on every year iteration of a discounted-profit
                            ' series, which makes the discount-rate controls visible.
                            lblPi.Visible = True
                            txtPi.Visible = True
                            If sCurrentArea = modDeclare.AREA_TOTAL Then
                                dValue(iYear - 1) = moEconomics(iYear - 1).fFleets(iCurrentFleetIdx).fProfDisc
                            Else
                                ' For a single area, each year's summed profit is discounted by
                                ' 1/(1+fDisc)^year. For example, with fDisc 0.05 in year 2 the
                                ' factor is 1/1.1025, about 0.907.
                                dValue(iYear - 1) = modMatrixMath.fAddMatrixForCalculableValue(moEconomics(iYear - 1).fFleets(iCurrentFleetIdx).fPro, moMPAGrid.fMPAValues, iArea) * (1 / (1 + moGeneralParameters.fDisc) ^ (iYear - 1))
                            End If
                    End Select
                    chrtSeries.Row = iYear
                    If Double.IsNaN(dValue(iYear - 1)) Then dValue(iYear - 1) = 0
                    chrtSeries.Data = CInt(dValue(iYear - 1))
                    dgvChart.Rows(iColumnCounter - 1).Cells(iYear - 1).Value = Format(dValue(iYear - 1), "#0.####")
                Next
                iColumnCounter += 1
            Next

            'Load Bio-economic data
            For iSerieIdx = 0 To lBioEcoCount - 1
                sVar = mvecBioEcoSeries(iSerieIdx)(modDeclare.KEY_VAR)
                ' Bio-economic series identify a stock-fleet pair by both IDs, and the label joins
                ' the stock and fleet names with a dash.
                iStockID = mvecBioEcoSeries(iSerieIdx)(modDeclare.KEY_STOCK_ID)
                iFleetID = mvecBioEcoSeries(iSerieIdx)(modDeclare.KEY_FLEET_ID)

                sCurrentArea = mvecBioEcoSeries(iSerieIdx)(modDeclare.KEY_AREA)
                If sCurrentArea = modDeclare.AREA_TOTAL Then
                Else
                    For Each iRegimeValue In [Enum].GetValues(iRegime.GetType)
                        If [Enum].GetName(iRegime.GetType, iRegimeValue) = sCurrentArea Then
                            iArea = iRegimeValue
                            Exit For
                        End If
                    Next
                End If

                chrtSeries.Column = iColumnCounter
                sColumnLabel = sVar & " for " & mvecBioEcoSeries(iSerieIdx)(modDeclare.KEY_STOCK_NAME) & "-" & mvecBioEcoSeries(iSerieIdx)(modDeclare.KEY_FLEET_NAME) & " (" & sCurrentArea & ")"
                If iColumnCounter <= mcolColors.Count Then
                    chrtSeries.Plot.SeriesCollection(iColumnCounter).DataPoints.Item(-1).Brush.FillColor.Set(mcolColors(iColumnCounter)("R"), mcolColors(iColumnCounter)("G"), mcolColors(iColumnCounter)("B"))
                End If
                chrtSeries.Plot.SeriesCollection(iColumnCounter).Pen.Style = MSChart20Lib.VtPenStyle.VtPenStyleSolid
                Dim dValue(iHorizon) As Double
                ' fInterStockFleet is keyed by "stockID-fleetID", for example "3-1". A value of 0
                ' makes the pair be treated as non-interacting, so its series is plotted as zeros
                ' and labelled with " (NaN)".
                If moBioEcoParameters.fInterStockFleet(iStockID.ToString & "-" & iFleetID.ToString) = 0 Then
                    chrtSeries.ColumnLabel = sColumnLabel & " (NaN)"
                    For iYear = 1 To iHorizon + 1
                        chrtSeries.Row = iYear
                        chrtSeries.Data = 0
                    Next
                    ' In the NaN case, only the header is set. The grid cells for this row stay
                    ' empty, and the chart gets a flat zero line.
                    dgvChart.Rows(iColumnCounter - 1).HeaderCell.Value = sColumnLabel & " (NaN)"

                Else
                    ' The pair is found by scanning the year-0 stock-by-fleet matrix for both IDs.
                    ' Exit For leaves only the inner fleet loop, so the outer stock loop keeps
                    ' scanning.
                    For iStockIdx = 0 To moBioParameters.fIdStock.Count - 1
                        For iFleetIdx = 0 To moEcoParameters.fIdFleet.Count - 1
                            If iStockID = moBioEcos(0).fStockFleets(iStockIdx, iFleetIdx).fIdStock And iFleetID = moBioEcos(0).fStockFleets(iStockIdx, iFleetIdx).fIdFleet Then
                                iCurrentStockIdx = iStockIdx
                                iCurrentFleetIdx = iFleetIdx
                                Exit For
                            End If
                        Next
                    Next
                    chrtSeries.ColumnLabel = sColumnLabel
                    dgvChart.Rows(iColumnCounter - 1).HeaderCell.Value = sColumnLabel

                    For iYear = 1 To iHorizon + 1
                        Select Case sVar
                            Case modDeclare.F
                                If sCurrentArea = modDeclare.AREA_TOTAL Then
                                    ' Bio-economic rates are multiplied by 1000 so that small
                                    ' values survive the integer conversion for the chart. For
                                    ' example, 0.0042 becomes 4.2 and plots as 4 instead of 0.
                                    dValue(iYear - 1) = 1000 * modMatrixMath.fAddMatrix(moBioEcos(iYear - 1).fStockFleets(iCurrentStockIdx, iCurrentFleetIdx).fF)
                                Else
                                    dValue(iYear - 1) = 1000 * modMatrixMath.fAddMatrixForCalculableValue(moBioEcos(iYear - 1).fStockFleets(iCurrentStockIdx, iCurrentFleetIdx).fF, moMPAGrid.fMPAValues, iArea)
                                End If
                                ' The label is rewritten on every year iteration with the same
                                ' text, noting the 1000 scale factor in both chart and grid.
                                chrtSeries.ColumnLabel = sColumnLabel & " (* 1000)"
                                dgvChart.Rows(iColumnCounter - 1).HeaderCell.Value = sColumnLabel & " (* 1000)"
                            Case modDeclare.H
                                If sCurrentArea = modDeclare.AREA_TOTAL Then
                                    ' Like the matching biological variable, this rate is averaged
                                    ' over the matrix instead of summed, then scaled by 1000.
                                    dValue(iYear - 1) = 1000 * modMatrixMath.fMeanMatrixForCalculableValues(moBioEcos(iYear - 1).fStockFleets(iCurrentStockIdx, iCurrentFleetIdx).fH, 0)
                                Else
                                    dValue(iYear - 1) = 1000 * modMatrixMath.fMeanMatrixForCalculableValue(moBioEcos(iYear - 1).fStockFleets(iCurrentStockIdx, iCurrentFleetIdx).fH, moMPAGrid.fMPAValues, iArea)
                                End If
                                chrtSeries.ColumnLabel = sColumnLabel & " (* 1000)"
                                dgvChart.Rows(iColumnCounter - 1).HeaderCell.Value = sColumnLabel & " (* 1000)"
                            Case modDeclare.C
                                If sCurrentArea = modDeclare.AREA_TOTAL Then
                                    ' Catch and the following variable are summed without scaling.
                                    dValue(iYear - 1) = modMatrixMath.fAddMatrix(moBioEcos(iYear - 1).fStockFleets(iCurrentStockIdx, iCurrentFleetIdx).fC)
                                Else
                                    dValue(iYear - 1) = modMatrixMath.fAddMatrixForCalculableValue(moBioEcos(iYear - 1).fStockFleets(iCurrentStockIdx, iCurrentFleetIdx).fC, moMPAGrid.fMPAValues, iArea)
                                End If
                            Case modDeclare.Y1
                                If sCurrentArea = modDeclare.AREA_TOTAL Then
                                    dValue(iYear - 1) = modMatrixMath.fAddMatrix(moBioEcos(iYear - 1).fStockFleets(iCurrentStockIdx, iCurrentFleetIdx).fY1)
                                Else
                                    dValue(iYear - 1) = modMatrixMath.fAddMatrixForCalculableValue(moBioEcos(iYear - 1).fStockFleets(iCurrentStockIdx, iCurrentFleetIdx).fY1, moMPAGrid.fMPAValues, iArea)
                                End If
                        End Select
                        chrtSeries.Row = iYear
                        If Double.IsNaN(dValue(iYear - 1)) Then dValue(iYear - 1) = 0
                        chrtSeries.Data = CInt(dValue(iYear - 1))
                        dgvChart.Rows(iColumnCounter - 1).Cells(iYear - 1).Value = Format(dValue(iYear - 1), "#0.####")
                    Next
                End If
                iColumnCounter += 1
            Next
            ' Chart rows are labelled with years 0 to iHorizon, and grid columns "Year 0" onward.
            For iYear = 1 To iHorizon + 1
                ' Year labels are applied after all series are loaded. Chart row n is labelled n -
                ' 1, so the axis reads 0 to the horizon, and grid column n - 1 is headed "Year
                ' n-1".
                chrtSeries.Row = iYear
                chrtSeries.RowLabel = (iYear - 1).ToString
                dgvChart.Columns(iYear - 1).HeaderText = "Year " & (iYear - 1).ToString
            Next

        Catch ex As Exception
            ' Any exception during the fill shows only a generic message. The chart and grid keep
            ' whatever was written before the failure.
            MessageBox.Show("Error in frmBEAMPA.fFillChart", "BEAMPA")
        End Try

    End Sub
#End Region
End Class

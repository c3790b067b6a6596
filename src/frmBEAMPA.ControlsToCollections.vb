' Copies the values typed into the form's grids into keyed VB Collections that other code reads by
' string key. Each routine walks one or more DataGridViews, replaces a blank or non-numeric cell
' with a default (a generated name or 0), and adds one item per cell. Keys are built from 1-based
' positions: "i" for tables with one row per item, and "a-b" for matrices. The Eco routine sizes
' its price grid from colIdStock.Count, so stock ids must already be in that collection for any
' prices to be read. Collection.Add rejects a duplicate key, so each collection passed in must not
' already hold the keys being added.
Option Explicit On

Partial Public Class frmBEAMPA
    Inherits System.Windows.Forms.Form

#Region "Nested Functions"

    ''' <summary>
    ''' Reads the economic table, with one row per fleet: a name in column 0 and fourteen numeric
    ''' parameters in columns 1 to 14, so the grid needs at least fifteen columns. Every value is
    ''' stored under the fleet's 1-based row number. It then reads the fleet-by-stock price grid
    ''' into colPrice. Items go into the caller's collections, and nothing is returned.
    ''' </summary>
    Private Sub fCtrl2ColEco(ByRef colIdFleet As Collection, ByRef colNameFleet As Collection, ByRef colComTax As Collection, ByRef colFuel As Collection, ByRef colIce As Collection, ByRef colOtherDC As Collection, ByRef colPart As Collection, ByRef colNHDMax As Collection, ByRef colNFDMax As Collection, ByRef colCompCosts As Collection, ByRef colMaintCosts As Collection, ByRef colVarEff As Collection, ByRef colCrewSize As Collection, ByRef colCapital As Collection, ByRef colSecondSpecieCatch As Collection, ByRef colSecondSpeciePrice As Collection, ByRef colIdStock As Collection, ByRef colPrice As Collection)
        Dim i As Integer
        Dim j As Integer
        ' Row i maps to grid index i - 1. For example, the third row gives key "3" in every
        ' per-fleet collection, which keeps the collections aligned by fleet.
        For i = 1 To dgvValuesEco.RowCount
            'Fleets data
            colIdFleet.Add(i.ToString, i.ToString)
            'Name
            If IsNothing(dgvValuesEco.Rows(i - 1).Cells(0).Value) Then
                ' An empty (Nothing) cell gets a generated name, so row 2 becomes "Fleet2".
                colNameFleet.Add("Fleet" & i.ToString, i.ToString)
            ElseIf dgvValuesEco.Rows(i - 1).Cells(0).Value.Equals("") Then
                ' Equals("") only matches an empty string, which also falls back to the generated
                ' name. A non-string value never matches here and is kept as the name below.
                colNameFleet.Add("Fleet" & i.ToString, i.ToString)
            Else
                ' The raw cell object is stored as the name without being converted to a string.
                colNameFleet.Add(dgvValuesEco.Rows(i - 1).Cells(0).Value, i.ToString)
            End If
            '
            'COMtax
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(1).Value) Then
                ' Any value IsNumeric rejects, including Nothing and ordinary text, is stored as
                ' 0, so every fleet gets an entry. The same pattern repeats for each numeric
                ' column below.
                colComTax.Add(0, i.ToString)
            Else
                ' IsNumeric and CDbl both follow the current culture, so the check and the
                ' conversion read decimal separators the same way.
                colComTax.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(1).Value), i.ToString)
            End If
            'fuel
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(2).Value) Then
                colFuel.Add(0, i.ToString)
            Else
                colFuel.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(2).Value), i.ToString)
            End If
            'Ice
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(3).Value) Then
                colIce.Add(0, i.ToString)
            Else
                colIce.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(3).Value), i.ToString)
            End If
            'other dc
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(4).Value) Then
                colOtherDC.Add(0, i.ToString)
            Else
                colOtherDC.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(4).Value), i.ToString)
            End If
            'part
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(5).Value) Then
                colPart.Add(0, i.ToString)
            Else
                colPart.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(5).Value), i.ToString)
            End If
            'NHD_max
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(6).Value) Then
                colNHDMax.Add(0, i.ToString)
            Else
                colNHDMax.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(6).Value), i.ToString)
            End If
            'NFD_max
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(7).Value) Then
                colNFDMax.Add(0, i.ToString)
            Else
                colNFDMax.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(7).Value), i.ToString)
            End If
            'compCosts
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(8).Value) Then
                colCompCosts.Add(0, i.ToString)
            Else
                colCompCosts.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(8).Value), i.ToString)
            End If
            'maintCosts
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(9).Value) Then
                colMaintCosts.Add(0, i.ToString)
            Else
                colMaintCosts.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(9).Value), i.ToString)
            End If
            'varEff
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(10).Value) Then
                colVarEff.Add(0, i.ToString)
            Else
                colVarEff.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(10).Value), i.ToString)
            End If
            'crewsize
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(11).Value) Then
                colCrewSize.Add(0, i.ToString)
            Else
                colCrewSize.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(11).Value), i.ToString)
            End If
            'capital
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(12).Value) Then
                colCapital.Add(0, i.ToString)
            Else
                colCapital.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(12).Value), i.ToString)
            End If
            'second specie catch
            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(13).Value) Then
                colSecondSpecieCatch.Add(0, i.ToString)
            Else
                colSecondSpecieCatch.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(13).Value), i.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(i - 1).Cells(14).Value) Then
                colSecondSpeciePrice.Add(0, i.ToString)
            Else
                colSecondSpeciePrice.Add(CDbl(dgvValuesEco.Rows(i - 1).Cells(14).Value), i.ToString)
            End If
        Next i
        ' Normalises the omega text box in place: non-numeric text, including an empty box, is
        ' replaced with "0". No collection is filled from it here.
        If Not IsNumeric(txtOmega.Text) Then txtOmega.Text = 0
        'Price matrix
        dgvEcoMatrix.RowCount = colIdFleet.Count
        dgvEcoMatrix.ColumnCount = colIdStock.Count
        For i = 1 To dgvValuesEco.RowCount
            ' The key puts the stock first: the value in row 3, column 2 is stored under "2-3",
            ' meaning stock 2 and fleet 3.
            For j = 1 To colIdStock.Count
                If Not IsNumeric(dgvEcoMatrix.Rows(i - 1).Cells(j - 1).Value) Then
                    colPrice.Add(0, j.ToString & "-" & i.ToString)
                Else
                    colPrice.Add(CDbl(dgvEcoMatrix.Rows(i - 1).Cells(j - 1).Value), j.ToString & "-" & i.ToString)
                End If
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Reads two recreational tables. The consumer grid has one row per activity: a name plus seven
    ''' numeric columns. The producer grid has a name, eight numeric columns, a main-activity column
    ''' and one last numeric column. Each table is keyed by its own 1-based row number, so activity
    ''' "1" and producer "1" are unrelated keys in separate collections.
    ''' </summary>
    Private Sub fCtrl2ColRecreational(ByRef colIdActivity As Collection, ByRef colNameActivity As Collection, ByRef colBeta As Collection, ByRef colGamma As Collection, ByRef colLambda As Collection, ByRef colUserMaxNumber As Collection, ByRef coly_t0 As Collection, ByRef colr_t0 As Collection, ByRef colpy_t0 As Collection, ByRef colIdProducer As Collection, ByRef colNameProducer As Collection, ByRef colc1r As Collection, ByRef colc21r As Collection, ByRef colc22r As Collection, ByRef colc23r As Collection, ByRef colNOD As Collection, ByRef colc4r As Collection, ByRef colc5r As Collection, ByRef colRecCapital As Collection, ByRef colMainActivity As Collection, ByRef colRevSecondActivities As Collection)
        'Recreational data from table 
        'consumers
        Dim i As Integer
        ' Consumer rows follow the same defaults as the fleet table: a blank name on row 4 becomes
        ' "Activity4", and a non-numeric cell becomes 0.
        For i = 1 To dgvConsumersRecr.RowCount
            'ID
            colIdActivity.Add(i.ToString, i.ToString)
            'name
            If IsNothing(dgvConsumersRecr.Rows(i - 1).Cells(0).Value) Then
                colNameActivity.Add("Activity" & i.ToString, i.ToString)
            ElseIf dgvConsumersRecr.Rows(i - 1).Cells(0).Value.Equals("") Then
                colNameActivity.Add("Activity" & i.ToString, i.ToString)
            Else
                colNameActivity.Add(dgvConsumersRecr.Rows(i - 1).Cells(0).Value, i.ToString)
            End If
            'Beta
            If Not IsNumeric(dgvConsumersRecr.Rows(i - 1).Cells(1).Value) Then
                colBeta.Add(0, i.ToString)
            Else
                colBeta.Add(CDbl(dgvConsumersRecr.Rows(i - 1).Cells(1).Value), i.ToString)
            End If
            'gamma
            If Not IsNumeric(dgvConsumersRecr.Rows(i - 1).Cells(2).Value) Then
                colGamma.Add(0, i.ToString)
            Else
                colGamma.Add(CDbl(dgvConsumersRecr.Rows(i - 1).Cells(2).Value), i.ToString)
            End If
            'lambda
            If Not IsNumeric(dgvConsumersRecr.Rows(i - 1).Cells(3).Value) Then
                colLambda.Add(0, i.ToString)
            Else
                colLambda.Add(CDbl(dgvConsumersRecr.Rows(i - 1).Cells(3).Value), i.ToString)
            End If
            'userMaxnumber
            If Not IsNumeric(dgvConsumersRecr.Rows(i - 1).Cells(4).Value) Then
                colUserMaxNumber.Add(0, i.ToString)
            Else
                colUserMaxNumber.Add(CDbl(dgvConsumersRecr.Rows(i - 1).Cells(4).Value), i.ToString)
            End If
            'y_t0
            If Not IsNumeric(dgvConsumersRecr.Rows(i - 1).Cells(5).Value) Then
                coly_t0.Add(0, i.ToString)
            Else
                coly_t0.Add(CDbl(dgvConsumersRecr.Rows(i - 1).Cells(5).Value), i.ToString)
            End If
            'r_t0
            If Not IsNumeric(dgvConsumersRecr.Rows(i - 1).Cells(6).Value) Then
                colr_t0.Add(0, i.ToString)
            Else
                colr_t0.Add(CDbl(dgvConsumersRecr.Rows(i - 1).Cells(6).Value), i.ToString)
            End If
            'py_t0
            If Not IsNumeric(dgvConsumersRecr.Rows(i - 1).Cells(7).Value) Then
                colpy_t0.Add(0, i.ToString)
            Else
                colpy_t0.Add(CDbl(dgvConsumersRecr.Rows(i - 1).Cells(7).Value), i.ToString)
            End If
        Next i
        'producers
        For i = 1 To dgvProducersRecr.RowCount
            'ID
            colIdProducer.Add(i.ToString, i.ToString)
            'name
            If IsNothing(dgvProducersRecr.Rows(i - 1).Cells(0).Value) Then
                ' Producer rows use the same rules, so an unnamed producer on row 2 becomes
                ' "Producer2".
                colNameProducer.Add("Producer" & i.ToString, i.ToString)
            ElseIf dgvProducersRecr.Rows(i - 1).Cells(0).Value.Equals("") Then
                colNameProducer.Add("Producer" & i.ToString, i.ToString)
            Else
                colNameProducer.Add(dgvProducersRecr.Rows(i - 1).Cells(0).Value, i.ToString)
            End If
            'c1r
            If Not IsNumeric(dgvProducersRecr.Rows(i - 1).Cells(1).Value) Then
                colc1r.Add(0, i.ToString)
            Else
                colc1r.Add(CDbl(dgvProducersRecr.Rows(i - 1).Cells(1).Value), i.ToString)
            End If
            'c21r
            If Not IsNumeric(dgvProducersRecr.Rows(i - 1).Cells(2).Value) Then
                colc21r.Add(0, i.ToString)
            Else
                colc21r.Add(CDbl(dgvProducersRecr.Rows(i - 1).Cells(2).Value), i.ToString)
            End If
            'c22r
            If Not IsNumeric(dgvProducersRecr.Rows(i - 1).Cells(3).Value) Then
                colc22r.Add(0, i.ToString)
            Else
                colc22r.Add(CDbl(dgvProducersRecr.Rows(i - 1).Cells(3).Value), i.ToString)
            End If
            'c23r
            If Not IsNumeric(dgvProducersRecr.Rows(i - 1).Cells(4).Value) Then
                colc23r.Add(0, i.ToString)
            Else
                colc23r.Add(CDbl(dgvProducersRecr.Rows(i - 1).Cells(4).Value), i.ToString)
            End If
            'NOD
            If Not IsNumeric(dgvProducersRecr.Rows(i - 1).Cells(5).Value) Then
                colNOD.Add(0, i.ToString)
            Else
                colNOD.Add(CDbl(dgvProducersRecr.Rows(i - 1).Cells(5).Value), i.ToString)
            End If
            'c4r
            If Not IsNumeric(dgvProducersRecr.Rows(i - 1).Cells(6).Value) Then
                colc4r.Add(0, i.ToString)
            Else
                colc4r.Add(CDbl(dgvProducersRecr.Rows(i - 1).Cells(6).Value), i.ToString)
            End If
            'c5r
            If Not IsNumeric(dgvProducersRecr.Rows(i - 1).Cells(7).Value) Then
                colc5r.Add(0, i.ToString)
            Else
                colc5r.Add(CDbl(dgvProducersRecr.Rows(i - 1).Cells(7).Value), i.ToString)
            End If
            'recCapital
            If Not IsNumeric(dgvProducersRecr.Rows(i - 1).Cells(8).Value) Then
                colRecCapital.Add(0, i.ToString)
            Else
                ' After this, column 9 (main activity) is added as the raw cell value with no
                ' check, so an empty cell adds Nothing. It is the only producer column without a
                ' default.
                colRecCapital.Add(CDbl(dgvProducersRecr.Rows(i - 1).Cells(8).Value), i.ToString)
            End If
            'MainActivity
            colMainActivity.Add(dgvProducersRecr.Rows(i - 1).Cells(9).Value, i.ToString)
            'ActPriOth
            If Not IsNumeric(dgvProducersRecr.Rows(i - 1).Cells(10).Value) Then
                colRevSecondActivities.Add(0, i.ToString)
            Else
                colRevSecondActivities.Add(CDbl(dgvProducersRecr.Rows(i - 1).Cells(10).Value), i.ToString)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Reads three 0/1 interaction grids. dgvInterMatrix has one row per value of the regimeValues
    ''' enum and one column per fleet. The other two grids are read at whatever size they already
    ''' have. Any cell that does not equal 0 or 1 is stored as 0.
    ''' </summary>
    Private Sub fCtrl2ColInteraction(ByRef colIdFleet As Collection, ByRef colInterMatrix As Collection, ByRef colInterStockFleet As Collection, ByRef colInterRecreation As Collection)
        ' Any exception in the three loops is caught and reported in a message box. The routine
        ' then returns, and the collections keep whatever was added before the failure.
        Try 'This function is specifically used to read the data from the interaction matrix
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            ' Only the columns are resized here. One row per enum value must already exist; a
            ' missing row makes Rows(k) throw into the Catch below.
            dgvInterMatrix.ColumnCount = colIdFleet.Count
            k = 0
            ' i takes each enum member's numeric value, in the order Enum.GetValues returns them,
            ' while k counts grid rows from 0. The key therefore uses the value and not the row: a
            ' member with value 5 read from row 0 gives key "5-1" for fleet 1.
            For Each i In System.Enum.GetValues(GetType(regimeValues))
                For j = 1 To colIdFleet.Count
                    'The interaction matrix provides the combination pair of fleet-stock and fleet-activity
                    If dgvInterMatrix.Rows(k).Cells(j - 1).Value = CStr(0) Or dgvInterMatrix.Rows(k).Cells(j - 1).Value = CStr(1) Then
                        'Check if the element of the interaction matrix is equal to 0 or 1, then add its value to the collection colInterMatrix
                        colInterMatrix.Add(CByte(dgvInterMatrix.Rows(k).Cells(j - 1).Value), i.ToString & "-" & j.ToString)
                    Else
                        'Otherwise, add 0 for no interaction.
                        colInterMatrix.Add(0, i.ToString & "-" & j.ToString)
                    End If
                Next j
                ' k moves forward once per enum value, so the next member reads the next grid row.
                k += 1
            Next i
            'Do the same job for the other two interaction matrixes
            For i = 1 To dgvInterStockFleet.RowCount
                For j = 1 To dgvInterStockFleet.ColumnCount
                    ' The cell is compared late-bound against "0" and "1". Nothing matches
                    ' neither, so an empty cell stores 0.
                    If dgvInterStockFleet.Rows(i - 1).Cells(j - 1).Value = CStr(0) Or dgvInterStockFleet.Rows(i - 1).Cells(j - 1).Value = CStr(1) Then
                        ' Unlike colInterMatrix, the matched value is stored without CByte, so
                        ' these items keep the cell's own type.
                        colInterStockFleet.Add(dgvInterStockFleet.Rows(i - 1).Cells(j - 1).Value, i.ToString & "-" & j.ToString)
                    Else
                        colInterStockFleet.Add(0, i.ToString & "-" & j.ToString)
                    End If
                Next j
            Next i
            ' For both of these grids the key is "row-column" of the grid position: row 2, column
            ' 3 gives "2-3".
            For i = 1 To dgvInterRecreation.RowCount
                For j = 1 To dgvInterRecreation.ColumnCount
                    If dgvInterRecreation.Rows(i - 1).Cells(j - 1).Value = CStr(0) Or dgvInterRecreation.Rows(i - 1).Cells(j - 1).Value = CStr(1) Then
                        colInterRecreation.Add(dgvInterRecreation.Rows(i - 1).Cells(j - 1).Value, i.ToString & "-" & j.ToString)
                    Else
                        colInterRecreation.Add(0, i.ToString & "-" & j.ToString)
                    End If
                Next j
            Next i
        Catch ex As Exception
            ' Only a fixed message is shown; the exception text is not displayed.
            MessageBox.Show("Error in frmBEAMPA.fCtrl2ColInteraction", "BEAMPA")
        End Try
    End Sub
    ''' <summary>
    ''' Reads the stock-by-fleet grid into colF0. The grid is resized first from the two id
    ''' collections so that every addressed cell exists.
    ''' </summary>
    Private Sub fCtrl2ColBioEco(ByRef colIdStock As Collection, ByRef colIdFleet As Collection, ByRef colF0 As Collection)
        Dim i As Integer
        Dim j As Integer
        dgvBioEcoPar.RowCount = colIdStock.Count
        dgvBioEcoPar.ColumnCount = colIdFleet.Count
        ' Here rows are stocks and columns are fleets, the reverse of the price grid. The key is
        ' still "stock-fleet": row 2, column 3 is stored under "2-3".
        For i = 1 To colIdStock.Count
            For j = 1 To colIdFleet.Count
                ' A non-numeric or empty cell becomes 0, so colF0 always holds stocks times fleets
                ' entries.
                If Not IsNumeric(dgvBioEcoPar.Rows(i - 1).Cells(j - 1).Value) Then
                    colF0.Add(0, i.ToString & "-" & j.ToString)
                Else
                    colF0.Add(CDbl(dgvBioEcoPar.Rows(i - 1).Cells(j - 1).Value), i.ToString & "-" & j.ToString)
                End If
            Next j
        Next i
    End Sub
#End Region

End Class

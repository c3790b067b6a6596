' Event handlers for the form's Apply buttons. Each one reads what the user typed into a grid or
' text boxes, turns blank or non-numeric entries into 0, and stores the result. The recreational,
' general and bio-economic handlers each replace their parameter object (moRecreParameters,
' moGeneralParameters, moBioEcoParameters) with a new one, set the matching mNew flag, call
' fActivateRunSimulation and disable their own button. The grid and initial-condition handlers
' instead fill the form's matrices and keyed collections sized by mnRow and mnCol, which
' btnApplyGrid_Click sets. The bio-economic handler also reads moBioParameters, moEcoParameters,
' moMPAGrid and mcolInterStockFleet, so those must be filled before it runs.
Partial Public Class frmBEAMPA
    Inherits System.Windows.Forms.Form

    Private Sub btnApplyRecrPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyRecrPar.Click

        Dim nRow As Integer
        Dim colIdActivity As New Collection()
        Dim colIdProducer As New Collection()
        Dim colNameActivity As New Collection()
        Dim colRevSecondActivities As New Collection()
        Dim colc2rProducer As New Collection()
        Dim colc1rProducer As New Collection()
        Dim colr_t0 As New Collection()
        Dim colpy_t0 As New Collection()
        Dim colbetaConsumer As New Collection()
        Dim colgammaConsumer As New Collection()
        Dim collambdaConsumer As New Collection()
        Dim colUserMaxNumber As New Collection()
        Dim colc21rProducer As New Collection()
        Dim colc22rProducer As New Collection()
        Dim colc23rProducer As New Collection()
        Dim colNODProducer As New Collection()
        Dim colc5rProducer As New Collection()
        Dim colRecCapital As New Collection()
        Dim colNameProducer As New Collection()
        Dim colMainActivity As New Collection()
        Dim colc4rProducer As New Collection()
        Dim coly_t0 As New Collection()

        ' Or evaluates both sides, so an empty consumer grid and an empty producer grid get the
        ' same message and the handler stops before any parameters are replaced.
        If (dgvConsumersRecr.RowCount < 1 Or dgvProducersRecr.RowCount < 1) Then

            MessageBox.Show("There isn't all input data.", "BEAMPA")
            Exit Sub

        End If

        ' A fresh object is built on every apply, so nothing from an earlier apply carries over
        ' into the new recreational parameters.
        moRecreParameters = Nothing
        moRecreParameters = New cRecreParameters()

        'Activities for MPA

        For nRow = 1 To Me.dgvConsumersRecr.RowCount

            ' Every collection filled below is keyed by the 1-based row number as a string ("1",
            ' "2", …). That lets each activity's values be lined up across the separate
            ' collections by the same key.
            colIdActivity.Add(nRow.ToString(), nRow.ToString)

            ' A missing name falls back to "Activity" plus the row number, e.g. the third row
            ' becomes "Activity3". Only Nothing and the exact empty string get this; a name of
            ' spaces is kept as typed.
            If IsNothing(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(0).Value) Then

                colNameActivity.Add("Activity" + nRow.ToString(), nRow.ToString)

            Else

                If Me.dgvConsumersRecr.Rows(nRow - 1).Cells(0).Value.Equals("") Then

                    colNameActivity.Add("Activity" + nRow.ToString(), nRow.ToString)

                Else

                    colNameActivity.Add(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(0).Value, nRow.ToString)

                End If

            End If

            ' Each numeric column follows the same rule: IsNumeric false (blank, Nothing or text)
            ' stores 0, otherwise the value is converted with CDbl, e.g. "2.5" gives 2.5 and "abc"
            ' gives 0. The 0 default is added as an Integer, while converted values are Doubles.
            If Not IsNumeric(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(1).Value) Then

                colbetaConsumer.Add(0, nRow.ToString)

            Else

                colbetaConsumer.Add(CDbl(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(1).Value), nRow.ToString)

            End If

            If Not IsNumeric(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(2).Value) Then

                colgammaConsumer.Add(0, nRow.ToString)

            Else

                colgammaConsumer.Add(CDbl(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(2).Value), nRow.ToString)

            End If

            If Not IsNumeric(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(3).Value) Then

                collambdaConsumer.Add(0, nRow.ToString)

            Else

                collambdaConsumer.Add(CDbl(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(3).Value), nRow.ToString)

            End If

            If Not IsNumeric(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(4).Value) Then

                colUserMaxNumber.Add(0, nRow.ToString)

            Else

                colUserMaxNumber.Add(CDbl(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(4).Value), nRow.ToString)

            End If

            If Not IsNumeric(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(5).Value) Then

                coly_t0.Add(0, nRow.ToString)

            Else

                coly_t0.Add(CDbl(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(5).Value), nRow.ToString)

            End If

            If Not IsNumeric(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(6).Value) Then

                colr_t0.Add(0, nRow.ToString)

            Else

                colr_t0.Add(CDbl(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(6).Value), nRow.ToString)

            End If

            If Not IsNumeric(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(7).Value) Then

                colpy_t0.Add(0, nRow.ToString)

            Else

                colpy_t0.Add(CDbl(Me.dgvConsumersRecr.Rows(nRow - 1).Cells(7).Value), nRow.ToString)

            End If

        Next

        'Producers

        For nRow = 1 To Me.dgvProducersRecr.RowCount

            ' Producers get their own 1-based keys, independent of the activity keys above, e.g. a
            ' grid with 2 activities and 3 producers gives activity keys "1"–"2" and producer keys
            ' "1"–"3".
            colIdProducer.Add(nRow.ToString(), nRow.ToString)

            ' Same fallback as for activities, with "Producer" plus the row number, e.g.
            ' "Producer2".
            If IsNothing(Me.dgvProducersRecr.Rows(nRow - 1).Cells(0).Value) Then

                colNameProducer.Add("Producer" + nRow.ToString(), nRow.ToString)

            Else

                If Me.dgvProducersRecr.Rows(nRow - 1).Cells(0).Value.Equals("") Then

                    colNameProducer.Add("Producer" + nRow.ToString(), nRow.ToString)

                Else

                    colNameProducer.Add(Me.dgvProducersRecr.Rows(nRow - 1).Cells(0).Value, nRow.ToString)

                End If

            End If

            ' Producer columns are read in this order: 1 c1r, 2–4 c21r/c22r/c23r, 5 NOD, 6 c4r, 7
            ' c5r, 8 capital, 9 main activity, 10 second-activity revenue.
            If Not IsNumeric(Me.dgvProducersRecr.Rows(nRow - 1).Cells(1).Value) Then

                colc1rProducer.Add(0, nRow.ToString)

            Else

                colc1rProducer.Add(CDbl(Me.dgvProducersRecr.Rows(nRow - 1).Cells(1).Value), nRow.ToString)

            End If

            If Not IsNumeric(Me.dgvProducersRecr.Rows(nRow - 1).Cells(2).Value) Then

                colc21rProducer.Add(0, nRow.ToString)

            Else

                colc21rProducer.Add(CDbl(Me.dgvProducersRecr.Rows(nRow - 1).Cells(2).Value), nRow.ToString)

            End If

            If Not IsNumeric(Me.dgvProducersRecr.Rows(nRow - 1).Cells(3).Value) Then

                colc22rProducer.Add(0, nRow.ToString)

            Else

                colc22rProducer.Add(CDbl(Me.dgvProducersRecr.Rows(nRow - 1).Cells(3).Value), nRow.ToString)

            End If

            If Not IsNumeric(Me.dgvProducersRecr.Rows(nRow - 1).Cells(4).Value) Then

                colc23rProducer.Add(0, nRow.ToString)

            Else

                colc23rProducer.Add(CDbl(Me.dgvProducersRecr.Rows(nRow - 1).Cells(4).Value), nRow.ToString)

            End If

            ' c2r is c21r + c22r + c23r for the same row, e.g. 2 + 3 + 5 = 10. It must come after
            ' those three Adds, because it reads them back by key.
            colc2rProducer.Add(colc21rProducer(nRow.ToString) + colc22rProducer(nRow.ToString) + colc23rProducer(nRow.ToString), nRow.ToString)

            If Not IsNumeric(Me.dgvProducersRecr.Rows(nRow - 1).Cells(5).Value) Then

                colNODProducer.Add(0, nRow.ToString)

            Else

                colNODProducer.Add(CDbl(Me.dgvProducersRecr.Rows(nRow - 1).Cells(5).Value), nRow.ToString)

            End If

            If Not IsNumeric(Me.dgvProducersRecr.Rows(nRow - 1).Cells(6).Value) Then

                colc4rProducer.Add(0, nRow.ToString)

            Else

                colc4rProducer.Add(CDbl(Me.dgvProducersRecr.Rows(nRow - 1).Cells(6).Value), nRow.ToString)

            End If

            If Not IsNumeric(Me.dgvProducersRecr.Rows(nRow - 1).Cells(7).Value) Then

                colc5rProducer.Add(0, nRow.ToString)

            Else

                colc5rProducer.Add(CDbl(Me.dgvProducersRecr.Rows(nRow - 1).Cells(7).Value), nRow.ToString)

            End If

            If Not IsNumeric(Me.dgvProducersRecr.Rows(nRow - 1).Cells(8).Value) Then

                colRecCapital.Add(0, nRow.ToString)

            Else

                colRecCapital.Add(CDbl(Me.dgvProducersRecr.Rows(nRow - 1).Cells(8).Value), nRow.ToString)

            End If

            ' The main activity is stored as the raw cell value with no numeric check, so it may be
            ' Nothing or text.
            colMainActivity.Add(Me.dgvProducersRecr.Rows(nRow - 1).Cells(9).Value, nRow.ToString)

            If Not IsNumeric(Me.dgvProducersRecr.Rows(nRow - 1).Cells(10).Value) Then

                colRevSecondActivities.Add(0, nRow.ToString)

            Else

                colRevSecondActivities.Add(CDbl(Me.dgvProducersRecr.Rows(nRow - 1).Cells(10).Value), nRow.ToString)

            End If

        Next

        ' The arguments are matched by position, so their order must stay in step with fNew's
        ' parameter list. mcolInterRecreation is form-level state passed through unchanged.
        moRecreParameters.fNew(colIdActivity, colNameActivity, colbetaConsumer, colgammaConsumer, collambdaConsumer, colUserMaxNumber, coly_t0, colr_t0, colpy_t0, colIdProducer, _
                              colNameProducer, colc1rProducer, colc2rProducer, colc21rProducer, colc22rProducer, colc23rProducer, colNODProducer, colc4rProducer, colc5rProducer, colRecCapital, colMainActivity, colRevSecondActivities, mcolInterRecreation)


        ' Set only after fNew has run, so any early exit above leaves the flag as it was.
        mNewRecrePar = True

        ' These assignments drop only this method's references; the collections themselves are not
        ' cleared, so whatever fNew kept of them is unaffected.
        colIdActivity = Nothing
        colNameActivity = Nothing
        colbetaConsumer = Nothing
        colgammaConsumer = Nothing
        collambdaConsumer = Nothing
        colUserMaxNumber = Nothing
        coly_t0 = Nothing
        colr_t0 = Nothing
        colpy_t0 = Nothing
        colIdProducer = Nothing
        colNameProducer = Nothing
        colc1rProducer = Nothing
        colc2rProducer = Nothing
        colc21rProducer = Nothing
        colc22rProducer = Nothing
        colc23rProducer = Nothing
        colNODProducer = Nothing
        colc4rProducer = Nothing
        colc5rProducer = Nothing
        colRecCapital = Nothing
        colMainActivity = Nothing
        colRevSecondActivities = Nothing

        fActivateRunSimulation()

        ' The button stays disabled after a successful apply; only the early exit above leaves it
        ' enabled.
        Me.btnApplyRecrPar.Enabled = False

        stlInformation.Text = "The apply action for recreational parameters is successfully."

    End Sub

    ''' <summary>
    ''' Stochasticity is forced to "1" before validation. Its empty check below and its IsNumeric
    ''' fallback therefore never fire, and it always reaches fNew as 1.
    ''' </summary>
    Private Sub btnApplyGenPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyGenPar.Click

        txtStocasticity.Text = "1"

        ' Only exactly empty fields are rejected here; text such as " " or "abc" passes this
        ' check.
        If Me.txtRowDim.Text.Equals("") Or _
          Me.txtColDim.Text.Equals("") Or _
          Me.txtAreaSize.Text.Equals("") Or _
          Me.txtStockNumber.Text.Equals("") Or _
          Me.txtFleetNumber.Text.Equals("") Or _
          Me.txtActivityNumber.Text.Equals("") Or _
          Me.txtProdNumber.Text.Equals("") Or _
          Me.txtHorizon.Text.Equals("") Or _
          Me.txtStocasticity.Text.Equals("") Or _
          Me.txtOppC.Text.Equals("") Or _
          Me.txtDisc.Text.Equals("") Then

            MessageBox.Show("There isn't all general input data.", "BEAMPA")
            Exit Sub

        ElseIf CInt(Me.txtRowDim.Text) < 1 Or _
               CInt(Me.txtColDim.Text) < 1 Or _
               CInt(Me.txtStockNumber.Text) < 1 Or _
               CInt(Me.txtFleetNumber.Text) < 1 Or _
               CInt(Me.txtActivityNumber.Text) < 1 Or _
               CInt(Me.txtProdNumber.Text) < 1 Then

            ' Reached when any dimension or count converts below 1, e.g. a row dimension of "0".
            ' Because Or evaluates every operand, all six fields are converted even when the first
            ' one already fails.
            MessageBox.Show("The grid dimension and the number entities must be greater than 0.", "BEAMPA")
            Exit Sub

        End If

        ' The grids, stocks, fleets and recreation are activated after validation but before the
        ' general parameters object is rebuilt.
        Call fActivateGrids()
        Call fActivateStocks()
        Call fActivateFleets()
        Call fActivateRecreation()

        moGeneralParameters = Nothing
        moGeneralParameters = New cGeneralParameters()

        ' A non-numeric horizon is overwritten with 0 in the text box itself, so the user sees the
        ' value that is applied. The next three checks do the same for stochasticity, opportunity
        ' cost and discount.
        If Not IsNumeric(Me.txtHorizon.Text) Then

            Me.txtHorizon.Text = 0

        End If

        If Not IsNumeric(Me.txtStocasticity.Text) Then

            Me.txtStocasticity.Text = 0

        End If

        If Not IsNumeric(Me.txtOppC.Text) Then

            Me.txtOppC.Text = 0

        End If

        If Not IsNumeric(Me.txtDisc.Text) Then

            Me.txtDisc.Text = 0

        End If


        ' Horizon and stochasticity go through CInt, so fractions are rounded, e.g. "10.6" becomes
        ' 11. Opportunity cost and discount keep their decimals. The effort unit text is passed as
        ' typed, without any check.
        moGeneralParameters.fNew(CInt(Me.txtHorizon.Text), CInt(Me.txtStocasticity.Text), CDbl(Me.txtOppC.Text), CDbl(Me.txtDisc.Text), Me.txtEffortUnit.Text)

        mNewGenPar = True

        fActivateRunSimulation()

        Me.btnApplyGenPar.Enabled = False

        stlInformation.Text = "The apply action for general parameters is successfully."

        ' The MPA grid and recreational/economic buttons are enabled only once general parameters
        ' have been applied.
        Me.btnMPAGrid.Enabled = True
        Me.btnRecreaEcoPar.Enabled = True

    End Sub

    Private Sub btnApplyGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyGrid.Click

        ' Only empty fields are checked; the dimension text is converted directly below.
        If Me.txtRowDim.Text = "" Or Me.txtColDim.Text = "" Then

            MessageBox.Show("It's necessary write the grid dimension.", "BEAMPA")
            Exit Sub

        End If

        ' The mean box is cleared on every apply and refilled only in the HABITAT case, so it
        ' stays empty for the other two types.
        txtMean.Text = ""

        ' These row and column counts size every matrix filled here and in btnApplyIniBio_Click.
        mnCol = Convert.ToInt16(txtColDim.Text)
        mnRow = Convert.ToInt16(txtRowDim.Text)

        ' The combo text is compared with the enum member names. Text matching none of the three
        ' cases leaves all matrices unchanged.
        Select Case cmbTypeMPA.Text

            Case System.Enum.GetName(GetType(modDeclare.typeMPA), modDeclare.typeMPA.REGIME)

                ' ReDim without Preserve discards the previous matrix. A 3×4 grid gives indices
                ' 0–2 by 0–3, and the values grid must have at least that many rows and columns.
                ReDim mmatMPAValues(mnRow - 1, mnCol - 1)

                For i As Int16 = 0 To mnRow - 1

                    For j As Int16 = 0 To mnCol - 1

                        If Not IsNumeric(Me.dgvValuesMPA.Rows(i).Cells(j).Value) Then

                            mmatMPAValues(i, j) = 0

                        Else

                            ' Regime values are stored as integers, so CInt rounds decimals, e.g.
                            ' 1.6 becomes 2.
                            mmatMPAValues(i, j) = CInt(Me.dgvValuesMPA.Rows(i).Cells(j).Value)

                        End If

                    Next

                Next

            Case System.Enum.GetName(GetType(modDeclare.typeMPA), modDeclare.typeMPA.HABITAT)

                ReDim mmatMPAQuality(mnRow - 1, mnCol - 1)

                For i As Int16 = 0 To mnRow - 1

                    For j As Int16 = 0 To mnCol - 1

                        If Not IsNumeric(Me.dgvValuesMPA.Rows(i).Cells(j).Value) Then

                            mmatMPAQuality(i, j) = 0.0

                        Else

                            mmatMPAQuality(i, j) = CDbl(Me.dgvValuesMPA.Rows(i).Cells(j).Value)

                        End If

                    Next

                Next

                ' The mean comes from fMeanMatrixForCalculableValues, given the quality matrix and
                ' regimeValues.LAND. The "#0.####" format keeps at most four decimals, e.g.
                ' 0.123456 shows as 0.1235 and 2 shows as 2.
                Me.txtMean.Text = Format(fMeanMatrixForCalculableValues(mmatMPAQuality, regimeValues.LAND), "#0.####")

            Case System.Enum.GetName(GetType(modDeclare.typeMPA), modDeclare.typeMPA.DEPTH)

                ' Depth is read like quality, as Doubles with 0 for non-numeric cells, but no mean
                ' is shown.
                ReDim mmatMPADepth(mnRow - 1, mnCol - 1)

                For i As Int16 = 0 To mnRow - 1

                    For j As Int16 = 0 To mnCol - 1

                        If Not IsNumeric(Me.dgvValuesMPA.Rows(i).Cells(j).Value) Then

                            mmatMPADepth(i, j) = 0.0

                        Else

                            mmatMPADepth(i, j) = CDbl(Me.dgvValuesMPA.Rows(i).Cells(j).Value)

                        End If

                    Next

                Next

        End Select

    End Sub

    Private Sub btnApplyIniBio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyIniBio.Click

        Dim j, i, iPos1, iPos2 As Integer
        Dim stKeyCollections, stType As String

        ' The selected value is the key under which the matrix is stored in the B0, R0 or W0
        ' collection.
        stKeyCollections = cmbIniConditionsBio.SelectedValue.ToString()

        ' The type is the word between the first and second spaces of the combo text. For "aa bb
        ' cc", InStr gives 3 and 6, and Substring(3, 2) returns "bb". The text must contain at
        ' least two spaces; otherwise the length passed to Substring is negative and it throws.
        iPos1 = InStr(cmbIniConditionsBio.Text, " ")
        iPos2 = InStr(iPos1 + 1, cmbIniConditionsBio.Text, " ")

        stType = cmbIniConditionsBio.Text.Substring(iPos1, iPos2 - iPos1 - 1)


        ' A type matching none of the three constants stores nothing, but the grid is still
        ' resized below.
        Select Case stType

            Case STOCK_B0

                Dim matB0(0 To mnRow - 1, 0 To mnCol - 1) As Double

                ' Collection.Add throws on a duplicate key, so an earlier matrix under the same
                ' key is removed first; re-applying replaces it.
                If mcolB0.Contains(stKeyCollections) Then mcolB0.Remove(stKeyCollections)

                ' The array is added before it is filled. Arrays are reference types, so writing
                ' through mcolB0(key) fills this same matB0.
                mcolB0.Add(matB0, stKeyCollections)

                ' Here j walks rows and i walks columns, the reverse of the letters used in
                ' btnApplyGrid_Click.
                For j = 0 To mnRow - 1

                    For i = 0 To mnCol - 1

                        If Not IsNumeric(Me.dgvIniConditionsBio.Rows(j).Cells(i).Value) Then

                            mcolB0(stKeyCollections)(j, i) = 0

                        Else

                            mcolB0(stKeyCollections)(j, i) = CDbl(Me.dgvIniConditionsBio.Rows(j).Cells(i).Value)

                        End If

                    Next

                Next

            Case STOCK_R0

                Dim matR0(0 To mnRow - 1, 0 To mnCol - 1) As Double

                ' Same remove-then-add replacement as for B0, keyed by the same selected value.
                If mcolR0.Contains(stKeyCollections) Then mcolR0.Remove(stKeyCollections)

                mcolR0.Add(matR0, stKeyCollections)

                For j = 0 To mnRow - 1

                    For i = 0 To mnCol - 1

                        If Not IsNumeric(Me.dgvIniConditionsBio.Rows(j).Cells(i).Value) Then

                            mcolR0(stKeyCollections)(j, i) = 0

                        Else

                            mcolR0(stKeyCollections)(j, i) = CDbl(Me.dgvIniConditionsBio.Rows(j).Cells(i).Value)

                        End If


                    Next

                Next

            Case STOCK_W0

                Dim matW0(0 To mnRow - 1, 0 To mnCol - 1) As Double

                ' Same remove-then-add replacement as for B0 and R0.
                If mcolW0.Contains(stKeyCollections) Then mcolW0.Remove(stKeyCollections)

                mcolW0.Add(matW0, stKeyCollections)

                For j = 0 To mnRow - 1

                    For i = 0 To mnCol - 1

                        If Not IsNumeric(Me.dgvIniConditionsBio.Rows(j).Cells(i).Value) Then

                            mcolW0(stKeyCollections)(j, i) = 0

                        Else

                            mcolW0(stKeyCollections)(j, i) = CDbl(Me.dgvIniConditionsBio.Rows(j).Cells(i).Value)

                        End If

                    Next

                Next

        End Select

        ' Rows and columns are sized from moMPAGrid rather than mnRow and mnCol, splitting the
        ' grid evenly, e.g. height 300 over 4 rows gives 75 each. CInt rounds uneven splits, e.g.
        ' 100 over 3 gives 33.
        For i = 0 To moMPAGrid.fnRow - 1
            Me.dgvIniConditionsBio.Rows(i).Height = CInt(Me.dgvIniConditionsBio.Height / moMPAGrid.fnRow)
        Next

        For i = 0 To moMPAGrid.fnCol - 1
            Me.dgvIniConditionsBio.Columns(i).Width = CInt(Me.dgvIniConditionsBio.Width / moMPAGrid.fnCol)
        Next


    End Sub

    Private Sub btnApplyBioEcoPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyBioEcoPar.Click

        ' The stored interaction collection must already have entries, because it is passed to
        ' fNew together with F0.
        If mcolInterStockFleet.Count = 0 Then

            MessageBox.Show("There isn't input data for interaction matrix.", "BEAMPA")
            Exit Sub

        End If
        Dim i, j As Integer
        Dim colF0 As New Collection

        ' Grid rows are stocks and columns are fleets. Each F0 value is keyed "stock-fleet", e.g.
        ' stock 2 and fleet 3 give "2-3". The grid must have at least as many rows and columns as
        ' there are stock and fleet ids.
        For i = 1 To moBioParameters.fIdStock.Count

            For j = 1 To moEcoParameters.fIdFleet.Count

                If Not IsNumeric(Me.dgvBioEcoPar.Rows(i - 1).Cells(j - 1).Value) Then

                    colF0.Add(0, i.ToString & "-" & j.ToString)

                Else

                    colF0.Add(CDbl(Me.dgvBioEcoPar.Rows(i - 1).Cells(j - 1).Value), i.ToString & "-" & j.ToString)

                End If

            Next

        Next

        ' A fresh object is built each time, so F0 and interactions from an earlier apply are not
        ' kept.
        moBioEcoParameters = Nothing
        moBioEcoParameters = New cBioEcoParameters()

        ' fNew runs before fCalculateq0, because fCalculateq0 is given fF0 read back from this
        ' object. It also takes effort and ids from the economic and biological objects, and the
        ' dimensions from moMPAGrid.
        moBioEcoParameters.fNew(colF0, mcolInterStockFleet)
        moBioEcoParameters.fCalculateq0(moBioEcoParameters.fF0, moEcoParameters.fEffort, moBioParameters.fIdStock, moEcoParameters.fIdFleet, moMPAGrid.fnRow, moMPAGrid.fnCol)

        mNewBioEcoPar = True

        ' Only the local reference is dropped; the collection handed to fNew is not cleared.
        colF0 = Nothing

        fActivateRunSimulation()

        ' As in the other handlers, the button stays enabled only when the early exit is taken.
        Me.btnApplyBioEcoPar.Enabled = False

        stlInformation.Text = "The apply action for bio-economic parameters is successfully."

    End Sub


End Class

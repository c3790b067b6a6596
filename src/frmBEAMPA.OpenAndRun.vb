Option Strict Off
Option Explicit On

Imports System.Enum
Partial Public Class frmBEAMPA
	Inherits System.Windows.Forms.Form

	Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click

		fLoadInputDataFromFile()

	End Sub

	'''    Name:		fLoadInputDataFromFile
	'''    Desc:		define the steps to load data from input file (.txt)
	'''    Created:     22-ago-2012
	'''    Modified:    08-jul-2013 multiple cmbTypeMPA

	Private Sub fLoadInputDataFromFile()

		Dim clsDataHandleLocal As cDataHandle
		Dim columnsKeyPhrase As Collection
		Dim fileNameLocal As String

		' Cancel keeps the data on screen, whatever file name the dialog still holds.
		If opfLoadInput.ShowDialog() <> DialogResult.OK Then Exit Sub

		fileNameLocal = opfLoadInput.FileName

		'    If type of file is not valid 
		If (fileNameLocal = "") Then

		Else

			clsDataHandleLocal = New cDataHandle

			'clean data
			fCleanData()

			'   initialize input objects
			fInitializeInputObject()

			'   load data from the file
			columnsKeyPhrase = clsDataHandleLocal.fLoadInputData(fileNameLocal)

			'check if there none line in the file
			If (columnsKeyPhrase.Count = 0) Then
				Windows.Forms.MessageBox.Show("Empty file.", "BEAMPA")
			Else

				'   fill input object
				clsDataHandleLocal.fCreateDataObjects(columnsKeyPhrase, moMPAGrid, moBioParameters, moEcoParameters, moInterMatrix, moRecreParameters, moBioEcoParameters, moGeneralParameters)

				'   Load Simulation data
				fLoadSimulationData()
				' Input buttons are enabled only after a non-empty file has been loaded.
				fEnabledInputButtons(True)

			End If

            clsDataHandleLocal = Nothing

        End If

    End Sub

    '''    Name:		fInitializeInputObject
    '''    Desc:		initializate input object
    '''    Created:     22-ago-2012
    Private Sub fInitializeInputObject()
		moMPAGrid = Nothing
		moBioParameters = Nothing
		moEcoParameters = Nothing
		moInterMatrix = Nothing
		moRecreParameters = Nothing
		moBioEcoParameters = Nothing
		moGeneralParameters = Nothing

		moMPAGrid = New cMPAGrid
		moBioParameters = New cBioParameters
		moEcoParameters = New cEcoParameters
		moInterMatrix = New cInterMatrix
		moRecreParameters = New cRecreParameters
		moBioEcoParameters = New cBioEcoParameters
		moGeneralParameters = New cGeneralParameters
	End Sub

    '''    Name:		fLoadSimulationData
    '''    Desc:		insert the values previously used
    '''    Created:     26-ago-2012
    '''    Modified:    08-jul-2013
    Private Sub fLoadSimulationData()

        Dim rowCmbNew As DataRow
        Dim dttIniEffort As DataTable
        Dim stkIndex As Short
        Dim ind As Integer
        Dim row As Integer
        Dim col As Integer
        Dim fleetNameInd As String
        Dim nStocks As Integer
        Dim nFleets As Integer
        Dim nActivities As Integer
        Dim nProducers As Integer
        Dim typeValueInd As String
        Dim spaceInd As Integer
        Dim auxMPATypeValues As typeMPA

        ' Any failure in the steps below skips the rest, including enabling the simulation run at
        ' the end.
        Try

			'	get values from master objects
			mnRow = moMPAGrid.fnRow
			mnCol = moMPAGrid.fnCol

			txtAreaSize.Text = moMPAGrid.fAreaSize
			txtRowDim.Text = mnRow
			txtColDim.Text = mnCol

            Convert.ToInt16(txtColDim.Text)
            Convert.ToInt16(txtRowDim.Text)

            'fix the number of Column
            dgvValuesMPA.ColumnCount = mnCol
            dgvValuesMPA.RowCount = mnRow

            'fix the number of Column for Effort Tactial
            dgvEffortGrid.ColumnCount = mnCol
            dgvEffortGrid.RowCount = mnRow

            'fix the number of Column for Ini conditions
            dgvIniConditionsBio.ColumnCount = mnCol
			dgvIniConditionsBio.RowCount = mnRow

			mcolColorRegimeValues.Clear()
			mcolColorRegimeValues = moMPAGrid.fColor

			mcolColorHabitatValues.Clear()
			mcolColorHabitatValues = moMPAGrid.fColorHabitat

			mcolColorDepthValues.Clear()
			mcolColorDepthValues = moMPAGrid.fColorDepth

			mmatMPAValues = moMPAGrid.fMPAValues
			mmatMPAQuality = moMPAGrid.fMPAQuality
			mmatMPADepth = moMPAGrid.fMPADepth

			' There is no Case Else. A type outside these three leaves cmbTypeMPA and the grid
			' cells unchanged.
			Select Case moMPAGrid.fMPAType

				Case typeMPA.REGIME

                    ' auxMPATypeValues is only used to supply the enum type. GetName turns the
                    ' stored numeric type into its enum name for the combo.
                    cmbTypeMPA.Text = [GetName](auxMPATypeValues.GetType(), moMPAGrid.fMPAType)

                    'get values string ( Ie 1 highly protected  )
                    For row = 0 To cmbTypeValuesMPA.Items.Count - 1

                        ' InStr is 1-based and returns 0 when there is no space. For "1 highly
                        ' protected" it returns 2, and Substring(0, 1) gives "1". Text without a
                        ' space makes Substring throw, which the Catch below reports.
                        spaceInd = InStr(cmbTypeValuesMPA.Items(row), " ")
                        typeValueInd = cmbTypeValuesMPA.Items(row).ToString.Substring(0, spaceInd - 1)

                    Next row

                    'get the first values for btnChangeColor
                    spaceInd = InStr(cmbTypeValuesMPA.Text, " ")
                    typeValueInd = cmbTypeValuesMPA.Text.Substring(0, spaceInd - 1)

                    ' The code before the first space in the selected item is the key into the
                    ' regime colour collection. The stored value is read as a colour name.
                    btnChangeColor.BackColor = System.Drawing.Color.FromName(mcolColorRegimeValues.Item(typeValueInd))

                    'load all values existing in the grid display
                    For row = 0 To mnRow - 1

                        For col = 0 To mnCol - 1
                            dgvValuesMPA.Rows(row).Cells(col).Value = moMPAGrid.fMPAValues(row, col)
                        Next

                    Next

                Case typeMPA.HABITAT

                    cmbTypeMPA.Text = [GetName](auxMPATypeValues.GetType(), moMPAGrid.fMPAType)

                    'load all values existing in the grid display
                    For row = 0 To mnRow - 1

						For col = 0 To mnCol - 1
							dgvValuesMPA.Rows(row).Cells(col).Value = moMPAGrid.fMPAQuality(row, col)
						Next

					Next

				Case typeMPA.DEPTH

                    cmbTypeMPA.Text = [GetName](auxMPATypeValues.GetType(), moMPAGrid.fMPAType)

                    'load all values existing in the grid display
                    For row = 0 To mnRow - 1

						For col = 0 To mnCol - 1
							dgvValuesMPA.Rows(row).Cells(col).Value = moMPAGrid.fMPADepth(row, col)
						Next

					Next

            End Select

            'resize the row and column
            For row = 0 To mnRow - 1
                ' The pixel height is split evenly and rounded to a whole number. A 400-pixel grid
                ' with 3 rows gives 133 per row. With zero rows the loop does not run, so there is
                ' no division.
                dgvValuesMPA.Rows(row).Height = dgvValuesMPA.Height / mnRow
            Next

            For col = 0 To mnCol - 1
                dgvValuesMPA.Columns(col).Width = dgvValuesMPA.Width / mnCol
            Next

            dgvValuesMPA.Refresh()

			'	showing Bio parameters by stock

			nStocks = moBioParameters.fNameStock.Count

			' A count below one is kept at zero and RowCount is left untouched, so the fill loop
			' is skipped.
			If nStocks < 1 Then
				nStocks = 0
			Else
                dgvValuesBio.RowCount = nStocks
            End If

            txtStockNumber.Text = nStocks

            For stkIndex = 1 To nStocks
                ' The parameter collections are keyed by the stock number as text ("1", "2", ...).
                ' Every key from 1 to nStocks must exist, or the Catch below ends the load.
                dgvValuesBio.Rows(stkIndex - 1).Cells(0).Value = moBioParameters.fNameStock(stkIndex.ToString) 'nombre
                dgvValuesBio.Rows(stkIndex - 1).Cells(1).Value = moBioParameters.fvBWinf(stkIndex.ToString) 'BWinf
                dgvValuesBio.Rows(stkIndex - 1).Cells(2).Value = moBioParameters.fvBk(stkIndex.ToString) 'Bk
                dgvValuesBio.Rows(stkIndex - 1).Cells(3).Value = moBioParameters.fRec(stkIndex.ToString) 'R
                dgvValuesBio.Rows(stkIndex - 1).Cells(4).Value = moBioParameters.fwR(stkIndex.ToString) 'w
                dgvValuesBio.Rows(stkIndex - 1).Cells(5).Value = moBioParameters.fM(stkIndex.ToString) 'M
                dgvValuesBio.Rows(stkIndex - 1).Cells(6).Value = moBioParameters.fMob(stkIndex.ToString) 'Mob
                dgvValuesBio.Rows(stkIndex - 1).Cells(7).Value = moBioParameters.fDispersion(stkIndex.ToString) 'd
            Next

            fLoadListStockAndStateVar(moBioParameters.fNameStock)

            'Inicio condiciones Biologica

            If Not IsNothing(mcolB0) Then
                mcolB0.Clear()
            End If

            mcolB0 = moBioParameters.fB0


            If Not IsNothing(mcolW0) Then
                mcolW0.Clear()
            End If

            mcolW0 = moBioParameters.fW0

            If Not IsNothing(mcolR0) Then
                mcolR0.Clear()
            End If

            mcolR0 = moBioParameters.fR0

            ' This is called only after the three initial-condition collections have been
            ' reassigned.
            fFillIniConditionsBio()

            'showing eco parameters by fleet

            nFleets = moEcoParameters.fNameFleet.Count

            If nFleets < 1 Then
                nFleets = 0
            Else
                dgvValuesEco.RowCount = nFleets
            End If

            txtFleetNumber.Text = nFleets

            For ind = 1 To nFleets
                dgvValuesEco.Rows(ind - 1).Cells(0).Value = moEcoParameters.fNameFleet(ind.ToString) 'nombre
                dgvValuesEco.Rows(ind - 1).Cells(1).Value = moEcoParameters.fComTax(ind.ToString) 'comTax
                dgvValuesEco.Rows(ind - 1).Cells(2).Value = moEcoParameters.fFuel(ind.ToString) 'fuel
                dgvValuesEco.Rows(ind - 1).Cells(3).Value = moEcoParameters.fIce(ind.ToString) 'ice
                dgvValuesEco.Rows(ind - 1).Cells(4).Value = moEcoParameters.fOtherDC(ind.ToString) 'otherDC
                dgvValuesEco.Rows(ind - 1).Cells(5).Value = moEcoParameters.fPart(ind.ToString) 'part
                dgvValuesEco.Rows(ind - 1).Cells(6).Value = moEcoParameters.fNHDMax(ind.ToString) 'NHDMax
                dgvValuesEco.Rows(ind - 1).Cells(7).Value = moEcoParameters.fNFDMax(ind.ToString) 'NFDMax
                dgvValuesEco.Rows(ind - 1).Cells(8).Value = moEcoParameters.fCompCosts(ind.ToString) 'CompCosts
                dgvValuesEco.Rows(ind - 1).Cells(9).Value = moEcoParameters.fMaintCosts(ind.ToString) 'MaintCosts
                dgvValuesEco.Rows(ind - 1).Cells(10).Value = moEcoParameters.fVarEff(ind.ToString) 'VarEff
                dgvValuesEco.Rows(ind - 1).Cells(11).Value = moEcoParameters.fCrewSize(ind.ToString) 'CrewSize
                dgvValuesEco.Rows(ind - 1).Cells(12).Value = moEcoParameters.fK(ind.ToString) 'k
                dgvValuesEco.Rows(ind - 1).Cells(13).Value = moEcoParameters.fCatch2(ind.ToString) 'Catch2
                dgvValuesEco.Rows(ind - 1).Cells(14).Value = moEcoParameters.fPrice2(ind.ToString) 'Price2
            Next

            txtOmega.Text = moEcoParameters.fTradition.ToString

            'Inicio precio Eco fleet por Bio Stock
            dgvEcoMatrix.ColumnCount = nStocks
            dgvEcoMatrix.RowCount = nFleets

            For col = 1 To nStocks
                dgvEcoMatrix.Columns(col - 1).HeaderText = moBioParameters.fNameStock(col.ToString)
            Next col

            mcolPrice = moEcoParameters.fPrice
            For row = 1 To nFleets
                ' An Integer argument indexes the collection by position. The ToString calls
                ' elsewhere look it up by key.
                dgvEcoMatrix.Rows(row - 1).HeaderCell.Value = moEcoParameters.fNameFleet(row)

                For col = 1 To nStocks
                    ' Prices are keyed "stock-fleet", so stock 2 for fleet 3 is "2-3". A pair with
                    ' no key leaves that matrix cell empty.
                    If moEcoParameters.fPrice.Contains(col.ToString & "-" & row.ToString) Then
                        dgvEcoMatrix.Rows(row - 1).Cells(col - 1).Value = moEcoParameters.fPrice(col.ToString & "-" & row.ToString)
                    End If
                Next col

            Next row

            'Inicio esfuerzo Incial

            dttIniEffort = New DataTable

            dttIniEffort.Columns.Add("text", System.Type.GetType("System.String"))
            ' The value column is Int16, so fleet numbers above 32767 cannot be stored.
            dttIniEffort.Columns.Add("value", System.Type.GetType("System.Int16"))


            cmbIniEffort.DisplayMember = "text"
            cmbIniEffort.ValueMember = "value"

            For ind = 1 To nFleets

                fleetNameInd = moEcoParameters.fNameFleet(ind.ToString)

                rowCmbNew = dttIniEffort.NewRow()
                rowCmbNew("text") = fleetNameInd
                rowCmbNew("value") = ind

                dttIniEffort.Rows.Add(rowCmbNew)
            Next
            ' Bound once filled, so that the first fleet is selected.
            cmbIniEffort.DataSource = dttIniEffort

            If Not IsNothing(mcolEffort) Then
                mcolEffort.Clear()
            End If

            mcolEffort = moEcoParameters.fEffort

            ' This runs after mcolEffort is reassigned and after the fleet combo has been filled.
            Call fFillIniEffort()
            Call fFillBioEcoParameters()
            Call fFillInteractionMatrix()


            If Not IsNothing(mcolInterStockFleet) Then
                mcolInterStockFleet.Clear()
            End If

            mcolInterStockFleet = moBioEcoParameters.fInterStockFleet

            If Not IsNothing(mcolInterRecreation) Then
                mcolInterRecreation.Clear()
            End If

            mcolInterRecreation = moRecreParameters.fInterRecreation

            'showing recre parameters by consumer

            nActivities = moRecreParameters.fNameActivity.Count

            If nActivities < 1 Then
                nActivities = 0
            Else
                dgvConsumersRecr.RowCount = nActivities
            End If

            txtActivityNumber.Text = nActivities

            For ind = 1 To nActivities
                dgvConsumersRecr.Rows(ind - 1).Cells(0).Value = moRecreParameters.fNameActivity(ind.ToString) 'nombre
                dgvConsumersRecr.Rows(ind - 1).Cells(1).Value = moRecreParameters.fbetaConsumer(ind.ToString) 'beta
                dgvConsumersRecr.Rows(ind - 1).Cells(2).Value = moRecreParameters.fgammaConsumer(ind.ToString) 'gamma
                dgvConsumersRecr.Rows(ind - 1).Cells(3).Value = moRecreParameters.flambdaConsumer(ind.ToString) 'lambda
                dgvConsumersRecr.Rows(ind - 1).Cells(4).Value = moRecreParameters.fUserMaxNumber(ind.ToString) 'UserMaxNumber
                dgvConsumersRecr.Rows(ind - 1).Cells(5).Value = moRecreParameters.fy_t0(ind.ToString) 'y_t0
                dgvConsumersRecr.Rows(ind - 1).Cells(6).Value = moRecreParameters.fr_t0(ind.ToString) 'r_t0
                dgvConsumersRecr.Rows(ind - 1).Cells(7).Value = moRecreParameters.fpy_t0(ind.ToString) 'py_t0
            Next

            'showing recre parameters by producer

            nProducers = moRecreParameters.fNameProducer.Count

            If nProducers < 1 Then
                nProducers = 0
            Else
                dgvProducersRecr.RowCount = nProducers
            End If

            txtProdNumber.Text = nProducers

            For ind = 1 To nProducers
                dgvProducersRecr.Rows(ind - 1).Cells(0).Value = moRecreParameters.fNameProducer(ind.ToString) 'nombre
                dgvProducersRecr.Rows(ind - 1).Cells(1).Value = moRecreParameters.fc1rProducer(ind.ToString) 'c1r
                dgvProducersRecr.Rows(ind - 1).Cells(2).Value = moRecreParameters.fc21rProducer(ind.ToString) 'c21r
                dgvProducersRecr.Rows(ind - 1).Cells(3).Value = moRecreParameters.fc22rProducer(ind.ToString) 'c22r
                dgvProducersRecr.Rows(ind - 1).Cells(4).Value = moRecreParameters.fc23rProducer(ind.ToString) 'c23r
                dgvProducersRecr.Rows(ind - 1).Cells(5).Value = moRecreParameters.fNODProducer(ind.ToString) 'NOD
                dgvProducersRecr.Rows(ind - 1).Cells(6).Value = moRecreParameters.fc4rProducer(ind.ToString) 'c4r
                dgvProducersRecr.Rows(ind - 1).Cells(7).Value = moRecreParameters.fc5rProducer(ind.ToString) 'c5r
                dgvProducersRecr.Rows(ind - 1).Cells(8).Value = moRecreParameters.fRecCapital(ind.ToString) 'RecCapital
                dgvProducersRecr.Rows(ind - 1).Cells(9).Value = moRecreParameters.fMainActivity(ind.ToString) 'MainActivity
                dgvProducersRecr.Rows(ind - 1).Cells(10).Value = moRecreParameters.fRevSecondActivities(ind.ToString) 'RevSecondActivities
            Next

            txtHorizon.Text = moGeneralParameters.fHorizon.ToString
            txtStocasticity.Text = moGeneralParameters.fStocasticity.ToString
            txtOppC.Text = moGeneralParameters.fOppC.ToString
            txtDisc.Text = moGeneralParameters.fDisc.ToString

            txtEffortUnit.Text = moGeneralParameters.fEffortUnits.ToString

            'Enabled simulation run
            SimulationToolStripButton.Enabled = True
            RunToolStripMenuItem.Enabled = True
            ' The apply buttons start disabled after a load. Editing a grid cell enables them.
            fDisabledApplyButtons()

        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Error in frmBEAMPA.fLoadSimulationData", "BEAMPA")
        End Try

    End Sub

	'''    Name:		SimulationToolStripButton_Click
	'''    Desc:		call the simulation object
	'''    Created:     28-ago-2012    
	Private Sub SimulationToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimulationToolStripButton.Click

		Call fCallRunSimulation(ALG_NINE_TYPE_CELLS)

	End Sub

	'''    Name:		fCallRunSimulation
	'''    Desc:		call run simulation and complete to output table
	'''    Created:     02-sep-2013
	Private Sub fCallRunSimulation(ByVal redistributionType As Integer)

		' All seven parameter objects are created together on each load. Before the first load
		' they are all Nothing.
		If IsNothing(moMPAGrid) Or IsNothing(moBioParameters) Or IsNothing(moEcoParameters) Or
		IsNothing(moInterMatrix) Or IsNothing(moRecreParameters) Or IsNothing(moBioEcoParameters) Or
		IsNothing(moGeneralParameters) Then

			MsgBox("It's necessary to load simulation data", MsgBoxStyle.OkOnly, "BEAMPA")

			Exit Sub

		End If

		'	calling methods that create the objects for simulation
		Call fRunSimulation(redistributionType)

		Call fCleanOutputData()

        'llenar las tablas de salida
        Call fFillOutput()

        'llenar las gráficas
        Call fFillChart()

        'Disabled simulation run
        SimulationToolStripButton.Enabled = False
        RunToolStripMenuItem.Enabled = False

		MsgBox("The simulation has ended.", MsgBoxStyle.OkOnly, "BEAMPA")
		stlInformation.Text = "The simulation has ended."

	End Sub

	'''    Name:		fRunSimulation
	'''    Desc:		set the simulation object and instances the simulation
	'''    Created:     02-sep-2013

	Private Sub fRunSimulation(ByVal redistributionType As Integer)

		Dim objSimulation As cSimulation

		' The previous results are released before new arrays are sized to the current horizon.
		moBiologics = Nothing
		moBioEcos = Nothing
		moEconomics = Nothing

		' ReDim with an upper bound allocates fHorizon + 1 slots, indexed 0 to fHorizon. A horizon
		' of 10 gives 11 entries in each of the three arrays, and any results from the previous
		' run are dropped.
		ReDim moBiologics(moGeneralParameters.fHorizon)
		ReDim moBioEcos(moGeneralParameters.fHorizon)
		ReDim moEconomics(moGeneralParameters.fHorizon)

		objSimulation = New cSimulation

		'    load the values on csimulation (Set the simulation parameters)
		objSimulation.fNew(moMPAGrid, moInterMatrix, moBioParameters, moEcoParameters, moBioEcoParameters, moRecreParameters, moGeneralParameters)

		'    Set initial condition
		objSimulation.fInitializeSimulation(moBiologics, moBioEcos, moEconomics)

		'    run Simulation
		objSimulation.fCalculateSimulation(moBiologics, moBioEcos, moEconomics, redistributionType)

		mPi = objSimulation.fPi(moEconomics)

		Call objSimulation.fClose()
		objSimulation = Nothing

	End Sub

	'''    Name:		fFillOutput
	'''    Desc:		fill the series to go on the charts       
	'''    Created:     04-sep-2013 
	Private Sub fFillOutput()

		Dim objCol As Collection
		Dim ind As Integer
		'	'''   BIOLOGICAL SERIES

		ReDim mvecBioSeries(0)

		'    one stock
		If moBioParameters.fIdStock.Count > 0 Then

			objCol = New Collection

			' The only biological series is B0 of the first stock over the total area.
			objCol.Add(STOCK_B0, KEY_VAR)
			objCol.Add(moBioParameters.fNameStock.Item(1), KEY_STOCK_NAME)
			objCol.Add(moBioParameters.fIdStock.Item(1), KEY_STOCK_ID)
			objCol.Add(AREA_TOTAL, KEY_AREA)

			mvecBioSeries(0) = objCol

			objCol = Nothing

		End If


		'''   ECONOMIC SERIES

		ReDim mvecEcoSeries(-1)

		'''   BIO ECONOMIC SERIES

		ReDim mvecBioEcoSeries(-1)

		'    init horizon
		txtIniHorizon.Text = 1 'horizonteIni
		txtFiHorizon.Text = moGeneralParameters.fHorizon.ToString

		' The time list runs from 1 to fHorizon.
		For ind = 1 To moGeneralParameters.fHorizon
			cmbTime.Items.Add(ind)
		Next

		' Items(0) exists only when fHorizon is at least 1.
		cmbTime.Text = cmbTime.Items.Item(0)

		txtPi.Text = mPi.ToString

	End Sub

	'''    Name:		dgvValuesMPA_CellBeginEdit
	'''    Desc:		Activa los botones de aplicar malla y guarda en la
	'''     variable mBeforeCellValue el valor de la celda antes de editarla
	'''     (0 si el valor no es un numero)

	Private Sub dgvValuesMPA_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvValuesMPA.CellBeginEdit

		' Starting to edit any cell makes both apply actions available.
		btnApplyGrid.Enabled = True
		btnApplyMPA.Enabled = True

		' Empty or non-numeric cells are saved as "0", so mBeforeCellValue always holds numeric
		' text.
		If IsNumeric(dgvValuesMPA.Item(e.ColumnIndex, e.RowIndex).Value) = False Then
			mBeforeCellValue = "0"
		Else
			mBeforeCellValue = dgvValuesMPA.Item(e.ColumnIndex, e.RowIndex).Value

		End If

	End Sub

End Class

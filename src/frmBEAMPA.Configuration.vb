' Sets up the main form's working parts: grid fonts, anchoring so that panels resize with the
' window, enum-backed combo lists, the default states of the grids, and lookup lists that pair
' colors with area values. The MPA combos are linked: fLoadList binds and fills cmbTypeMPA,
' selects REGIME, and only then calls fLoadListTypeValues, which builds cmbTypeValuesMPA from the
' type selected in cmbTypeMPA. Because of that, cmbTypeMPA must have a selected value before
' fLoadListTypeValues runs. The color lists are rebuilt from scratch on each call of
' fSetColorValues, so it can be run more than once.
Partial Class frmBEAMPA
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Gives the header, cell and row-header styles of each grid the same 8-point regular font,
    ''' built as a new Font object for each style.
    ''' </summary>
    Private Sub fConfigFonts()
        'CONFIGURAZIONE FONT GRID
        dgvBioEcoPar.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvBioEcoPar.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvBioEcoPar.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvConsumersRecr.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvConsumersRecr.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvConsumersRecr.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvEcoMatrix.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvEcoMatrix.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvEcoMatrix.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvEffortGrid.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvEffortGrid.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvEffortGrid.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvIniConditionsBio.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvIniConditionsBio.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvIniConditionsBio.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvInterMatrix.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvInterMatrix.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvInterMatrix.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvInterRecreation.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvInterRecreation.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvInterRecreation.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvInterStockFleet.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvInterStockFleet.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvInterStockFleet.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvProducersRecr.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvProducersRecr.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvProducersRecr.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvTable.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvTable.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvTable.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvValuesBio.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvValuesBio.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvValuesBio.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvValuesEco.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvValuesEco.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvValuesEco.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvValuesMPA.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvValuesMPA.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvValuesMPA.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        dgvChart.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvChart.DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        dgvChart.RowHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Anchors are relative to each control's parent. A control anchored on all four sides
    ''' stretches with its group box. One anchored Bottom|Left|Right keeps its height, follows the
    ''' bottom edge and widens. One anchored only Bottom with a side stays a fixed distance from the
    ''' bottom corner.
    ''' </summary>
    Private Sub fConfigResize()
        'CONFIGURAZIONE AREA GRAFICA TAB MPA
        grpMPA.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvValuesMPA.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnApplyMPA.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnApplyGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Right

        grpInterMatrix.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvInterMatrix.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnApplyInterMatrix.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        lblInterFleet.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        lblInterStock.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        dgvInterStockFleet.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lblProduct.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        lblProducerName.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        dgvInterRecreation.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        'CONFIGURAZIONE AREA GRAFICA TAB BIO
        grpBioPar.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ' Anchored without Bottom, so this grid keeps its height and only widens;
        ' dgvIniConditionsBio below it takes up the extra height.
        dgvValuesBio.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        dgvIniConditionsBio.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        cmbIniConditionsBio.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnApplyBioPar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnApplyStock.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnApplyIniBio.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left

        'CONFIGURAZIONE AREA GRAFICA TAB ECO
        grpEcoPar.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvValuesEco.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lblOmega.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        txtOmega.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        dgvEcoMatrix.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lblEcoMatrix.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnApplyEcoPar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnApplyFleets.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right

        grpEffortGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvEffortGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        cmbIniEffort.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnApplyFleetEffort.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnApplyIniEffort.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right

        'CONFIGURAZIONE AREA GRAFICA TAB BIOECO
        grpBioEcoPar.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvBioEcoPar.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lblParameter.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        btnApplyBioEcoPar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right

        'CONFIGURAZIONE AREA GRAFICA TAB RECR
        grpRecreation.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvConsumersRecr.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lblProducersRecr.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        dgvProducersRecr.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnApplyRecrPar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right

        'CONFIGURAZIONE AREA GRAFICA TAB GEN
        grpGeneral.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnApplyGenPar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right

        'CONFIGURAZIONE AREA GRAFICA TAB TABLE
        grpTable.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnShow.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnCopy.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        lblPi.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        txtPi.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        dgvTable.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        'CONFIGURAZIONE AREA GRAFICA TAB GRAFICI
        grpChart.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnShowChart.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnSeries.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        chrtSeries.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ' The grid under the chart keeps its height at the bottom while chrtSeries grows to fill
        ' the space above it.
        dgvChart.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ' The input and output parameter groups grow in height only and stay pinned to the left,
        ' leaving the added width to the chart.
        grpInputPar.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        grpOutputPar.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left

    End Sub

    ''' <summary>
    ''' Fills the output data type combo from the members of the outputData enum, turns on header
    ''' copying for the table, and fixes grid behavior that the user must not change.
    ''' </summary>
    Private Sub fConfigControls()
        'DEFINIZIONE TIPO DI DATI OUTPUT
        Dim dtVal As New DataTable
        Dim drValue As DataRow
        dtVal.Columns.Add("text", GetType(String))
        ' The value column is Int16, so every enum value put in it must fit that range or the row
        ' assignment fails; SelectedValue then returns an Int16.
        dtVal.Columns.Add("value", GetType(Int16))

        cmbTypeOfData.DisplayMember = "text"
        cmbTypeOfData.ValueMember = "value"

        Dim index As Integer
        For Each enumVal In [Enum].GetValues(Me.outputData.GetType)
            ' Converts the enum member to its underlying integer. That integer both finds the name
            ' and becomes the stored value, so the display text and the value stay paired row by
            ' row.
            index = enumVal
            drValue = dtVal.NewRow
            drValue("text") = [Enum].GetName(Me.outputData.GetType, index)
            drValue("value") = index
            dtVal.Rows.Add(drValue)
        Next enumVal
        ' Bound once filled, so that the first type is selected.
        cmbTypeOfData.DataSource = dtVal

        'PASSAGGIO DEI CONTENUTI DELLE TABELLE AGLI APPUNTI
        dgvTable.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText

        'DEFINIZIONE PROPRIETA DELLE TABELLE
        dgvValuesMPA.AllowUserToResizeColumns = False
        dgvValuesMPA.AllowUserToResizeRows = False
        ' With AllowUserToAddRows off there is no blank new-row line at the bottom, so the row
        ' count equals the number of data rows.
        dgvValuesMPA.AllowUserToAddRows = False
        dgvIniConditionsBio.AllowUserToResizeColumns = False
        dgvIniConditionsBio.AllowUserToResizeRows = False
        dgvIniConditionsBio.AllowUserToAddRows = False
        dgvEffortGrid.AllowUserToResizeColumns = False
        dgvEffortGrid.AllowUserToResizeRows = False
        dgvEffortGrid.AllowUserToAddRows = False
        dgvEcoMatrix.AllowUserToAddRows = False
        Dim i As Integer
        ' Only the columns that exist when this runs are made non-sortable; columns added later
        ' keep their default sort mode. Turning sorting off keeps the row order fixed.
        For i = 0 To dgvValuesBio.ColumnCount - 1
            dgvValuesBio.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        For i = 0 To dgvValuesEco.ColumnCount - 1
            dgvValuesEco.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        For i = 0 To dgvEcoMatrix.ColumnCount - 1
            dgvEcoMatrix.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        For i = 0 To dgvConsumersRecr.ColumnCount - 1
            dgvConsumersRecr.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        For i = 0 To dgvProducersRecr.ColumnCount - 1
            dgvProducersRecr.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        For i = 0 To dgvInterRecreation.ColumnCount - 1
            dgvInterRecreation.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

    End Sub

    ''' <summary>
    ''' Binds and fills the area-type, row-type and column-type combos from enums, then sets their
    ''' starting selections. The order matters: the MPA type combo must be bound and filled before
    ''' fLoadListTypeValues reads its SelectedValue.
    ''' </summary>
    Private Sub fLoadList()

        Dim dtTypeMPA As New DataTable
        Dim drTypeMPAValue As DataRow
        ' One table serves both cmbTypeMPA and cmbRowType. Its value column is Int16, as in the
        ' output-type list.
        dtTypeMPA.Columns.Add("text", GetType(String))
        dtTypeMPA.Columns.Add("value", GetType(Int16))

        'INIZIALIZZAZIONE COMBO TIPO AREA MPA (DEVE ESSERE IL PRIMO)
        ' Filling the bound list moves the selection; the handler waits until the list is loaded.
        RemoveHandler cmbTypeMPA.SelectedIndexChanged, AddressOf cmbTypeMPA_SelectedIndexChanged
        cmbTypeMPA.Items.Clear()
        ' Both combos are bound to the same DataTable, so rows added once appear in both lists.
        ' cmbRowType has a binding context of its own, so each keeps its own selection.
        cmbTypeMPA.DataSource = dtTypeMPA
        cmbTypeMPA.DisplayMember = "text"
        cmbTypeMPA.ValueMember = "value"

        'INIZIALIZZAZIONE COMBO TIPO AREA MPA RIGHE
        cmbRowType.Items.Clear()
        cmbRowType.BindingContext = New BindingContext()
        cmbRowType.DataSource = dtTypeMPA
        cmbRowType.DisplayMember = "text"
        cmbRowType.ValueMember = "value"

        ' Int16 receives the enum's underlying value. The same variable is reused for the entities
        ' enum below.
        Dim index As Int16
        For Each enumVal In [Enum].GetValues(Me.typeMPA.GetType)
            index = enumVal
            drTypeMPAValue = dtTypeMPA.NewRow
            drTypeMPAValue("text") = [Enum].GetName(Me.typeMPA.GetType, index)
            drTypeMPAValue("value") = index
            dtTypeMPA.Rows.Add(drTypeMPAValue)
        Next

        'CARICAMENTO SINCRONO COMBO TIPO AREA MPA CON COMBO VALORE AREA MPA
        'AVVIENE ANCHE LA SELEZIONE DELL'ELEMENTO NELLA COMBO VALORI AREA MPA
        cmbTypeMPA.Text = [Enum].GetName(Me.typeMPA.GetType, typeMPA.REGIME)
        Call fLoadListTypeValues()

        'CARICAMENTO COMBO TIPO AREA MPA RIGHE
        cmbRowType.Text = [Enum].GetName(Me.typeMPA.GetType, typeMPA.REGIME)
        ' Reattached only after both selections are set, so the handler first runs on a user
        ' change of area type.
        AddHandler cmbTypeMPA.SelectedIndexChanged, AddressOf cmbTypeMPA_SelectedIndexChanged

        'DEFINIZIONE TIPO COLONNA GRID VALORI
        Dim dtColumnType As New DataTable
        Dim drColumnType As DataRow
        dtColumnType.Columns.Add("text", GetType(String))
        dtColumnType.Columns.Add("value", GetType(Int16))

        'INIZIALIZZAZIONE COMBO INTERVALLO COLONNE
        cmbColumnType.Items.Clear()
        ' This combo is bound before its rows are added. The added rows still appear in the list
        ' because the combo shows the DataTable's rows as they change.
        cmbColumnType.DataSource = dtColumnType
        cmbColumnType.DisplayMember = "text"
        cmbColumnType.ValueMember = "value"

        For Each enumVal In [Enum].GetValues(Me.entities.GetType)
            index = enumVal
            drColumnType = dtColumnType.NewRow
            drColumnType("text") = [Enum].GetName(Me.entities.GetType, index)
            drColumnType("value") = index
            dtColumnType.Rows.Add(drColumnType)
        Next

        'SELEZIONE COMBO INTERVALLO COLONNE
        cmbColumnType.Text = [Enum].GetName(Me.entities.GetType, entities.FLEETS)

    End Sub

    ''' <summary>
    ''' Rebuilds three lookup lists, for regime, habitat and depth, each pairing a color name with a
    ''' numeric area value. In all three, -1 pairs with black.
    ''' </summary>
    Private Sub fSetColorValues()

        Try
            ' Cleared first, so running this again does not add the same values twice.
            mcolColorRegimeValues.Clear()
            ' The numeric value is the second argument, the key slot of Add; a repeated key would
            ' make Add throw and send control to the Catch below.
            mcolColorRegimeValues.Add(Drawing.Color.Black.Name, -1, Nothing, Nothing)
            mcolColorRegimeValues.Add(Drawing.Color.Red.Name, 0, Nothing, Nothing)
            mcolColorRegimeValues.Add(Drawing.Color.Green.Name, 1, Nothing, Nothing)
            mcolColorRegimeValues.Add(Drawing.Color.Orange.Name, 2, Nothing, Nothing)

            mcolColorHabitatValues.Clear()
            mcolColorHabitatValues.Add(Drawing.Color.Black.Name, -1, Nothing, Nothing)
            mcolColorHabitatValues.Add(Drawing.Color.Yellow.Name, 0, Nothing, Nothing)
            mcolColorHabitatValues.Add(Drawing.Color.Orange.Name, 1, Nothing, Nothing)
            mcolColorHabitatValues.Add(Drawing.Color.Red.Name, 2, Nothing, Nothing)

            mcolColorDepthValues.Clear()
            ' Depth uses steps of 10 from 0 to 90, with blues getting darker as depth grows, e.g.
            ' 0 is AliceBlue and 90 is DarkBlue.
            mcolColorDepthValues.Add(Drawing.Color.Black.Name, -1, Nothing, Nothing)
            mcolColorDepthValues.Add(Drawing.Color.AliceBlue.Name, 0, Nothing, Nothing)
            mcolColorDepthValues.Add(Drawing.Color.LightBlue.Name, 10, Nothing, Nothing)
            mcolColorDepthValues.Add(Drawing.Color.LightSkyBlue.Name, 20, Nothing, Nothing)
            mcolColorDepthValues.Add(Drawing.Color.DeepSkyBlue.Name, 30, Nothing, Nothing)
            mcolColorDepthValues.Add(Drawing.Color.DodgerBlue.Name, 40, Nothing, Nothing)
            mcolColorDepthValues.Add(Drawing.Color.CornflowerBlue.Name, 50, Nothing, Nothing)
            mcolColorDepthValues.Add(Drawing.Color.RoyalBlue.Name, 60, Nothing, Nothing)
            mcolColorDepthValues.Add(Drawing.Color.Blue.Name, 70, Nothing, Nothing)
            mcolColorDepthValues.Add(Drawing.Color.MediumBlue.Name, 80, Nothing, Nothing)
            mcolColorDepthValues.Add(Drawing.Color.DarkBlue.Name, 90, Nothing, Nothing)

        Catch ex As Exception
            ' Any failure ends up here. Only a generic message is shown and the lists may be left
            ' partly filled.
            MessageBox.Show("Error in frmBEAMPA.fSetColorValues", "BEAMPA")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the value list of cmbTypeValuesMPA from the enum that matches the area type
    ''' selected in cmbTypeMPA, then selects its first entry.
    ''' </summary>
    Private Sub fLoadListTypeValues()

        Dim index As Integer
        Try
            'CARICAMENTO COMBO TIPO AREA MPA CON COMBO VALORI AREA MPA
            cmbTypeValuesMPA.Items.Clear()
            ' Clearing the text as well as the items keeps a stale value from an earlier type from
            ' staying visible.
            cmbTypeValuesMPA.Text = ""
            ' SelectedValue is the Int16 from the bound table, compared here with the typeMPA
            ' members. If nothing is selected or no case matches, the list stays empty.
            Select Case cmbTypeMPA.SelectedValue
                Case typeMPA.REGIME
                    For Each index In [Enum].GetValues(regimeValues.GetType)
                        ' Each entry combines the number and the name. For example, an enum member
                        ' with value 2 becomes "2 " followed by its name, so the number can be
                        ' read back from the start of the text.
                        cmbTypeValuesMPA.Items.Add(index.ToString & " " & [Enum].GetName(regimeValues.GetType, index))
                    Next index
                Case typeMPA.HABITAT
                    For Each index In [Enum].GetValues(habitatValues.GetType)
                        cmbTypeValuesMPA.Items.Add(index.ToString & " " & [Enum].GetName(habitatValues.GetType, index))
                    Next index
                Case typeMPA.DEPTH
                    For Each index In [Enum].GetValues(depthValues.GetType)
                        cmbTypeValuesMPA.Items.Add(index.ToString & " " & [Enum].GetName(depthValues.GetType, index))
                    Next index
            End Select

            ' An empty list leaves the box blank instead of pointing at a missing first item.
            If cmbTypeValuesMPA.Items.Count = 0 Then
                cmbTypeValuesMPA.Text = ""
            Else
                cmbTypeValuesMPA.Text = cmbTypeValuesMPA.Items.Item(0)
            End If

        Catch ex As Exception
            ' Errors are caught here and shown only as a generic message. The combo may be left
            ' empty.
            MessageBox.Show("Error in frmBEAMPA.fLoadListTypeValues", "BEAMPA")
        End Try

    End Sub

End Class
